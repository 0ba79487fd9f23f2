' Builds the search conditions for a bill query form from what the user types or picks. Each
' control's handler sets two paired slots: `iJID(n)` holds a resolved record ID or an "active"
' marker, and `sSelectCondition(n)` holds the matching SQL fragment (" and ..."). Typed codes are
' resolved to IDs through `PCodetoIDName`, which fills the shared `oIDName`. The "btn" buttons
' open a chooser with `PShowChooseForm` and then take the picked row with `PIsChoose`. Some fields
' depend on earlier ones: the department (slot 1) must be set before the bank or account, and the
' second department (slot 8) before the move-in stock (slot 31).
Imports ClientDataManage

Partial Public Class TSBillQueryConditionForm
    Inherits UISupportForm

#Region "自定义事件"

    ''第二部门编码更改时同时要清除其关联的仓库部分。
    Protected Overridable Sub idxJSecondDeptID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJSecondDeptID.Leave
        Dim iDeptType As Integer
        Dim JRowS As DataRow()
        Dim Js As DataSet
        ' `bPressQuickKey` makes this handler skip exactly once. It is set after F8 opens a
        ' chooser, and around `Focus` calls made from inside these handlers, so that a Leave
        ' raised by that focus change does not re-run the lookup.
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If
        ' Any accepted second-department code invalidates the move-in stock, because that stock
        ' must belong to the second department. Slot 31 and its text box are therefore cleared
        ' before the new code is resolved.
        If PChkIdxText(Me.idxJSecondDeptID.Text) Then
            iJID(31) = 0      '清除仓库编码
            Me.idxJMoveInStockID.Text = ""   '清除仓库编码
            Select Case iBillFunctionID
                ' For these bill functions the code is matched only among departments visible to
                ' the current user in `VUserDeptFuncByAll`. The returned ID comes from `JDeptID`,
                ' not `JID`.
                Case 1205, 1216, 20018, 20046
                    ' Single quotes are doubled to keep the typed code inside the SQL literal. For
                    ' example, "A'1" becomes 'A''1'.
                    sVSelectCondition = " Where JClassCode = '" + Replace(Trim(Me.idxJSecondDeptID.Text), "'", "''") + "' and JUserID =" + ClientPara.iUserID.ToString
                    oIDName = PCodetoIDName(sVSelectCondition, "VUserDeptFuncByAll", "JClassName", "JDeptID")
                ' For these bill functions the candidate second departments depend on the primary
                ' department. That department must be chosen first, otherwise message 60002 is
                ' shown and nothing else changes.
                Case 61817, 61818, 61809, 61810, 61811, 61812
                    If iJID(1) = 0 Then
                        objMsg.PMsgIDFromXml(60002)
                        Exit Sub
                    End If
                    ''先找到部门类型
                    Js = TSBillQueryConditionForm.objClientData.PSelectByFields("TDepartment", " * ", " Where JID =" + iJID(1).ToString, True)
                    If Not Js Is Nothing Then
                        If Js.Tables(0).Rows.Count > 0 Then
                            iDeptType = Js.Tables(0).Rows(0)("JDeptType")
                        End If
                    End If
                    ' The candidate list is filtered in memory with `DataTable.Select`, not by
                    ' another query. Only the first matching row is used.
                    Js = PGetSecondDeptByMoveBill(iDeptType, iJID(1))
                    JRowS = Nothing
                    If Not Js Is Nothing Then
                        If Js.Tables(0).Rows.Count > 0 Then
                            JRowS = Js.Tables(0).Select("JClassCode ='" + Replace(Trim(Me.idxJSecondDeptID.Text), "'", "''") + "'")
                        End If
                    End If
                    ' Only the fields of `oIDName` are written in this branch. An ID of 0 still
                    ' takes the "not found" path below.
                    If JRowS Is Nothing OrElse JRowS.Length = 0 Then
                        oIDName.iID = 0
                    Else
                        oIDName.iID = JRowS(0)("JID")
                        oIDName.sName = JRowS(0)("JClassName")
                    End If
                ' Limits the choice to departments that appear as `JPSDeptID` with `JPSType` 2 or
                ' 3 in `TInnerDeptPSObject`. These are narrowed to the chosen primary department,
                ' or to all departments of the current user when none is chosen yet.
                Case 61825, 61826
                    Dim strTemp As String
                    If iJID(1) = 0 Then
                        strTemp = " and JDeptID  in (select JDeptID from VUserDeptFunc where JUserID =" + ClientPara.iUserID.ToString + ")"
                    Else
                        strTemp = " and JDeptID =" + iJID(1).ToString
                    End If
                    sVSelectCondition = " Where JClassCode ='" + Replace(Trim(Me.idxJSecondDeptID.Text), "'", "''") + "' and JID in (select JPSDeptID from TInnerDeptPSObject where JPSType in (2,3) " + strTemp + ") "
                    oIDName = PCodetoIDName(sVSelectCondition, "TDepartment", "JClassName", "JID")
                Case Else
                    ' Default lookup: any department with `JDeptType` above 0 whose code matches.
                    sVSelectCondition = " Where JDeptType > 0 and JClassCode = '" + Replace(Trim(Me.idxJSecondDeptID.Text), "'", "''") + "'"
                    oIDName = PCodetoIDName(sVSelectCondition, "TDepartment", "JClassName", "JID")
            End Select
            ' An ID of 0 means no match. The text is cleared and focus is forced back while
            ' `bPressQuickKey` is raised, so the Leave raised by that focus change exits early. On
            ' a match, the box shows the name and slot 8 receives the ID and its filter.
            If oIDName.iID = 0 Then
                bPressQuickKey = True : Me.idxJSecondDeptID.Focus() : bPressQuickKey = False
                Me.idxJSecondDeptID.Text = ""
            Else
                Me.idxJSecondDeptID.Text = oIDName.sName
                iJID(8) = oIDName.iID
                sSelectCondition(8) = " and JSecondDeptID = " + iJID(8).ToString
            End If
        Else
            ' Only an emptied box clears the filter. Text that `PChkIdxText` rejects but that is
            ' not blank leaves the slots as they were. Emptying the box drops both the second
            ' department and the move-in stock (slots 8 and 31).
            If Trim(Me.idxJSecondDeptID.Text) = "" Then
                iJID(8) = 0
                iJID(31) = 0      '清除仓库编码
                Me.idxJMoveInStockID.Text = ""   '清除仓库编码
                sSelectCondition(8) = Nothing
                sSelectCondition(31) = Nothing
            End If
        End If
    End Sub

    '基本档案 
    Private Sub idxJBillCode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJBillCode.Leave
        If Trim(Me.txtJBillCode.Text) <> "" Then
            ' For plain text fields, slot n is set to n itself to mark the filter as active, and 0
            ' means inactive.
            iJID(11) = 11
            ' Under function 1200 the fragment is built with doubled quotes, so it appears to be
            ' embedded inside another quoted string. Each typed quote is therefore quadrupled:
            ' "O'K" becomes O''''K.
            If iFunctionID = 1200 Then
                sSelectCondition(11) = " and JBillCode like ''%" + Replace(Trim(Me.txtJBillCode.Text), "'", "''''") + "%'' "
            Else
                ' Bill code is a "contains" match, with % on both sides.
                sSelectCondition(11) = " and JBillCode like '%" + Replace(Trim(Me.txtJBillCode.Text), "'", "''") + "%' "
            End If
        Else
            iJID(11) = 0
        End If
    End Sub
    Private Sub idxJSheetNumber_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJSheetNumber.Leave
        If Trim(Me.txtJSheetNumber.Text) <> "" Then
            iJID(12) = 12
            ' Sheet number is a prefix match only, with a trailing %. For example, "SN01" matches
            ' SN0123 but not XSN01.
            sSelectCondition(12) = " and JSheetNumber like '" + Replace(Trim(Me.txtJSheetNumber.Text), "'", "''") + "%' "
        Else
            iJID(12) = 0
        End If
    End Sub
    Private Sub idxJBillAmt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJbillAmt.Leave
        If Trim(Me.txtJbillAmt.Text) <> "" Then
            ' Non-numeric input shows message 60001, clears the box and refocuses it without
            ' setting slot 13. Any old slot 13 filter therefore stays in place.
            If IsNumeric(Trim(Me.txtJbillAmt.Text)) Then
                Select Case iBillFunctionID
                    ' Settlement bills compare against `JTotalSettleAmt`, because one bill's
                    ' amount need not equal its settled amount. The text goes through `Decimal`,
                    ' so "12.50" yields " and JTotalSettleAmt = 12.50".
                    Case 1513, 1514, 1515   ''(由于一笔单据的金额不等于结算金额)
                        iJID(13) = 13
                        sSelectCondition(13) = " and JTotalSettleAmt = " + CType(Trim(Me.txtJbillAmt.Text), Decimal).ToString
                    Case Else
                        iJID(13) = 13
                        sSelectCondition(13) = " and JBillAmt = " + CType(Trim(Me.txtJbillAmt.Text), Decimal).ToString
                End Select

            Else
                objMsg.PMsgIDFromXml(60001)
                Me.txtJbillAmt.Text = ""
                bPressQuickKey = True : Me.txtJbillAmt.Focus() : bPressQuickKey = False
            End If
        Else
            iJID(13) = 0
        End If
    End Sub
    Private Sub idxJMemo_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJMemo.Leave
        If Trim(Me.txtJMemo.Text) <> "" Then
            iJID(14) = 14
            sSelectCondition(14) = " and JMemo like '%" + Replace(Trim(Me.txtJMemo.Text), "'", "''") + "%' "
        Else
            iJID(14) = 0
        End If
    End Sub
    '制单人编码选择按钮处理 
    Protected Overridable Sub btnJInputrID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJInputrID.Click
        ' Chooser 80104 lists users. `PIsChoose` then puts the picked `JUserName` into the box and
        ' fills slot 17.
        PShowChooseForm(80104)
        PIsChoose(Me.idxJInputrID, "JUserName", 17)
    End Sub

    '制单人编码处理 
    Protected Overridable Sub idxJInputrID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJInputrID.Leave
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If
        If PChkIdxText(Me.idxJInputrID.Text) Then
            ' The user lookup is limited to the departments the operator may see. With no
            ' department chosen, the fragment comes from `PGetMaxDeptLimCondition`. Otherwise the
            ' department filter in `sSelectCondition(1)` is reused, so that slot must hold an "
            ' and ..." fragment on `JDeptID`.
            If iJID(1) = 0 Then
                sVSelectCondition = PGetMaxDeptLimCondition("JDeptID")
            Else
                sVSelectCondition = sSelectCondition(1)   '限制操作员对可看到的部门的处理
            End If
            ' Only active users (`JNoUse = 0`) with this exact user code match. The department
            ' restriction built above is appended after the code test.
            sVSelectCondition = " Where JNoUse = 0 and JUserCode = '" + Replace(Trim(Me.idxJInputrID.Text), "'", "''") + "'" + sVSelectCondition
            oIDName = PCodetoIDName(sVSelectCondition, "VUserDeptFunc", "JUserName", "JUserID")
            ' `oIDName` from the lookup is handed to `PGetOrClearCondition`, which applies it to
            ' this box and slot 17.
            PGetOrClearCondition(Me.idxJInputrID, 17)
        Else
            If Trim(Me.idxJInputrID.Text) = "" Then
                iJID(17) = 0
            End If
        End If
    End Sub
    Protected Overridable Sub idxJInputrID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJInputrID.GotFocus
        ' Records the trimmed text at focus entry in the shared `sIdxTxChange`. Every idx box
        ' overwrites this same field, so it only reflects the box entered most recently.
        sIdxTxChange = Trim(Me.idxJInputrID.Text)
    End Sub

    ''移动平些单审核人编码选择按钮处理
    Private Sub btnJChkrID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJChkrID.Click
        PShowChooseForm(80104)
        PIsChoose(Me.idxJChkrID, "JUserName", 18)
    End Sub

    '移动平些单审核人编码处理
    Private Sub idxJChkrID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJChkrID.Leave
        ' Same flow as the creator field, but writes to slot 18 for the checker.
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If
        If PChkIdxText(Me.idxJChkrID.Text) Then
            If iJID(1) = 0 Then
                sVSelectCondition = PGetMaxDeptLimCondition("JDeptID")
            Else
                sVSelectCondition = sSelectCondition(1)   '限制操作员对可看到的部门的处理
            End If
            sVSelectCondition = " Where JNoUse = 0 and JUserCode = '" + Replace(Trim(Me.idxJChkrID.Text), "'", "''") + "'" + sVSelectCondition
            oIDName = PCodetoIDName(sVSelectCondition, "VUserDeptFunc", "JUserName", "JUserID")
            PGetOrClearCondition(Me.idxJChkrID, 18)
        Else
            If Trim(Me.idxJChkrID.Text) = "" Then
                iJID(18) = 0
            End If
        End If
    End Sub

    Private Sub idxJChkrID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJChkrID.GotFocus
        sIdxTxChange = Trim(Me.idxJChkrID.Text)
    End Sub


    ''由于【部门编码】,【第二部门】,【仓库指定】的idx,btn,txt的命名都是一致的,所以可以采用循环
    Private Sub idxJDeptID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJDeptID.GotFocus
        sIdxTxChange = Trim(Me.idxJDeptID.Text)
    End Sub
    Private Sub idxJSecondDeptID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJSecondDeptID.GotFocus
        sIdxTxChange = Trim(Me.idxJSecondDeptID.Text)
    End Sub
    Private Sub idxJStockID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJStockID.GotFocus
        sIdxTxChange = Trim(Me.idxJStockID.Text)
    End Sub
    Private Sub idxJSupClientID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJSupClientID.GotFocus
        sIdxTxChange = Trim(Me.idxJSupClientID.Text)
    End Sub
    Private Sub idxJHandleID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJHandleID.GotFocus
        sIdxTxChange = Trim(Me.idxJHandleID.Text)
    End Sub
    Private Sub idxJHandleID2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJHandleID2.GotFocus
        sIdxTxChange = Trim(Me.idxJHandleID2.Text)
    End Sub
    Private Sub btnJDeptID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJDeptID.GotFocus
        ' Saves the department ID held when the department button gets focus, so it can later be
        ' compared with `iJIDChange`.
        iJIDChange = iJID(1)
    End Sub
    Private Sub chkInCludeCanBill_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInCludeCanBill.CheckedChanged
        ' Slot 20 is always marked active. Checked means voided bills are included, so the
        ' fragment is empty.
        If chkInCludeCanBill.Checked Then
            iJID(20) = 20 '包含已作废单据
            sSelectCondition(20) = ""
        Else
            iJID(20) = 20
            ' For functions 1301 to 1303 with `iSeekType` 0, only `JUseID` -1 is excluded.
            If (iBillFunctionID = 1301 Or iBillFunctionID = 1302 Or iBillFunctionID = 1303) And iSeekType = 0 Then
                sSelectCondition(20) = " and JUseID <> -1"
            Else
                ' Otherwise it keeps non-negative `JUseID` values plus negatives ending in 5. For
                ' example, -15 % 10 = -5 passes, while -1 % 10 = -1 is excluded.
                sSelectCondition(20) = " and (JUseID >= 0 or JUseID%10=-5)"
            End If
        End If
    End Sub
    '基本档案
    Private Sub txtJProductCode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJProductCode.Leave
        If Trim(Me.txtJProductCode.Text) <> "" Then
            iJID(19) = 19
            ' Product code must match exactly, unlike the bill code and memo, which use LIKE.
            sSelectCondition(19) = " and JProductCode = '" + Replace(Trim(Me.txtJProductCode.Text), "'", "''") + "'"
        Else
            iJID(19) = 0
        End If
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim ctrName As String
        Select Case keyData

            ' F8 on a box named "idx..." or "idp..." calls the matching button's Click handler by
            ' name, so "idxJBankID" runs `btnJBankID_Click`. The quick-key flag is then raised so
            ' that the box's next Leave skips once.
            Case Keys.F8
                ctrName = ActiveControl.Name
                If Strings.Left(ctrName, 3) = "idx" Or Strings.Left(ctrName, 3) = "idp" Then
                    ctrName = "btn" + Mid(ctrName, 4)
                    PInvokeMethod(Me, ctrName & "_Click")
                    bPressQuickKey = True
                End If
            ' Escape marks the form as not carried out before closing it.
            Case Keys.Escape
                '不执行
                bIsCarryOut = False
                Me.Close()
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function
    Private Sub btnJBillType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJBillType.Click
        Dim iinnercollectmark As Integer
        ' Maps the current bill context to the chooser to open and its extra mark. For 1301 and
        ' 1302, `iPayCollectID` itself is rewritten (to 1101 and 1201), so later clicks start from
        ' the new value.
        Select Case iPayCollectID
            Case 1502, 1501
            Case 1508, 1507
                ' For 1507 and 1508 the mark is 1 or 2, depending on the client setting
                ' `iInnerCollectSeleBill`.
                If ClientPara.iInnerCollectSeleBill = 0 Then
                    iinnercollectmark = 1
                Else
                    iinnercollectmark = 2
                End If
            Case 1201, 1101
                If iCardType = 1102 Or iCardType = 1202 Then
                    iinnercollectmark = iCardType
                End If
            Case 1301
                If iCardType = 1102 Or iCardType = 1202 Then
                    iPayCollectID = 1101
                    iinnercollectmark = iCardType
                Else
                    iPayCollectID = 1101
                End If
            Case 1302
                If iCardType = 1102 Or iCardType = 1202 Then
                    iPayCollectID = 1201
                    iinnercollectmark = iCardType
                End If
            Case Else
                iPayCollectID = iBillFunctionID
        End Select
        PShowChooseForm(iPayCollectID, iinnercollectmark)
        ' `oRecRow` holds the chooser's selected row. If it is Nothing, the bill type is left
        ' unchanged.
        If Not oRecRow Is Nothing Then

            iSeleBillFunctionID = oRecRow("JID")
            Select Case oRecRow("JID").ToString
                ' For 1511 and 1512 the form's bill function becomes the chooser ID used above,
                ' not the row's `JID`. `iSeleBillFunctionID` still receives the row's `JID`.
                Case 1511, 1512
                    iBillFunctionID = iPayCollectID
                    idxJBillType.Text = oRecRow("JClassName")
                Case 1201
                    ' When the row has a `JOrderID` column, that value replaces `JID` as the
                    ' selected bill function. The `JID` is still used as `iBillFunctionID`.
                    If oRecRow.Table.Columns.Contains("JOrderID") Then
                        iSeleBillFunctionID = oRecRow("JOrderID")
                        iBillFunctionID = oRecRow("JID")
                        idxJBillType.Text = oRecRow("JClassName")
                    Else
                        iBillFunctionID = oRecRow("JID")
                        idxJBillType.Text = oRecRow("JClassName")
                    End If
                Case Else
                    iBillFunctionID = oRecRow("JID")
                    idxJBillType.Text = oRecRow("JClassName")
            End Select
        End If
    End Sub
    Private Sub cmbJOperationType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJOperationType.SelectedIndexChanged
        ' For 1505 the combo index maps directly to `JOperationType`, and index 0 means no filter.
        If iBillFunctionID = 1505 Then
            Select Case cmbJOperationType.SelectedIndex
                Case 0
                    iJID(22) = 0
                    sSelectCondition(22) = ""
                Case 1
                    iJID(22) = 1
                    sSelectCondition(22) = " and JOperationType = " + iJID(22).ToString
                Case 2
                    iJID(22) = 2
                    sSelectCondition(22) = " and JOperationType = " + iJID(22).ToString
                Case 3
                    iJID(22) = 3
                    sSelectCondition(22) = " and JOperationType = " + iJID(22).ToString
                Case 4
                    iJID(22) = 4
                    sSelectCondition(22) = " and JOperationType = " + iJID(22).ToString
            End Select
        ElseIf (iBillFunctionID = 1601 Or iBillFunctionID = 160100) Then
            Select Case cmbJOperationType.SelectedIndex
                Case 0
                    iJID(22) = 0
                    sSelectCondition(22) = ""
                Case 1
                    iJID(22) = 1   '采购售后服务
                    sSelectCondition(22) = " and JOperType = " + (iJID(22) - 1).ToString
                Case 2
                    iJID(22) = 2   '销售售后服务
                    sSelectCondition(22) = " and JOperType = " + (iJID(22) - 1).ToString
                Case 3
                    iJID(22) = 3   '费用小计
                    sSelectCondition(22) = " and JOperType = " + (iJID(22) - 1).ToString
                Case 4
                    iJID(22) = 4  '试用小计
                    sSelectCondition(22) = " and JOperType = " + (iJID(22) - 1).ToString
                Case 5
                    iJID(22) = 5  '客户服务合同小计
                    sSelectCondition(22) = " and JOperType = " + (iJID(22) - 1).ToString
            End Select
        ElseIf iBillFunctionID = 151500 Then
            Select Case cmbJOperationType.SelectedIndex
                Case 0
                    iJID(22) = 0
                    sSelectCondition(22) = ""
                Case 1
                    iJID(22) = 1   '采购售后服务
                    sSelectCondition(22) = " and JSettleType=1"
                Case 2
                    iJID(22) = 1   '销售售后服务
                    sSelectCondition(22) = " and JSettleType=2"
            End Select
        End If
    End Sub

    Private Function PChkUserParentGroupID(ByVal iUserID As Integer) As Integer

    End Function

    '银行编码选择按钮处理
    Private Sub btnJBankID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJBankID.Click
        ' For 61708, 1501 and 1502 the bank chooser 30714 gets the department ID and, when slot 46
        ' is active, its fragment as an extra condition. Other bill functions require a department
        ' first and use chooser 30713.
        Select Case iBillFunctionID
            Case 61708
                If iJID(46) = 0 Then
                    PShowChooseForm1(30714, iJID(1), "")
                Else
                    PShowChooseForm1(30714, iJID(1), sSelectCondition(46))
                End If
            Case 1501, 1502
                If iJID(46) = 0 Then
                    PShowChooseForm1(30714, iJID(1), "")
                Else
                    PShowChooseForm1(30714, iJID(1), sSelectCondition(46))
                End If
            Case Else
                If iJID(1) = 0 Then
                    objMsg.PMsgIDFromXml(60002)
                    Me.idxJDeptID.Focus()
                Else
                    PShowChooseForm(30713, iJID(1))
                End If
        End Select
        ' `PIsChoose` runs even when the department check above failed and no chooser was shown.
        PIsChoose(Me.idxJBankID, "JBankName", 23)
    End Sub
    Private Sub idxJBankID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJBankID.Leave
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If
        If PChkIdxText(Me.idxJBankID.Text) Then
            Select Case iBillFunctionID
                ' These functions filter banks only by code plus the optional slot 46 fragment.
                ' All other functions append the department filter from `sSelectCondition(1)` and
                ' demand a department.
                Case 61708, 1501, 1502
                    If iJID(46) = 0 Then
                        sVSelectCondition = " Where JBankCode = '" + Replace(Trim(Me.idxJBankID.Text), "'", "''") + "'"
                    Else
                        sVSelectCondition = " Where JBankCode = '" + Replace(Trim(Me.idxJBankID.Text), "'", "''") + "'" + sSelectCondition(46)
                    End If
                    oIDName = PCodetoIDName(sVSelectCondition, "TBank", "JBankName", "JID")
                    PGetOrClearCondition(Me.idxJBankID, 23)
                Case Else
                    If iJID(1) <> 0 Then
                        sVSelectCondition = " Where JBankCode = '" + Replace(Trim(Me.idxJBankID.Text), "'", "''") + "'" + sSelectCondition(1)
                        oIDName = PCodetoIDName(sVSelectCondition, "TBank", "JBankName", "JID")
                        PGetOrClearCondition(Me.idxJBankID, 23)
                    Else
                        ' No department yet shows message 60002, clears the bank text and moves
                        ' focus to the department box, with the quick-key flag raised around the
                        ' focus change.
                        objMsg.PMsgIDFromXml(60002)
                        Me.idxJBankID.Text = ""
                        bPressQuickKey = True : Me.idxJDeptID.Focus() : bPressQuickKey = False
                    End If
            End Select
        Else
            If Trim(Me.idxJBankID.Text) = "" Then
                iJID(23) = 0
            End If
        End If
    End Sub
    Private Sub idxJBankID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJBankID.GotFocus
        sIdxTxChange = Trim(Me.idxJBankID.Text)
    End Sub

    Private Sub cmbJBillName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJBillName.SelectedIndexChanged
        Select Case iBillFunctionID
            Case 61833, 61834
                Select Case cmbJBillName.SelectedIndex
                    ' For 61833 and 61834, index 0 filters `JBillType` 1104 and index 1 filters
                    ' 1204. Any other index stores the marker 10000 and accepts both types.
                    Case 0     ''销项
                        iJID(25) = 1104
                        sSelectCondition(25) = " and JBillType = " + iJID(25).ToString
                    Case 1     ''进项 
                        iJID(25) = 1204
                        sSelectCondition(25) = " and JBillType = " + iJID(25).ToString
                    Case Else   '' 全部
                        iJID(25) = 10000
                        sSelectCondition(25) = " and JBillType in(1104,1204)"
                End Select
            Case 61303, 61301
                ' Matched by the caption text. Each choice accepts its own `JUseBillType` or 0, so
                ' usage created through bill conversions is found as well. Captions not listed
                ' leave slot 25 unchanged.
                Select Case cmbJBillName.Text
                    Case "内部采购单"
                        iJID(25) = 25
                        sSelectCondition(25) = " and JUseBillType in (1106,0)"  '查询单据状态，根据单据转换关系进行查询变更
                    Case "调拨送货单"
                        iJID(25) = 25
                        sSelectCondition(25) = " and JUseBillType in (1203,0)"
                    Case "采购入库"
                        iJID(25) = 25
                        sSelectCondition(25) = " and JUseBillType in (1101,0)"
                    Case "入库单"  ''这里查询的就表示作为单据本身了，应该是单据类型是这个单据，没有使用1111,20030其他单据的，但是1103单据转换成1102单据的使用情况，所以还是用转换关系来查询，
                        iJID(25) = 25
                        sSelectCondition(25) = " and JUseBillType in (1102,0)"    ''不能简单的为1102，因为这还是1103转换成的1102
                    Case "受托入库单"
                        iJID(25) = 25
                        sSelectCondition(25) = " and JUseBillType in (1108,0)"
                    Case "内部销售单"
                        iJID(25) = 25
                        sSelectCondition(25) = " and JUseBillType in (1206,0)"
                End Select
            Case 61915, 61916
                Select Case cmbJBillName.Text
                    ' For 61915 and 61916, `JMarkID` 5 and 1 are the two card kinds, and "全部"
                    ' accepts both.
                    Case "全部"     ''-1表示全选，如果要查询会员卡充余额退款(卡号-1)则要单独进行查询
                        iJID(25) = 25
                        sSelectCondition(25) = " and JMarkID in (1,5)"
                    Case "会员卡"
                        iJID(25) = 25
                        sSelectCondition(25) = " and JMarkID in (5)"
                    Case "储值卡"
                        iJID(25) = 25
                        sSelectCondition(25) = " and JMarkID in (1)"
                End Select
            Case 61327      'BillFunctionAllotDB
                ' Changing the bill type for 61327 first clears department-dependent child fields
                ' via `PClearChildByDept`.
                PClearChildByDept()
                iJID(25) = oTempDataset.Tables(0).Rows(cmbJBillName.SelectedIndex)("JID")
                sSelectCondition(25) = " and JBillType = " + iJID(25).ToString
            Case Else
                ' Combo items must be in the same order as the rows of `oTempDataset.Tables(0)`,
                ' because `SelectedIndex` is used directly as a row index.
                iJID(25) = oTempDataset.Tables(0).Rows(cmbJBillName.SelectedIndex)("JID")
                sSelectCondition(25) = " and JBillType = " + iJID(25).ToString
        End Select
    End Sub

    ''' <summary>
    ''' Handles both combos but reads only `cmbJChkState.Text`. `iState` is reset only for "全部".
    ''' </summary>
    Private Sub cmbJChkState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJChkState.SelectedIndexChanged, cmbSettState.SelectedIndexChanged
        Select Case cmbJChkState.Text
            Case "全部"
                iJID(26) = 0
                sSelectCondition(26) = ""
                iState = 0
            Case "未审核"
                iJID(26) = 1
                '空表明查询未审核的单据
                If iBillFunctionID <> 121799 Then
                    ' For 121799 the checked state is read from `JMarkChkID` instead of `JChkrID`.
                    ' In both cases 0 means unchecked and above 0 means checked.
                    sSelectCondition(26) = " and JChkrID = 0 "
                Else
                    sSelectCondition(26) = " and JMarkChkID = 0 "
                End If

            Case "已审核"
                iJID(26) = 2
                '空表明查询已审核的单据
                If iBillFunctionID <> 121799 Then
                    sSelectCondition(26) = " and JChkrID > 0 "
                Else
                    sSelectCondition(26) = " and JMarkChkID > 0 "
                End If
        End Select
        ' Under function 1200 the fragment is always cleared afterwards, so the selection has no
        ' effect on the query.
        If iFunctionID = 1200 Then   '''当在常规换抬头时,审核状态默认为全部
            sSelectCondition(26) = ""
        End If
    End Sub
    ''现金日记账账号选择
    '1，账号处理
    Private Sub idxJAccID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJAccID.Leave
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If
        If PChkIdxText(Me.idxJAccID.Text) Then
            ' Accounts are limited to the chosen department. `iAccMark` 1 looks for `JClassID`
            ' 1501 and `iAccMark` 2 looks for 1301.
            If iJID(1) <> 0 Then  ''增加账号所属部门的限制
                If iAccMark = 1 Then
                    sVSelectCondition = " Where JAccCode = '" + Replace(Trim(Me.idxJAccID.Text), "'", "''") + "' and JDeptID = " + iJID(1).ToString + " and JClassID = 1501 "
                ElseIf iAccMark = 2 Then
                    sVSelectCondition = " Where JAccCode = '" + Replace(Trim(Me.idxJAccID.Text), "'", "''") + "' and JDeptID = " + iJID(1).ToString + " and JClassID = 1301 "
                End If
                oIDName = PCodetoIDName(sVSelectCondition, "TInOneAccount", "JAccName", "JID")
                ' Functions 30720 and 30730 pass an extra True to `PGetOrClearCondition`. The same
                ' choice is made in `btnJAccID_Click`.
                If iBillFunctionID = 30720 Or iBillFunctionID = 30730 Then
                    PGetOrClearCondition(Me.idxJAccID, 27, True)
                Else
                    PGetOrClearCondition(Me.idxJAccID, 27)
                End If
            Else
                objMsg.PMsgIDFromXml(60002)
                Me.idxJAccID.Text = ""
                bPressQuickKey = True : Me.idxJDeptID.Focus() : bPressQuickKey = False
            End If
        Else
            If Trim(Me.idxJAccID.Text) = "" Then
                iJID(27) = 0
            End If
        End If
    End Sub
    Private Sub idxJAccID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJAccID.GotFocus
        sIdxTxChange = Trim(Me.idxJAccID.Text)
    End Sub
    '2，账号选择按钮处理，需要带所属的部门作为条件进行选择
    Private Sub btnJAccID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJAccID.Click
        ' The department ID is passed to chooser 30721 or 30731 according to `iAccMark`. Without a
        ' department, message 60002 is shown and focus moves to the department box.
        If iJID(1) <> 0 Then   ''增加所属部门的判断，传递所属部门的id为条件
            If iAccMark = 1 Then
                PShowChooseForm(30721, iJID(1))
            ElseIf iAccMark = 2 Then
                PShowChooseForm(30731, iJID(1))
            End If
        Else
            objMsg.PMsgIDFromXml(60002)
            Me.idxJDeptID.Focus()
        End If

        If iBillFunctionID = 30720 Or iBillFunctionID = 30730 Then
            PIsChoose(Me.idxJAccID, "JAccName", 27, True)
        Else
            PIsChoose(Me.idxJAccID, "JAccName", 27)
        End If
    End Sub

    ''转移仓库编码的选择
    Private Sub btnJMoveInStockID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJMoveInStockID.Click
        ' The stock chooser is restricted to children of the second department held in slot 8.
        ' Without one, message 60153 is shown and focus goes to the second-department box.
        If iJID(8) <> 0 Then    '为0则还没填第二部门编码
            PStockChooseForm(30200, 8)    '限制转移仓库编码属于第二部门的子项
            PIsChoose(Me.idxJMoveInStockID, "JClassName", 31)
        Else
            objMsg.PMsgIDFromXml(60153)
            Me.idxJSecondDeptID.Focus()
        End If
    End Sub

    ''转移仓库编码的确定
    Private Sub idxJMoveInStockID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJMoveInStockID.Leave
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If
        If PChkIdxText(Me.idxJMoveInStockID.Text) Then
            ' The stock code must belong to the second department (`JDeptID` = slot 8). The result
            ' is applied to slot 31.
            If iJID(8) <> 0 Then '增加第二部门字段
                sVSelectCondition = " Where JClassCode = '" + Replace(Trim(Me.idxJMoveInStockID.Text), "'", "''") + "' and JDeptID = " + iJID(8).ToString
                oIDName = PCodetoIDName(sVSelectCondition, "TStock", "JClassName", "JID")
                PGetOrClearCondition(Me.idxJMoveInStockID, 31)
            Else
                objMsg.PMsgIDFromXml(60153)
                Me.idxJMoveInStockID.Text = ""
                bPressQuickKey = True : Me.idxJSecondDeptID.Focus() : bPressQuickKey = False
            End If
        Else
            If Trim(Me.idxJMoveInStockID.Text) = "" Then
                iJID(31) = 0
            End If
        End If
    End Sub

#End Region

End Class
