Imports System.IO

''' <summary>
''' Shows the program's messages: by id, with the text read from MsgInfo.xml beside this assembly,
''' or with the text the caller gives. The members are Shared, so callers that import the class or
''' hold an unset MsgShow variable reach them too.
''' </summary>
Public Class MsgShow
    Private Const sCaption As String = "提示"
    Private Shared oMsgInfo As XElement

    ''' <summary>
    ''' The text of message iMsgID. A failure code passed negated (-60385) gives message 60385; an id
    ''' the file lacks gives a line naming the id.
    ''' </summary>
    Private Shared Function PGetMsgText(ByVal iMsgID As Integer) As String
        If oMsgInfo Is Nothing Then
            oMsgInfo = XElement.Load(Path.Combine(Path.GetDirectoryName(GetType(MsgShow).Assembly.Location), "MsgInfo.xml"))
        End If
        Dim oMsg As XElement = oMsgInfo.Elements("Msg").FirstOrDefault(Function(x) x.@ID = CStr(Math.Abs(iMsgID)))
        If oMsg Is Nothing Then Return "未定义的信息，编号：" & iMsgID
        Return oMsg.Value
    End Function

    Public Shared Sub PMsgIDFromXml(ByVal iMsgID As Integer)
        MessageBox.Show(PGetMsgText(iMsgID), sCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Asks the question of message iMsgID with No as the default button; True for Yes.</summary>
    Public Shared Function PMsgAskIDFromXmlBybtn2(ByVal iMsgID As Integer) As Boolean
        Return MessageBox.Show(PGetMsgText(iMsgID), sCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes
    End Function

    ''' <summary>Asks the question of message iMsgID followed by sAddText; True for Yes.</summary>
    Public Shared Function PMsgAskForYesOrNo(ByVal iMsgID As Integer, ByVal sAddText As String) As Boolean
        Return PMsgAskForYesOrNoString(PGetMsgText(iMsgID) & sAddText)
    End Function

    Public Shared Function PMsgAskForYesOrNoString(ByVal sMsg As String) As Boolean
        Return MessageBox.Show(sMsg, sCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    Public Shared Sub PMsgString(ByVal sMsg As String)
        MessageBox.Show(sMsg, sCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Shows sTitle over a scrollable box holding sMsg, for long texts such as error details.</summary>
    Public Shared Sub PShowMsgFrom(ByVal sTitle As String, ByVal sMsg As String)
        Using oForm As New Form, txtMsg As New TextBox, btnOK As New Button
            txtMsg.Multiline = True : txtMsg.ReadOnly = True : txtMsg.ScrollBars = ScrollBars.Both
            txtMsg.Dock = DockStyle.Fill : txtMsg.Text = sTitle & vbCrLf & sMsg
            btnOK.Text = "确定" : btnOK.Dock = DockStyle.Bottom : btnOK.DialogResult = DialogResult.OK
            oForm.Controls.AddRange(New Control() {txtMsg, btnOK})
            oForm.Text = sCaption : oForm.Size = New Size(480, 320) : oForm.StartPosition = FormStartPosition.CenterScreen
            oForm.AcceptButton = btnOK : oForm.CancelButton = btnOK
            oForm.ShowDialog()
        End Using
    End Sub

    ''' <summary>Tells that the file sFileName could not be had from the server.</summary>
    Public Shared Sub PMsgShowFile(ByVal sFileName As String)
        MessageBox.Show("服务器上找不到文件[" & sFileName & "]，未能下载！", sCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>Refuses a quantity above the stock sQty of goods sGoodsCode.</summary>
    Public Shared Sub PMsgShortQty(ByVal sQty As String, ByVal sGoodsCode As String)
        MessageBox.Show("编码为[" & sGoodsCode & "]的货品库存不足，现存量或可发货量为" & sQty & "！", sCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>Asks whether to go on although goods sGoodsCode has only sQty in stock; True for Yes.</summary>
    Public Shared Function PMsgStockQtyShort(ByVal sGoodsCode As String, ByVal sQty As String) As Boolean
        Return MessageBox.Show("编码为[" & sGoodsCode & "]的货品库存不足，现存量或可发货量为" & sQty & "，是否继续？", sCaption, _
            MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes
    End Function
End Class
