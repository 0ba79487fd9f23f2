' Handles the chooser buttons and code-entry boxes of the bill query condition form, turning a
' user's pick or typed code into an ID and a SQL filter for one numbered condition slot. Each
' click handler picks a chooser according to iBillFunctionID and reads the chosen row from
' oRecRow. It then passes the box, the display column and the slot number to PIsChoose. Each Leave
' handler resolves the typed code with PCodetoIDName into oIDName and hands the slot to
' PGetOrClearCondition, and clearing a box zeroes its iJID entry. The department in iJID(1) is
' shared state: the stock box, the handler box and several client choosers refuse to run until it
' is set. bPressQuickKey lets code suppress the next Leave handling.
Imports System.Data.SqlClient
Imports ClientDataManage

Partial Public Class TSBillQueryConditionForm
    Inherits UISupportForm

    '标识哪种单据

#Region "组件定义"

    '客户.供应商
    '分析项目
    '其他
#End Region

#Region "新建事件"
    '客户.供应商
    '第一步：输入客户、供应商，以确定为哪种单据，进入相应的窗体。2.以客户单位为准(客户单位、供应商单位)
    Private Sub btnJSupClientID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJSupClientID.Click
        ' The chooser depends on the bill kind in iBillFunctionID, and most branches hand slot 4
        ' to PIsChoose.
        Select Case iBillFunctionID
            Case 1507, 150700, 1106, 110600  '部门采购调入单
                ' These bills need a department first, because iJID(1) is passed to the query as
                ' its scope. With no department, message 60002 is shown and nothing is chosen.
                If iJID(1) = 0 Then
                    objMsg.PMsgIDFromXml(60002)

                Else
                    oRecRow = POpenQueryFrom(30145, iDeptType, iJID(1))
                    PIsChoose(idxJSupClientID, "JClassName", 4, "JSupClientID")
                End If
            ' These bills open the same query as the branch above without the department check, so
            ' iJID(1) may still be 0 here.
            Case 61105, 61520, 61521
                oRecRow = POpenQueryFrom(30145, iDeptType, iJID(1))
                PIsChoose(idxJSupClientID, "JClassName", 4, "JSupClientID")
            Case 1508, 150800, 1206, 120600 '产品采购退货单,出售单
                If iJID(1) = 0 Then
                    objMsg.PMsgIDFromXml(60002)

                Else
                    oRecRow = POpenQueryFrom(30146, iDeptType, iJID(1))
                    PIsChoose(idxJSupClientID, "JClassName", 4, "JSupClientID")
                End If
            ' This branch opens the same query as 1508 but passes "JSecondDeptID" as PIsChoose's
            ' fourth argument instead of "JSupClientID".
            Case 61211, 61845, 61215, 61214, 61213, 61212, 61216, 61220, 61221, 61311, 61518, 61519, 61304
                oRecRow = POpenQueryFrom(30146, iDeptType, iJID(1))
                PIsChoose(idxJSupClientID, "JClassName", 4, "JSecondDeptID")
            ' VB evaluates this case as 1301 bitwise-And the Boolean result (-1 or 0). It
            ' therefore matches 1301 when isupclienttype is 1, and 0 when it is not.
            Case 1301 And isupclienttype = 1
                oRecRow = POpenQueryFrom(30135, 1, 0)
                PIsChoose(idxJSupClientID, "JClassName", 4, "JSecondDeptID")
            Case 61305, 61306, 31210, 31215
                ' Only types 10 to 12 open a chooser here. Types 21 and 22 jump to label A in Case
                ' Else. Any other value goes straight to PIsChoose with whatever oRecRow already
                ' holds.
                Select Case isupclienttype
                    Case 10 '供应商
                        ' Only the supplier chooser is scoped by the department in iJID(1).
                        PShowChooseForm(30112, 10, iJID(1))
                    Case 11 '客户 
                        PShowChooseForm(30112, 13)
                    Case 12 '客户单位
                        PShowChooseForm(30112, 14)
                    Case 21, 22 '片区、省
                        GoTo A
                End Select
                PIsChoose(idxJSupClientID, "JClassName", 4, "JSupClientID")
            Case 61903
                PSupClientChooseForm()
                ' The chooser leaves its pick in oRecRow, and Nothing (a cancelled pick) leaves
                ' slot 4 untouched.
                If oRecRow Is Nothing Then Exit Sub
                PIsChoose(idxJSupClientID, "JSupClientName", 4)
            Case 61103, 61228, 61104, 61844
                oSupClientBrowseForm = New SupClientBrowseForm
                ' Browse query 30800 with a fifth argument of 0. The branches that follow pass
                ' iBillFunctionID there instead, or use query 30700.
                oRecRow = PUseBrowseForm(oSupClientBrowseForm, 30800, 3, iJID(1), 0)
                If oRecRow Is Nothing Then Exit Sub
                PIsChoose(idxJSupClientID, "JSupClientName", 4)
            Case 61507, 61506, 61601  '其他入库单,采购运费开票，销售运费开票                
                oSupClientBrowseForm = New SupClientBrowseForm
                oRecRow = PUseBrowseForm(oSupClientBrowseForm, 30800, 3, iJID(1), iBillFunctionID)
                If oRecRow Is Nothing Then Exit Sub
                PIsChoose(idxJSupClientID, "JSupClientName", 4)

            Case 61204, 61227, 61206, 61208, 61209, 61210, 61205, 61508, 61607, 61502, 61504, 61515, 61522, 61523, 61222, 61315, 61323, 61324, 61325, 61530
                oSupClientBrowseForm = New SupClientBrowseForm
                oRecRow = PUseBrowseForm(oSupClientBrowseForm, 30700, 3, iJID(1), iBillFunctionID)
                If oRecRow Is Nothing Then Exit Sub
                PIsChoose(idxJSupClientID, "JSupClientName", 4)
            Case 61517, 61516, 61602     '期初应付款，期初应收款 
                oSupClientBrowseForm = New SupClientBrowseForm
                oRecRow = PUseBrowseForm(oSupClientBrowseForm, 30700, 3, iJID(1), iBillFunctionID)
                If oRecRow Is Nothing Then Exit Sub
                PIsChoose(idxJSupClientID, "JSupClientName", 4)

            Case 61327
                ' The bill-name combo decides the list. Index 0 uses browse query 30700, index 1
                ' uses 30800 and index 2 opens chooser 30100. Any other index, such as -1 when
                ' nothing is selected, leaves without choosing.
                Select Case cmbJBillName.SelectedIndex
                    Case 0
                        oSupClientBrowseForm = New SupClientBrowseForm
                        oRecRow = PUseBrowseForm(oSupClientBrowseForm, 30700, 3, iJID(1), 0)
                        If oRecRow Is Nothing Then Exit Sub
                        PIsChoose(idxJSupClientID, "JSupClientName", 4)
                    Case 1
                        oSupClientBrowseForm = New SupClientBrowseForm
                        oRecRow = PUseBrowseForm(oSupClientBrowseForm, 30800, 3, iJID(1), 0)
                        If oRecRow Is Nothing Then Exit Sub
                        PIsChoose(idxJSupClientID, "JSupClientName", 4)
                    Case 2
                        PShowChooseForm(30100)
                        If Not oRecRow Is Nothing Then
                            PIsChoose(idxJSupClientID, "JClassName", 4)
                        End If
                    Case Else
                        Exit Sub
                End Select
            Case 64002
                ' Unlike 1507 and 1508, this branch exits explicitly after the department warning.
                If iJID(1) = 0 Then
                    objMsg.PMsgIDFromXml(60002)
                    Exit Sub
                End If
                PSupClientChooseForm()
                If oRecRow Is Nothing Then Exit Sub
                PIsChoose(idxJSupClientID, "JSupClientName", 4)
            Case 61766
                oSupClientBrowseForm = New SupClientBrowseForm
                oRecRow = PUseBrowseForm(oSupClientBrowseForm, 30700, 3, iJID(1), iBillFunctionID)
                If oRecRow Is Nothing Then Exit Sub
                PIsChoose(idxJSupClientID, "JSupClientName", 4)
                ' After PIsChoose has filled slot 4, its ID and filter are overwritten here so the
                ' query matches JAuxSupClientID. For example, JID 57 gives " and JAuxSupClientID =
                ' 57". The box shows the name, and the TAB keystroke moves focus to the next
                ' control.
                If (Not oRecRow Is Nothing) Then
                    iJID(4) = oRecRow.Item("JID")
                    sSelectCondition(4) = " and JAuxSupClientID = " & iJID(4)
                    idxJSupClientID.Text = oRecRow.Item("JSupClientName")
                    System.Windows.Forms.SendKeys.Send("{TAB}")
                End If
            Case Else
' Label A is also reached by GoTo from the 61305 branch for area and province types.
A:              PSupClientChooseForm()
                If Not oRecRow Is Nothing Then
                    PIsChoose(idxJSupClientID, "JSupClientName", 4)
                End If
        End Select
    End Sub

    '分析项目
    Private Sub btnJAskType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJAskType.Click
        ' Each of these simple buttons opens a fixed chooser and stores the pick in its own slot:
        ' 5 here, then 6, 7, 9 and 10 below.
        PShowChooseForm(12000)
        PIsChoose(idxJAskType, "JClassName", 5)
    End Sub
    Private Sub btnJPurchSaleMethod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJPurchSaleMethod.Click
        PPurchSaleMethodChooseForm()
        PIsChoose(idxJPurchSaleMethod, "JClassName", 6)
    End Sub
    Private Sub btnJGridType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJGridType.Click
        PShowChooseForm(3000)
        PIsChoose(idxJGridType, "JClassName", 7)
    End Sub
    ''' <summary>
    ''' This method is Overridable, so derived forms can change how the second-level department is
    ''' chosen. Every branch that does not exit ends in PIsChoose for slot 8.
    ''' </summary>
    Protected Overridable Sub btnJSecondDeptID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJSecondDeptID.Click
        Dim iDeptTypeValue As Integer
        Dim oDebug As DataSet
        Select Case iBillFunctionID
            Case 1205, 1216, 20018, 20046 '二级，维修申请 
                PShowChooseForm(30108)
            Case 61323, 61324  '产品调价单
                oRecRow = POpenQueryFrom(30145, iDeptType, iJID(1))
            Case 61817, 61818, 61809, 61810, 61811, 61812  '成本维护
                If iJID(1) = 0 Then
                    objMsg.PMsgIDFromXml(60002)
                    Exit Sub
                Else
                    ' The chooser is scoped by the department's type, read from TDepartment by
                    ' iJID(1). If no row comes back, iDeptTypeValue stays 0 and is still passed to
                    ' chooser 30110.
                    oDebug = objClientData.PSelectByFields("TDepartment", " * ", " Where JID =" & iJID(1), True)
                    If oDebug Is Nothing = False Then
                        If oDebug.Tables(0).Rows.Count > 0 Then
                            iDeptTypeValue = oDebug.Tables(0).Rows(0).Item("JDeptType")
                        End If
                    End If

                    PShowChooseForm(30110, iDeptTypeValue, iJID(1))
                End If
            Case 61825, 61826 '产品调价单
                oRecRow = POpenQueryFrom(30146, iDeptType, iJID(1))
            Case Else
                PShowChooseForm(30104)

        End Select
        PIsChoose(idxJSecondDeptID, "JClassName", 8)
    End Sub
    Private Sub btnJOperType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJOperType.Click
        POperTypeChooseForm()
        PIsChoose(idxJOperType, "JClassName", 9)
    End Sub
    Private Sub btnJSettlementID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJSettlementID.Click
        PShowChooseForm(31100)
        PIsChoose(idxJSettlementID, "JClassName", 10)
    End Sub

#End Region

#Region "客户.供应商"
    '客户.供应商
    Private Sub idxJDeptID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJDeptID.Leave
        ' A Leave raised while bPressQuickKey is set is consumed once: the flag is reset and no
        ' lookup runs.
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If
        If PChkIdxText(idxJDeptID.Text) = True Then
            Select Case iBillFunctionID
                ' For these bills a changed department does not clear the dependent conditions
                ' through PClearChildByDept.
                Case 1106, 1206, 1507, 61211, 1508, 61105, 61518, 61519, 61520, 61521, 61213, 61212, 61214, 61215, 61311, 61220, 61221, 20018, 20046
                Case Else
                    PClearChildByDept()
            End Select
            If iBillFunctionID = 1303 And iSeekType = 1 Then
                ' Doubling single quotes keeps the typed code inside the SQL string literal. For
                ' example, O'K becomes 'O''K'.
                sVSelectCondition = " Where JDeptType > 0 and JClassCode = '" & Replace(Trim(idxJDeptID.Text), "'", "''") & "'"
                oIDName = PCodetoIDName(sVSelectCondition, "TDepartment", "JClassName", "JID")
                PGetOrClearCondition(idxJDeptID, 1)
            ElseIf iBillFunctionID = 1503 Or iBillFunctionID = 1504 Then '门店发货单,门店自提单
                sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJDeptID.Text), "'", "''") & "' and JUserID =" & iUserID
                oIDName = PCodetoIDName(sVSelectCondition, "VUserDeptFuncByAll", "JClassName", "JDeptID")
                PGetOrClearCondition(idxJDeptID, 1)
            ElseIf iBillFunctionID = 61805 Or iBillFunctionID = 61821 Or iBillFunctionID = 61823 Then  '配置单,对账单,分割单
                sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJDeptID.Text), "'", "''") & "' and JUserID =" & iUserID & sSelectCondition(32)
                oIDName = PCodetoIDName(sVSelectCondition, "VUserDpetStockReportByAll", "JClassName", "JDeptID")
                PGetOrClearCondition(idxJDeptID, 1)
            ElseIf iBillFunctionID = 30720 Or iBillFunctionID = 30730 Then
                sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJDeptID.Text), "'", "''") & "' and JUserID =" & iUserID & sSelectCondition(32)
                oIDName = PCodetoIDName(sVSelectCondition, "VUserDeptFuncByAll", "JClassName", "JDeptID")
                PGetOrClearCondition(idxJDeptID, 1)
            ElseIf iBillFunctionID = 20018 Or iBillFunctionID = 20046 Then
                ' The department must be a child of the department in iJID(8), which is the slot
                ' number btnJSecondDeptID passes to PIsChoose. Choosing the second-level
                ' department first therefore narrows this lookup.
                sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJDeptID.Text), "'", "''") & "' and JParentID =" & iJID(8)
                oIDName = PCodetoIDName(sVSelectCondition, "TDepartment", "JClassName", "JID")
                PGetOrClearCondition(idxJDeptID, 1)
            Else
                ' Int truncates the quotient, so the bill's thousands group picks the branch. For
                ' example, 61230 / 1000 = 61.23 gives 61, and 1303 gives 1.
                Select Case Int(iBillFunctionID / 1000)
                    Case 61, 62
                        Dim iAuthoritycode As Integer

                        iAuthoritycode = BasicClientData.iDALPara(3)  '门店权限码

                        ' When the store authority code is 80013, and also for bill 61230, the
                        ' lookup is limited to department types 1, 20 and 30.
                        If iAuthoritycode = 80013 Then
                            sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJDeptID.Text), "'", "''") & "' and JUserID =" & iUserID & sSelectCondition(32) & " and JDeptType in (1,20,30)"
                        Else
                            If iBillFunctionID = 61230 Then

                                sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJDeptID.Text), "'", "''") & "' and JUserID =" & iUserID & sSelectCondition(32) & " and JDeptType in (1,20,30)"
                            Else
                                sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJDeptID.Text), "'", "''") & "' and JUserID =" & iUserID & sSelectCondition(32)
                            End If

                        End If

                        oIDName = PCodetoIDName(sVSelectCondition, "VUserDeptReportByAll", "JClassName", "JDeptID")
                        PGetOrClearCondition(idxJDeptID, 1)
                    Case Else
                        ' Bills outside every group above look up TDepartment directly, limited by
                        ' PGetMaxDeptLimCondition and the extra condition in sSelectCondition(32).
                        sVSelectCondition = " where JClassCode = '" & Replace(Trim(idxJDeptID.Text), "'", "''") & "'" & PGetMaxDeptLimCondition("JID") & sSelectCondition(32)
                        oIDName = PCodetoIDName(sVSelectCondition, "TDepartment", "JClassName", "JID")
                        PGetOrClearCondition(idxJDeptID, 1)
                End Select


            End If
        Else
            ' Text that fails PChkIdxText only clears the slot when it is blank. Non-blank text
            ' that fails the check leaves iJID(1) as it was.
            If Trim(idxJDeptID.Text) = "" Then
                iJID(1) = 0
                Select Case iBillFunctionID
                    Case 1106, 1206, 1507, 61211, 1508, 61105, 61518, 61519, 61520, 61521, 61213, 61212, 61214, 61215, 61311, 61220, 61221
                    ' Bills 20018 and 20046 appear in this list only, so an emptied box neither
                    ' clears children nor falls into Case Else.
                    Case 20018, 20046
                    Case Else
                        PClearChildByDept()
                End Select
            End If
        End If
    End Sub
    Private Sub idxJStockID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJStockID.Leave
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If
        If PChkIdxText(idxJStockID.Text) = True Then
            ' Stock codes are looked up only within the department in iJID(1). The same code can
            ' therefore resolve differently, or not at all, under another department.
            If iJID(1) <> 0 Then
                sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJStockID.Text), "'", "''") & "' and JDeptID = " & iJID(1)
                oIDName = PCodetoIDName(sVSelectCondition, "TStock", "JClassName", "JID")
                PGetOrClearCondition(idxJStockID, 2)
            Else
                objMsg.PMsgIDFromXml(60002) 'C.4=请您输入查询条件部门
                idxJStockID.Text = ""
                ' The flag is set around the Focus call so that any Leave handler raised by moving
                ' focus exits at once instead of running its lookup.
                bPressQuickKey = True : idxJDeptID.Focus() : bPressQuickKey = False
            End If
        Else
            If Trim(idxJStockID.Text) = "" Then
                iJID(2) = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' This builds a T-SQL batch for the supplier and client list. If the user has any rows in
    ''' TUserSupClient, only those linked clients are returned; otherwise every VSupClient row is.
    ''' sVSelectCondition must begin with a WHERE clause because " and TUserSupClient.JUserID" is
    ''' appended after it. The two branches differ only by a trailing space.
    ''' </summary>
    Private Function PSetSqlCom() As String
        If iJID(1) > 0 Then
            PSetSqlCom = "if exists(select Top 1 JID from  TUserSupClient where JUserID=" & iUserID & ") select VSupClient.*  from VSupClient Right Outer Join TUserSupClient On TUserSupClient.JSupClientID=VSupClient.JID " & sVSelectCondition & " and  TUserSupClient.JUserID=" & iUserID & " Order By JSupClientCode Else select * from VSupClient " & sVSelectCondition & " Order By JSupClientCode "
        Else
            PSetSqlCom = "if exists(select Top 1 JID from  TUserSupClient where JUserID=" & iUserID & ") select VSupClient.*  from VSupClient Right Outer Join TUserSupClient On TUserSupClient.JSupClientID=VSupClient.JID " & sVSelectCondition & " and  TUserSupClient.JUserID=" & iUserID & " Order By JSupClientCode Else select * from VSupClient " & sVSelectCondition & " Order By JSupClientCode"
        End If
    End Function

    Private Sub idxJHandleID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJHandleID.Leave
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If
        If PChkIdxText(idxJHandleID.Text) = True Then
            If iJID(1) <> 0 Then
                ' Only active employees (JNoUse = 0) who belong to the department in iJID(1)
                ' through TEmployeeDept can be matched by their employee code.
                sVSelectCondition = " Where JNoUse = 0 and JEmpCode = '" & Replace(Trim(idxJHandleID.Text), "'", "''") & "' and JID IN(Select JEmployeeID from TEmployeeDept where JDeptID IN(" & iJID(1) & " ) ) "
                oIDName = PCodetoIDName(sVSelectCondition, "TEmployee", "JEmpName", "JID")
                PGetOrClearCondition(idxJHandleID, 3)
            Else
                objMsg.PMsgIDFromXml(60002)
                idxJHandleID.Text = ""
                bPressQuickKey = True : idxJDeptID.Focus() : bPressQuickKey = False
            End If
        Else
            ' Clearing the box drops the handler condition by zeroing slot 3.
            If Trim(idxJHandleID.Text) = "" Then
                iJID(3) = 0
            End If
        End If
    End Sub
#End Region

End Class
