Imports ClientDataManage
Imports ClientShare

''' <summary>
''' The start: does the host program's part. Reads SAdminCon.xml beside the program, connects,
''' logs in the configured user (JUserCode), puts the edition (JVerID) in place and shows a main window listing every job; choosing one
''' creates the real form, sets the fields its callers set and shows it.
''' </summary>
Public Module StartMain

    Public Sub Main()
        Application.EnableVisualStyles()
        UISupportForm.objClientData = New ClientData()
        Dim oSetting As DataRow = UISupportForm.objClientData.PSelectFromSrvXml("SAdminCon.xml", "").Tables(0).Rows(0)
        Dim sUserCode As String = oSetting("JUserCode")
        SystemShare.SystemPara.iVerID = CInt(oSetting("JVerID"))
        If Not ClientPara.PLoad(UISupportForm.objClientData, sUserCode) Then
            MessageBox.Show("用户 " & sUserCode & " 不能登录：检查 SAdminCon.xml 与数据库。", "ClientShare")
            Exit Sub
        End If
        Application.Run(New MainForm())
    End Sub

End Module
