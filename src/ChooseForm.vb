Imports ClientDataManage

''' <summary>
''' 通用选择窗体：按 iChooseID 列出一类资料（部门、仓库、人员、银行、类别……），
''' 双击、回车或“确定”把所选行放入 oReturnRow 并关闭；Esc/“取消”返回 Nothing。
''' iTempID、iSeleDeptID、iJVID、iFuncID、sRecSeleCon 是调用者给的限制条件。
''' </summary>
Public Class ChooseForm
    Inherits UISupportForm

    ''' <summary>
    ''' Chooses the branch in PGetChooseData; any code not matched there falls through to
    ''' TBasicSort, with this value used as the function ID.
    ''' </summary>
    Public iChooseID As Integer      '选择的资料类别
    Public iTempID As Integer        '附加条件（部门类型、部门、往来单位……）
    Public iSeleDeptID As Integer    '限定的部门
    Public iFuncID As Integer        '30000 类别的功能ID
    Public iJContractType As Integer '合同类型
    ''' <summary>
    ''' Only the bank-account branch (30713/30714) uses this, appending it as-is after "where 1 =
    ''' 1", so it must begin with " and".
    ''' </summary>
    Public sRecSeleCon As String = "" '调用者附加的条件（以 and 开头）

    Protected WithEvents txtSeek As New TextBox
    Protected WithEvents dgvChoose As New DataGridView
    Protected WithEvents btnPOK As New Button
    Protected WithEvents btnPCancel As New Button
    Private oChooseDV As DataView

    Public Sub New()
        MyBase.New()
        ' The base form's toolbar is hidden because this dialog only lists and returns a row.
        If tlbUISupport IsNot Nothing Then tlbUISupport.Visible = False
        Text = "选择"
        Size = New Size(520, 420)
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False : MaximizeBox = False : ShowInTaskbar = False
        Dim pnlTop As New Panel With {.Dock = DockStyle.Top, .Height = 30}
        pnlTop.Controls.Add(New Label With {.Text = "查找：", .Location = New Point(6, 8), .AutoSize = True})
        txtSeek.Location = New Point(50, 4) : txtSeek.Width = 300
        pnlTop.Controls.Add(txtSeek)
        Dim pnlBottom As New Panel With {.Dock = DockStyle.Bottom, .Height = 36}
        btnPOK.Text = "确定(&O)" : btnPOK.Location = New Point(320, 6)
        btnPCancel.Text = "取消(&C)" : btnPCancel.Location = New Point(410, 6)
        pnlBottom.Controls.AddRange(New Control() {btnPOK, btnPCancel})
        With dgvChoose
            .Dock = DockStyle.Fill : .ReadOnly = True : .AllowUserToAddRows = False : .AllowUserToDeleteRows = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect : .MultiSelect = False : .RowHeadersVisible = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        End With
        ' Docking works from the back of the z-order forward. Bringing the Fill grid to the front
        ' makes it lay out last, so it takes the space left between the top and bottom panels
        ' instead of sitting under them.
        Controls.Add(dgvChoose) : Controls.Add(pnlTop) : Controls.Add(pnlBottom)
        dgvChoose.BringToFront()
        ' Esc clicks btnPCancel, which clears oReturnRow before closing.
        CancelButton = btnPCancel
    End Sub

    Private Sub ChooseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oDS As DataSet = PGetChooseData()
        ' With no data set or no table, the grid stays empty and oChooseDV stays Nothing, so
        ' typing in the search box does nothing.
        If oDS Is Nothing OrElse oDS.Tables.Count = 0 Then Return
        oChooseDV = New DataView(oDS.Tables(0))
        dgvChoose.DataSource = oChooseDV
        For Each oCol As DataGridViewColumn In dgvChoose.Columns
            ' A column whose caption is empty, such as JID, is hidden. An unrecognised column
            ' keeps its own name as the header.
            oCol.HeaderText = PColCaption(oCol.DataPropertyName)
            oCol.Visible = oCol.HeaderText <> ""
        Next
        ' Focus starts in the search box, so typing filters at once and Up/Down move the grid
        ' selection through ProcessCmdKey.
        txtSeek.Focus()
    End Sub

    ''' <summary>所选资料：各类别的表（视图）、列和条件。</summary>
    Protected Overridable Function PGetChooseData() As DataSet
        ' The operator ID is placed directly into the SQL text of the operator-scoped branches.
        Dim sUser As String = ClientPara.iUserID.ToString
        ' Shared column list whose JID column is hidden, so only code and name are shown.
        Dim sDeptCls As String = "JID,JClassCode,JClassName"
        Dim sSql As String
        ' VB takes the first Case that matches. For example, 1101 meets the bill-type list before
        ' the 1000 To 1999 range, so it lists several bill types rather than only bill 1101.
        Select Case iChooseID
            Case 30101      '操作员可用的部门
                sSql = "select distinct JDeptID,JClassCode,JClassName from VUserDeptFunc where JUserID = " & sUser
            Case 30108      '操作员可用的部门（含所有功能）
                sSql = "select distinct JDeptID,JClassCode,JClassName from VUserDeptFuncByAll where JUserID = " & sUser
            Case 30100, 30104, 30105
                sSql = "select " & sDeptCls & " from TDepartment where JDeptType > 0"
            Case 20018      '第二部门下的部门
                sSql = "select " & sDeptCls & " from TDepartment where JParentID = " & iTempID
            Case 30110      '调拨单可选的第二部门
                ' Returns that method's data set directly, with no SQL built here.
                Return PGetSecondDeptByMoveBill(iTempID, iJVID)
            Case 30112      '按部门类型（iTempID）选部门
                Select Case iTempID
                    Case 10
                        ' The department in iJVID is left out of the list.
                        sSql = "select " & sDeptCls & " from TDepartment where JDeptType between 1 and 19 and JID <> " & iJVID
                    Case 13
                        sSql = "select " & sDeptCls & " from TDepartment where JDeptType = 30"
                    Case 14
                        sSql = "select " & sDeptCls & " from TDepartment where JDeptType = 20"
                    Case 31
                        sSql = "select distinct JDeptID,JClassCode,JClassName from VUserDpetStockReportByAll where JUserID = " & sUser
                    Case 35     '所选部门及其下级
                        sSql = "select " & sDeptCls & " from TDepartment where JParentID = " & iJVID & " or JID = " & iJVID
                    Case Else   '操作员可查报表的部门
                        sSql = "select distinct JDeptID,JClassCode,JClassName from VUserDeptReportByAll where JUserID = " & sUser
                        ' Any iTempID not listed here adds no department-type filter, so it shows
                        ' every department the operator may report on.
                        Select Case iTempID
                            Case 1, 28 : sSql &= " and JDeptType in (1,20,30)"
                            Case 23 : sSql &= " and JDeptType between 1 and 19"
                            Case 24 : sSql &= " and JDeptType = 20"
                            Case 25 : sSql &= " and JDeptType = 30"
                            Case 26 : sSql &= " and JDeptType > 0"
                            Case 27 : sSql &= " and JDeptType = 0"
                        End Select
                End Select
            Case 30200      '部门的仓库
                sSql = "select " & sDeptCls & " from TStock where JDeptID = " & iSeleDeptID
            Case 31200      '部门的职员
                sSql = "select JID,JEmpCode,JEmpName from TEmployee where JNoUse = 0 and JID in (select JEmployeeID from TEmployeeDept where JDeptID = " & iSeleDeptID & ")"
            Case 30635      '会员卡
                ' iSeleDeptID 0 lists member cards from all departments.
                sSql = "select JID,JEmpCode,JEmpName,JMobileNumber from TMemberCard where JNoUse = 0" & If(iSeleDeptID <> 0, " and JDeptID = " & iSeleDeptID, "")
            Case 80104, FunctionCode.UserInputer, FunctionCode.UserWithoutTySpStock    '操作员：全部、开单人（身份6、7）、非7身份
                ' UserInputer keeps identities 6 and 7, UserWithoutTySpStock drops identity 7, and
                ' 80104 adds no filter.
                sSql = "select JID,JUserCode,JUserName from TUser where JNoUse = 0" & If(iChooseID = FunctionCode.UserInputer, " and JIdentityID in (6,7)", If(iChooseID = FunctionCode.UserWithoutTySpStock, " and JIdentityID <> 7", ""))
            Case FunctionCode.UserWithoutDept, FunctionCode.UserWithDept           '某类型（iTempID）部门或某部门（iTempID）的操作员
                ' UserWithDept filters on the department ID held in iTempID. Otherwise iTempID is
                ' a department type, and a negative value lists operators of every type.
                sSql = "select distinct JUserID as JID,JUserCode,JUserName from VUserDeptFunc where JNoUse = 0" & _
                    If(iChooseID = FunctionCode.UserWithDept, " and JDeptID = " & iTempID, If(iTempID >= 0, " and JDeptType = " & iTempID, ""))
            Case 30713, 30714           '银行账户
                ' "1 = 1" lets optional conditions follow with "and". 30713 always filters on
                ' iTempID, even when it is 0, while 30714 filters only when iTempID is nonzero.
                sSql = "select JID,JBankCode,JBankName from TBank where 1 = 1" & If(iChooseID = 30713 Or iTempID <> 0, " and JDeptID = " & iTempID, "") & sRecSeleCon
            Case 30721, 30731           '固定资产 / 待摊费用账户
                ' Class 1501 for 30721, otherwise 1301.
                sSql = "select JID,JAccCode,JAccName from TInOneAccount where JDeptID = " & iTempID & " and JClassID = " & If(iChooseID = 30721, 1501, 1301)
            Case 30630
                sSql = "select " & sDeptCls & " from TClothingSeason"
            Case 30640
                sSql = "select " & sDeptCls & " from TBrand"
            Case 30040
                sSql = "select " & sDeptCls & " from TGoodsAuxAtt where JFunctionID = 30040"
            Case 30094      '往来单位的合同
                sSql = "select JID,JSheetNumber,JBillDate from TContractBill where JSupClientID = " & iTempID
            Case 31100
                sSql = "select " & sDeptCls & " from TPosSettlement"
            Case 4000, 4001, 5000, 5001 '采购 / 销售方式
                ' 4000 and 4001 give JInOutType 1. 5000 and 5001 give 2.
                sSql = "select " & sDeptCls & " from TPurchSaleMethod where JInOutType = " & If(iChooseID < 5000, 1, 2)
            Case 30000      'iFuncID 的类别
                sSql = "select JID,JClassCode,JClassName,JParentID from TBasicSort where JFunctionID = " & iFuncID
            Case FunctionCode.tInOutlay      '收支项目：iTempID 0 支出、1 收入、-1 全部，只列末级
                ' Only items that are nobody's parent are listed, which means the leaf items.
                sSql = "select " & sDeptCls & " from TIncomeExpenses where JID not in (select JParentID from TIncomeExpenses)" & If(iTempID >= 0, " and JIsIncome = " & iTempID, "")
            Case 1101, 1301, 1501, 1507, 1201, 1302, 1502, 1508 '付款 / 收款可选的单据类型
                Dim sBills As String
                Select Case iChooseID
                    Case 1507 : sBills = "1106"     '内部付款：部门调入单
                    Case 1508 : sBills = "1206"     '内部收款：出售单
                    Case 1101, 1301, 1501 : sBills = "1101,1299,1109,1404"
                    Case Else : sBills = "1201,1199,1402,1209,1207"
                End Select
                ' For example, iChooseID 1501 with iTempID 1102 gives the list
                ' "1101,1299,1109,1404,1102".
                If iTempID = 1102 Or iTempID = 1202 Then sBills &= "," & iTempID
                sSql = "select JID,JName as JClassName from TBillInfo where JID in (" & sBills & ") order by JID"
            Case 1000 To 1999, 100000 To 199999
                ' Reached only by codes in these ranges that no earlier Case took. It returns that
                ' single bill type.
                sSql = "select JID,JName as JClassName from TBillInfo where JID = " & iChooseID
            Case Else       '其他类别都在 TBasicSort 中，以 iChooseID 为功能ID
                sSql = "select " & sDeptCls & " from TBasicSort where JFunctionID = " & iChooseID
        End Select
        Return objClientData.PRunSelectCmd(sSql, True)
    End Function

    ''' <summary>列标题；空串表示隐藏的ID列。</summary>
    Private Function PColCaption(ByVal sCol As String) As String
        Select Case sCol
            Case "JClassCode", "JEmpCode", "JUserCode", "JBankCode", "JAccCode" : Return "编码"
            Case "JClassName", "JEmpName", "JUserName", "JBankName", "JAccName" : Return "名称"
            Case "JSheetNumber" : Return "单号"
            Case "JBillDate" : Return "日期"
            Case "JMobileNumber" : Return "手机号码"
            Case "JID", "JDeptID", "JParentID", "JDeptType", "JIndieDeptID" : Return ""
            ' Unknown columns show their raw name, which also keeps them visible and searchable.
            Case Else : Return sCol
        End Select
    End Function

    Private Sub txtSeek_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeek.TextChanged
        If oChooseDV Is Nothing Then Return
        ' Quotes are doubled for the filter literal. [, * and % are wrapped in brackets so LIKE
        ' treats them as plain characters, e.g. "5%" becomes "5[%]".
        Dim sText As String = Trim(txtSeek.Text).Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
        Dim sFilter As String = ""
        If sText <> "" Then
            For Each oCol As DataColumn In oChooseDV.Table.Columns
                ' Every visible column is converted to text and the tests are ORed. With code and
                ' name columns and the text A, this gives "Convert([JClassCode], 'System.String')
                ' like '%A%' or Convert([JClassName], 'System.String') like '%A%'". Hidden ID
                ' columns are never searched.
                If PColCaption(oCol.ColumnName) <> "" Then sFilter &= If(sFilter = "", "", " or ") & "Convert([" & oCol.ColumnName & "], 'System.String') like '%" & sText & "%'"
            Next
        End If
        ' An empty search gives an empty filter, which shows all rows again.
        oChooseDV.RowFilter = sFilter
    End Sub

    Private Sub PSeleCurRow()
        ' With no current row, for instance when the filter matches nothing, the form stays open
        ' and oReturnRow is left as it was.
        If dgvChoose.CurrentRow Is Nothing Then Return
        ' The grid is bound to a DataView, so each bound item is a DataRowView. The underlying
        ' DataRow is returned.
        oReturnRow = CType(dgvChoose.CurrentRow.DataBoundItem, DataRowView).Row
        Close()
    End Sub

    Private Sub dgvChoose_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvChoose.CellDoubleClick
        ' RowIndex -1 is the header row, so a double-click there is ignored.
        If e.RowIndex >= 0 Then PSeleCurRow()
    End Sub

    Private Sub btnPOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPOK.Click
        PSeleCurRow()
    End Sub

    Private Sub btnPCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPCancel.Click
        ' Cleared explicitly so the caller can tell a cancel from a pick.
        oReturnRow = Nothing
        Close()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            ' Enter is always consumed here, even with no row to pick, so it never reaches the
            ' focused control.
            Case Keys.Enter
                PSeleCurRow()
                Return True
            Case Keys.Down, Keys.Up     '查找框中上下键移动所选行
                ' Arrow keys are handled only while the search box has focus. Otherwise they pass
                ' to the base handler, and the grid moves its own selection.
                If txtSeek.Focused AndAlso dgvChoose.Rows.Count > 0 Then
                    ' The current row plus 1 for Down or minus 1 for Up. With no current row, the
                    ' count starts from 0.
                    Dim iRow As Integer = If(dgvChoose.CurrentRow Is Nothing, 0, dgvChoose.CurrentRow.Index) + If(keyData = Keys.Down, 1, -1)
                    ' An index outside the rows leaves the selection unchanged, although the key
                    ' is still consumed. The first visible cell is used because a hidden cell,
                    ' such as the JID column, cannot be made current.
                    If iRow >= 0 And iRow < dgvChoose.Rows.Count Then dgvChoose.CurrentCell = dgvChoose.Rows(iRow).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                    Return True
                End If
        End Select
        ' All other keys go to the base form's handling.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class
