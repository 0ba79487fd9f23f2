Imports ClientDataManage

''' <summary>
''' 内部往来部门选择：iFunctionID 30145 内部供货部门、30146 内部销货部门（TInnerDeptPSObject，
''' iTempID 为本部门，0 表示操作员的全部部门），30135 客户类部门。iChooseID 是调用者的部门类型。
''' 选择方式同 ChooseForm，所选行在 oReturnRow。
''' </summary>
Public Class QueryForm
    Inherits ChooseForm

    Public Sub New()
        MyBase.New()
        Text = "部门选择"
    End Sub

    ''' <summary>
    ''' Each handled iFunctionID appends one condition, completing the trailing "where" before the
    ''' query runs.
    ''' </summary>
    Protected Overrides Function PGetChooseData() As DataSet
        Dim sSql As String = "select JID,JClassCode,JClassName from TDepartment where "
        Select Case iFunctionID
            Case 30145, 30146
                ' Example: iFunctionID 30146 with iTempID 5 yields "JPSType in (2,3) and JDeptID =
                ' 5"; iTempID 0 widens to every department of ClientPara.iUserID.
                sSql &= "JID in (select JPSDeptID from TInnerDeptPSObject where JPSType in (" & If(iFunctionID = 30145, "1,3", "2,3") & ") and " & _
                    If(iTempID = 0, "JDeptID in (select JDeptID from VUserDeptFunc where JUserID = " & ClientPara.iUserID & ")", "JDeptID = " & iTempID) & ")"
            Case 30135
                ' Type 30 is iBuyDeptType, the franchised supplier.
                sSql &= "JDeptType = 30"
            Case Else
                ' Other IDs skip the database and return listDataset.
                Return listDataset
        End Select
        Return objClientData.PRunSelectCmd(sSql, True)
    End Function
End Class
