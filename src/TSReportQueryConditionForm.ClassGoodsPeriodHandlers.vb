' Handles the condition controls of a report query form: binding lookup lists, resolving typed
' codes to IDs when a box loses focus, and filling per-report header values before a query runs.
' Each condition field has a slot keyed by JFieldCode. iJID holds the chosen ID, or a nonzero
' marker, and sSelectCondition holds the matching SQL "and ..." fragment. A code box is resolved
' in a fixed order: build sVSelectCondition, call PCodetoIDName to get oIDName, then let
' PGetOrClearCondition or PIsChoose fill or clear the slot. GotFocus handlers save the current
' text in sIdxTxChange, or the current ID in iJIDChange, so Leave and Click handlers can tell
' whether the value really changed. bPressQuickKey lets a focus move made by code skip the next
' Leave validation.
Imports ClientDataManage

Partial Public Class TSReportQueryConditionForm
    Inherits TSBillQueryConditionForm

    ''' <summary>
    ''' Puts a row with JID=0 and the name 全部 ("all") ahead of every TAccountClass row, so picking
    ''' the first entry gives SelectedValue 0, which stands for no account-class filter.
    ''' </summary>
    Private Sub PBindcmbJAccClassID()
        Dim dsClient As DataSet
        Dim strSql As String = "select JID=0,JClassCode='',JClassName='全部' union all select JID,JClassCode,JClassName from TAccountClass"
        dsClient = UISupportForm.objClientData.PRunSelectCmd(strSql, True)

        ' Old bindings are removed before the new table is attached, so repeated calls rebind
        ' cleanly.
        cmbJAccClassID.DataBindings.Clear()
        cmbJAccClassID.DataSource = dsClient.Tables(0)
        cmbJAccClassID.ValueMember = "JID"
        cmbJAccClassID.DisplayMember = "JClassName"
    End Sub

    ''' <summary>
    ''' Reads the first character of JParaText from the TFinancepara row with jid 41001 and uses it
    ''' as the upper limit of both the start and end level spinners; when the query returns Nothing,
    ''' both limits stay at 1.
    ''' </summary>
    Private Sub PSetNudAccLevel()
        Dim iLevel As Integer = 1         '当前科目设置的最大层数
        Dim dsClient As DataSet
        dsClient = UISupportForm.objClientData.PSelectByFields("TFinancepara", " substring(JParaText,1,1) as JParaText", " where jid=41001", True)
        '判断是否取到值
        If Not dsClient Is Nothing Then
            ' Only the first column of the first row is read. The one-character text is converted
            ' implicitly to Integer, so a stored text starting with "5" gives a maximum of 5 and
            ' levels above 9 cannot be expressed.
            iLevel = dsClient.Tables(0).Rows(0).Item(0)
        End If
        nudMax.Maximum = iLevel
        '起始层次
        nudMin.Maximum = iLevel
    End Sub

#Region "原基本资料查询条件"
    Private Sub idxJClassID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJClassID.Leave
        ' A set flag means the focus change came from code. The flag is consumed and the lookup is
        ' skipped once, so the same value is not validated twice.
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If

        If PChkIdxText(idxJClassID.Text) Then
            ' The goods lookup in idxJGoodsID_Leave appends the class condition. The goods ID and
            ' text are reset here, before the class is resolved again, so they are not kept under
            ' a different class.
            iJID(JFieldCode.cJGoodsID) = 0
            idxJGoodsID.Text = ""

            ' Single quotes are doubled so the typed code stays a string literal in the SQL. The
            ' JFunctionID restriction limits matches to class rows of the sort function.
            sVSelectCondition = " Where JClassCode = '" & Trim(idxJClassID.Text).Replace("'", "''") & "' and JFunctionID = " & FunctionConst.SortFnID
            oIDName = PCodetoIDName(sVSelectCondition, "TBasicsort", "JClassName", "JID")

            PGetOrClearCondition(idxJClassID, JFieldCode.cJClassID, FunctionConst.SortFnID)

            ' Keeps a copy of the class fragment as it stands after resolution. btnJClassID_Click
            ' refreshes the same copy.
            sMaxClassCon = sSelectCondition(JFieldCode.cJClassID)
        ElseIf Trim(idxJClassID.Text) = "" And Trim(idxJClassID.Text) <> sIdxTxChange Then
            iJID(JFieldCode.cJClassID) = 0
            iJID(JFieldCode.cJGoodsID) = 0
            idxJGoodsID.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Opens the class browser with child classes allowed and applies the chosen row to the class
    ''' slot. The goods selection is reset only when the class ID differs from iJIDChange, the value
    ''' captured in btnJClassID_GotFocus.
    ''' </summary>
    Private Sub btnJClassID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJClassID.Click
        oBasicDataListForm = New BasicDataListForm
        oBasicDataListForm.iAllowChinldClass = 1
        oRecRow = PUseBrowseForm(oBasicDataListForm, FunctionConst.SortFnID, 0)
        PIsChoose(idxJClassID, JFieldCode.cJClassID, FunctionConst.SortFnID)
        sMaxClassCon = sSelectCondition(JFieldCode.cJClassID)
        If iJID(JFieldCode.cJClassID) <> iJIDChange Then
            iJID(JFieldCode.cJGoodsID) = 0
            idxJGoodsID.Text = ""
        End If
    End Sub

    Private Sub btnJGoodsID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJGoodsID.Click
        PGoodsChooseForm()

        ' oRecRow is Nothing when the goods picker returned no row, and in that case the current
        ' goods slot is kept.
        If Not oRecRow Is Nothing Then
            PIsChoose(idxJGoodsID, "JGoodsName", JFieldCode.cJGoodsID)
        End If
    End Sub

    Private Sub btnJClassID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJClassID.GotFocus
        iJIDChange = iJID(JFieldCode.cJClassID)
    End Sub

    Private Sub idxJClassID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJClassID.GotFocus
        sIdxTxChange = Trim(idxJClassID.Text)
    End Sub

    ''' <summary>
    ''' Resolves the typed text as either a goods code or a barcode among goods with JNoUse = 0. The
    ''' lookup is narrowed by the class fragment when a class is chosen, and always by the
    ''' supplier-goods condition for the current department type and department.
    ''' </summary>
    Private Sub idxJGoodsID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJGoodsID.Leave
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If
        If PChkIdxText(idxJGoodsID.Text) Then
            If iJID(JFieldCode.cJClassID) <> 0 Then
                '按商品大类与按商品（code）
                sVSelectCondition = " Where JNoUse = 0 and (JGoodsCode = '" & Trim(idxJGoodsID.Text).Replace("'", "''") & "' or JBarCode = '" & Trim(idxJGoodsID.Text).Replace("'", "''") & "')" & sSelectCondition(JFieldCode.cJClassID) & PGetInSupGoodsCon(iDeptType, iJID(JFieldCode.cJDeptID))
            Else
                sVSelectCondition = " Where JNoUse = 0 and (JGoodsCode = '" & Trim(idxJGoodsID.Text).Replace("'", "''") & "' or JBarCode = '" & Trim(idxJGoodsID.Text).Replace("'", "''") & "')" & PGetInSupGoodsCon(iDeptType, iJID(JFieldCode.cJDeptID))
            End If
            ' With department goods switched on, only shared goods (JShareUse = 0) or goods listed
            ' in TDeptGoods for the selected department can match.
            If ClientPara.iDeptGoods = ClientPara.iOnValue Then
                sVSelectCondition += "  and (JShareUse=0 or JID in( select JGoodsID from TDeptGoods where  JDeptID =" & iJID(JFieldCode.cJDeptID) & ")) "
            End If

            '添加的商品授权
            Dim strGoods As String = ""
            ' When goods are limited per user, the match must also appear in TUserGoods for the
            ' logged-in user. Otherwise strGoods stays empty and adds nothing.
            If ClientPara.bLimitGoods Then
                strGoods = "  and JID in(select JGoodsID from TUserGoods where JUserID=" & ClientPara.iUserID.ToString & ")"
            End If
            sVSelectCondition += strGoods

            oIDName = PCodetoIDName(sVSelectCondition, "TGoods", "JGoodsName", "JID")

            PGetOrClearCondition(idxJGoodsID, JFieldCode.cJGoodsID)
        ElseIf Trim(idxJGoodsID.Text) = "" Then
            iJID(JFieldCode.cJGoodsID) = 0
        End If
    End Sub

    Private Sub idxJGoodsID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJGoodsID.GotFocus
        sIdxTxChange = Trim(idxJGoodsID.Text)
    End Sub
#End Region

#Region "取顶端表格明细(主要包括：日期、单据号、机构、人员、供应商、库存、商品、品牌、附加码）"
    ''' <summary>
    ''' Copies the current control values into the header fields the report displays and uses. The
    ''' date source depends on iReportJID: the listed reports take the date-time pickers' text,
    ''' 61230 takes plain dates plus ladder-day bounds, and all other reports take plain dates
    ''' formatted yyyy-MM-dd.
    ''' </summary>
    Private Sub PGetTopDetail()
        Select Case iReportJID
            Case 61901, 61910, 61911, 61914, 61917, 61904, 61782
                sJBillDate1 = dtpJBillDateTime1.Text
                sJBillDate2 = dtpJBillDateTime2.Text
            Case 61230 '针对进销天数比分析表中的“无单价商品销售”
                sJBillDate1 = Format(dtpJBillDate1.Value.Date, "yyyy-MM-dd")
                sJBillDate2 = Format(dtpJBillDate2.Value.Date, "yyyy-MM-dd")
                ' Val returns 0 for empty or non-numeric text, so a blank ladder box gives a bound
                ' of 0.
                iLadderDays(0) = Val(txtLadder1_1.Text)
                iLadderDays(1) = Val(txtLadder1_2.Text)
                iLadderDays(2) = Val(txtLadder2_1.Text)
                iLadderDays(3) = Val(txtLadder2_2.Text)
                iLadderDays(4) = Val(txtLadder3_1.Text)
                iLadderDays(5) = Val(txtLadder3_2.Text)
                iLadderDays(6) = Val(txtLadder4_1.Text)
                iLadderDays(7) = Val(txtLadder4_2.Text)
                ' Entries 8 and 9 are set to one past the fourth ladder's upper bound; for
                ' example, 90 gives 91 and 91. When that bound is below 1, both entries keep
                ' whatever values they already had.
                If Not Val(txtLadder4_2.Text) < 1 Then
                    iLadderDays(8) = Val(txtLadder4_2.Text) + 1
                    iLadderDays(9) = Val(txtLadder4_2.Text) + 1
                End If
            Case Else
                sJBillDate1 = Format(dtpJBillDate1.Value.Date, "yyyy-MM-dd")
                sJBillDate2 = Format(dtpJBillDate2.Value.Date, "yyyy-MM-dd")
        End Select

        sJYear1 = txtJYear1.Text
        sJMonth1 = txtJMonth1.Text
        sJYear2 = txtJYear2.Text
        sJMonth2 = txtJMonth2.Text
        sJBillCode = txtJBillCode.Text
        sJDeptID = idxJDeptID.Text
        sJSaleTypeName = cmbJSaleType.SelectedItem
        ' For report 170201 with iReportType 1, the year and month come from the date pickers
        ' instead of the text boxes, and the day fields are filled as well.
        If iReportJID = 170201 Then
            If iReportType = 1 Then
                sJYear1 = dtpJBillDate1.Value.Year
                sJMonth1 = dtpJBillDate1.Value.Month
                sDay1 = dtpJBillDate1.Value.Day
                sJYear2 = dtpJBillDate2.Value.Year
                sJMonth2 = dtpJBillDate2.Value.Month
                sDay2 = dtpJBillDate2.Value.Day
            End If
        End If
        sJSaveCardID = Trim(txtJSaveCardID.Text)
        ' An empty department box is shown as 全部 ("all") in the header.
        If Len(sJDeptID) = 0 Then
            sJDeptID = "全部"
        End If
        sJStockID = idxJStockID.Text
        sJHandleID = idxJHandleID.Text
        sJSupClientID = idxJSupClientID.Text
        sJClassID = idxJClassID.Text
        sJGoodsName = idxJGoodsID.Text
        sJBankID = idxJBankID.Text
        sJSecondDeptID = idxJSecondDeptID.Text
        ' Builds a "top N" fragment from the raw text; for example, "10" gives " top 10 ".
        ' txtJCompetitionNumber_Leave runs PAskForInt on this box.
        sCompetitionNumber = " top " + txtJCompetitionNumber.Text + " "
        ' iYear is overwritten only when the year combo has text; otherwise it keeps its earlier
        ' value.
        If cmbYear.Text <> "" Then
            iYear = cmbYear.Text
        End If
        sJAccID = idxJAccID.Text
        sMemberCardCode = Trim(txtJCustomID.Text)
        sJMoveInStockID = idxJMoveInStockID.Text
        sJInputrID = idxJInputrID.Text
        sBatchCode = txtJBatchCode.Text
        sDeptScopeCon = sSelectCondition(JFieldCode.cJDeptScope)
        iJDeptID = iJID(JFieldCode.cJDeptID)
        iJStockID = iJID(JFieldCode.cJStockID)
        iJBankID = iJID(JFieldCode.cJBankID)
        iJAccID = iJID(JFieldCode.cJAccID)
        iJClassID = iJID(JFieldCode.cJClassID)
        iJBrandID = iJID(JFieldCode.cJBrandID)
        iJHandleID = iJID(JFieldCode.cJHandleID)
        ' A negative goods ID is passed on as 0, the same as no goods chosen.
        If iJID(JFieldCode.cJGoodsID) < 0 Then
            iJGoodsID = 0
        Else
            iJGoodsID = iJID(JFieldCode.cJGoodsID)
        End If
        iJSupClientID = iJID(JFieldCode.cJSupClientID)
        iJCardClassID = iJID(JFieldCode.cJClientClassID)
        iAccClassID = iJID(JFieldCode.cJAccClassID)
        iAccID = iJID(51)
        iAccLevelID = iJID(JFieldCode.cJAccLevelID)
        bIncludeNoMarkBill = chkIncludeNoMarkBill.Checked
        iSaleRatio = nudJSaleRatio.Value

        '获商品资料
        If iJID(JFieldCode.cJGoodsID) > 0 Then

            Dim Temptable As New DataSet
            Temptable = UISupportForm.objClientData.PSelectByFieldsWithCut("VGoods", " JGoodsCode,JModel,JUnit ", " where JID = " & iJID(JFieldCode.cJGoodsID), True)
            sJGoodsID = Temptable.Tables(0).Rows(0).Item("JGoodsCode")
            sJModel = Temptable.Tables(0).Rows(0).Item("JModel")
            sJUnit = Temptable.Tables(0).Rows(0).Item("JUnit")

        End If

    End Sub
#End Region

#Region "流水账查询条件"

#Region "日期"
    ''' <summary>
    ''' Text that is not a positive integer triggers a message and resets the year to the current
    ''' year. Focus then returns with bPressQuickKey raised around the Focus call, so Leave handlers
    ''' fired by that move skip validation.
    ''' </summary>
    Private Sub txtJYear1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJYear1.Leave
        If Not oDataAnalyse.PIsPlusInt(Trim(txtJYear1.Text)) Then
            objMsg.PMsgIDFromXml(MsgID.Year)
            txtJYear1.Text = iCurrentYear.ToString
            bPressQuickKey = True : txtJYear1.Focus() : bPressQuickKey = False
        End If
        ' Report 170201 keeps the end year equal to the start year.
        If iReportJID = 170201 Then
            txtJYear2.Text = txtJYear1.Text
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the start year: an invalid month shows a message, resets to the current
    ''' month and refocuses while bPressQuickKey is raised.
    ''' </summary>
    Private Sub txtJMonth1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJMonth1.Leave
        If Not oDataAnalyse.PIsMonth(Trim(txtJMonth1.Text)) Then
            objMsg.PMsgIDFromXml(MsgID.Month)
            txtJMonth1.Text = iCurrentMonth.ToString
            bPressQuickKey = True : txtJMonth1.Focus() : bPressQuickKey = False
        End If
    End Sub

    ''' <summary>
    ''' Validates the end year the same way as the start year, but without mirroring it anywhere.
    ''' </summary>
    Private Sub txtJYear2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJYear2.Leave
        If Not oDataAnalyse.PIsPlusInt(Trim(txtJYear2.Text)) Then
            objMsg.PMsgIDFromXml(MsgID.Year)
            txtJYear2.Text = iCurrentYear.ToString
            bPressQuickKey = True : txtJYear2.Focus() : bPressQuickKey = False
        End If
    End Sub

    ''' <summary>
    ''' Validates the end month the same way as the start month.
    ''' </summary>
    Private Sub txtJMonth2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJMonth2.Leave
        If Not oDataAnalyse.PIsMonth(Trim(txtJMonth2.Text)) Then
            objMsg.PMsgIDFromXml(MsgID.Month)
            txtJMonth2.Text = iCurrentMonth.ToString
            bPressQuickKey = True : txtJMonth2.Focus() : bPressQuickKey = False
        End If
    End Sub
#End Region

#Region "机构 仓库"
    ''' <summary>
    ''' Only reports 61805 and 61823 switch between department scope and stock. Checking the
    ''' department option disables the stock panel and clears the stock slot. Unchecking it disables
    ''' the scope panel, resets the scope combo to its first item and clears the scope slot.
    ''' </summary>
    Private Sub rdbJDeptID_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbJDeptID.CheckedChanged
        If iReportJID = 61805 Or iReportJID = 61823 Then
            If rdbJDeptID.Checked Then
                pnlJStockID.Enabled = False
                pnlDeptScope.Enabled = True
                idxJStockID.Text = ""
                sSelectCondition(JFieldCode.cJStockID) = ""
                iJID(JFieldCode.cJStockID) = 0
            Else
                pnlJStockID.Enabled = True
                pnlDeptScope.Enabled = False
                cmbDeptScope.SelectedIndex = 0
                sSelectCondition(JFieldCode.cJDeptScope) = ""
                iJID(JFieldCode.cJDeptScope) = 0
            End If
        End If
    End Sub
#End Region

#End Region

#Region "单据输入人员"

    ''' <summary>
    ''' Picks the user list by report. For 80010 with no department chosen, users are filtered by
    ''' iDeptType; with a department chosen, by that department's ID. The listed reports use the
    ''' inputter list, and all others use the default list. The chosen row then fills the inputter
    ''' slot.
    ''' </summary>
    Protected Overrides Sub btnJInputrID_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case iReportJID
            Case 80010
                If iJID(JFieldCode.cJDeptID) = 0 Then
                    PShowChooseForm(FunctionCode.UserWithoutDept, iDeptType)
                Else
                    PShowChooseForm(FunctionCode.UserWithDept, iJID(JFieldCode.cJDeptID))
                End If
            Case 61901, 61902, 61903, 61904, 61914, 61918, 61836, 61837
                PShowChooseForm(FunctionCode.UserInputer)
            Case Else
                PShowChooseForm(FunctionCode.UserWithoutTySpStock)

        End Select
        PIsChoose(idxJInputrID, "JUserName", JFieldCode.cJInputrID)
    End Sub

    Protected Overrides Sub idxJInputrID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        sIdxTxChange = Trim(idxJInputrID.Text)
    End Sub

    ''' <summary>
    ''' Resolves a typed user code among users with JNoUse = 0. The listed reports accept
    ''' JIdentityID 6 or 7, and all other reports exclude 7.
    ''' </summary>
    Protected Overrides Sub idxJInputrID_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If

        If PChkIdxText(idxJInputrID.Text) Then

            Select Case iReportJID
                Case 61901, 61902, 61903, 61904, 61914, 61836, 61837
                    sVSelectCondition = " where JUserCode = '" & Trim(idxJInputrID.Text).Replace("'", "''") & "'" & " and JIdentityID in (6,7) and JNoUse=0"
                    oIDName = PCodetoIDName(sVSelectCondition, JCodeTable.UserAndGroup, "JUserName", "JID")
                Case Else
                    sVSelectCondition = " where JUserCode = '" & Trim(idxJInputrID.Text).Replace("'", "''") & "'" & " and JIdentityID <> 7 and JNoUse=0"
                    oIDName = PCodetoIDName(sVSelectCondition, JCodeTable.UserAndGroup, "JUserName", "JID")
            End Select

            PGetOrClearCondition(idxJInputrID, JFieldCode.cJInputrID)
        ElseIf Trim(idxJInputrID.Text) = "" Then
            ' Emptying the box clears only the inputter ID.
            iJID(JFieldCode.cJInputrID) = 0
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The chooser argument is 0 for 61701 and 61703, 1 for 61702 and 61704, and -1 for 61780. The
    ''' result goes to slot 95 for 61780 and to slot 21 for every other report.
    ''' </summary>
    Private Sub btnJInExID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJInExID.Click
        Select Case iReportJID
            Case 61703, 61701
                PShowChooseForm(FunctionCode.tInOutlay, 0)
            Case 61704, 61702
                PShowChooseForm(FunctionCode.tInOutlay, 1)
            Case 61780
                PShowChooseForm(FunctionCode.tInOutlay, -1)
        End Select

        If iReportJID = 61780 Then
            PIsChoose(idxJInExID, "JClassName", 95)
        Else
            PIsChoose(idxJInExID, "JClassName", 21)
        End If
    End Sub

#Region "财务—收支类型"

    Private Sub idxJInExID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJInExID.Leave
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If

        ' Accepts only leaf classes, meaning JIDs that are no row's JParentID, with JIsIncome 0
        ' for 61701 and 61703 and 1 for 61702 and 61704.
        If PChkIdxText(idxJInExID.Text) Then
            Select Case iReportJID
                Case 61701, 61703 '收支单，新增时
                    sVSelectCondition = " where JClassCode = '" & Trim(idxJInExID.Text).Replace("'", "''") & "' and JIsIncome = 0 and JID not in (Select JParentID From TIncomeExpenses)"
                Case 61702, 61704 '收支单，新增时
                    sVSelectCondition = " where JClassCode = '" & Trim(idxJInExID.Text).Replace("'", "''") & "' and JIsIncome = 1 and JID not in (Select JParentID From TIncomeExpenses)"
            End Select

            oIDName = PCodetoIDName(sVSelectCondition, "TIncomeExpenses", "JClassName", "JID")

            PGetOrClearCondition(idxJInExID, JFieldCode.cJInExID)
        ElseIf Trim(idxJInExID.Text) = "" And Trim(idxJInExID.Text) <> sIdxTxChange Then
            iJID(JFieldCode.cJInExID) = 0
            sSelectCondition(JFieldCode.cJInExID) = ""
        End If
    End Sub

    Private Sub idxJInExID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJInExID.GotFocus
        sIdxTxChange = Trim(idxJInExID.Text)
    End Sub

#End Region

#Region "财务—银行转帐单批量操作"

    Private Sub cmbJBankState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJBankState.SelectedIndexChanged
        ' Indexes 1 and 2 store a fixed JBankState filter. Index 0 resets only the ID.
        Select Case cmbJBankState.SelectedIndex
            Case 0
                iJID(JFieldCode.cJBankState) = 0
            Case 1
                iJID(JFieldCode.cJBankState) = 1
                sSelectCondition(JFieldCode.cJBankState) = " and JBankState = '在途' "
            Case 2
                iJID(JFieldCode.cJBankState) = 2
                sSelectCondition(JFieldCode.cJBankState) = " and JBankState = '已收' "
        End Select
    End Sub

    Private Sub cmbStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStatus.SelectedIndexChanged
        ' Maps the option text to iIsZeroStatus: -1 for 全部 ("all"), 1 for the zero, reasonable or
        ' cleared options, and 0 for their opposites. Any other text leaves the value unchanged.
        Select Case cmbStatus.Text
            Case "全部"
                iIsZeroStatus = -1
            Case "余额为零"
                iIsZeroStatus = 1
            Case "余额非零"
                iIsZeroStatus = 0
            Case "库存为零"
                iIsZeroStatus = 1
            Case "库存非零"
                iIsZeroStatus = 0
            Case "合理"
                iIsZeroStatus = 1
            Case "不合理"
                iIsZeroStatus = 0
            Case "已清款"
                iIsZeroStatus = 1
            Case "未清款"
                iIsZeroStatus = 0
        End Select
    End Sub

#End Region

#Region "查询的比较方式 0仅计算比某个库存数小的商品 1比某个库存数大的"
    Private Sub cmbJCompetition_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJCompetition.SelectedIndexChanged
        ' Ranking basis: 0 quantity, 1 amount, 2 gross profit, 3 gross margin. Unlisted text keeps
        ' the previous value.
        Select Case cmbJCompetition.Text
            Case "按数量"
                iCompetition = 0
            Case "按金额"
                iCompetition = 1
            Case "按毛利"
                iCompetition = 2
            Case "按毛利率"
                iCompetition = 3
        End Select
    End Sub
#End Region

    Private Sub txtJCompetitionNumber_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJCompetitionNumber.Leave
        oTextLimit.PAskForInt(txtJCompetitionNumber)
    End Sub

    Private Sub btnJCardClassID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJCardClassID.Click
        PShowChooseForm(JCodeFnID.CardClass)
        PIsChoose(idxJCardClassID, "JClassName", JFieldCode.cJClientClassID)
    End Sub

    Private Sub idxJCardClassID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJCardClassID.GotFocus
        sIdxTxChange = idxJCardClassID.Text
    End Sub

    ''' <summary>
    ''' A new card class resets the customer slot and the member code box before the class code is
    ''' resolved, and again when the box is emptied.
    ''' </summary>
    Private Sub idxJCardClassID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJCardClassID.Leave
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If
        If PChkIdxText(idxJCardClassID.Text) Then
            iJID(JFieldCode.cJCustomerID) = 0
            txtJCustomID.Text = ""

            sVSelectCondition = " Where JClassCode = '" & Trim(idxJCardClassID.Text).Replace("'", "''") & "'"
            oIDName = PCodetoIDName(sVSelectCondition, JCodeTable.CardClass, "JClassName", "JID")

            PGetOrClearCondition(idxJCardClassID, JFieldCode.cJClientClassID)
        ElseIf Trim(idxJCardClassID.Text) = "" And Trim(idxJCardClassID.Text) <> sIdxTxChange Then
            iJID(JFieldCode.cJClientClassID) = 0
            iJID(JFieldCode.cJCustomerID) = 0
            txtJCustomID.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' A non-empty code sets the customer slot to its own field code as a nonzero marker. The
    ''' fragment depends on the report: a prefix match on JCustomCode, an exact JCardCode, or a
    ''' prefix match on JEmpCode. For example, "A12" gives " and JCustomCode like 'A12%'".
    ''' </summary>
    Private Sub txtJCustomID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJCustomID.Leave
        If Trim(txtJCustomID.Text) <> "" Then
            iJID(JFieldCode.cJCustomerID) = JFieldCode.cJCustomerID
            Select Case iReportJID
                Case 61901, 61317, 61322
                    sSelectCondition(JFieldCode.cJCustomerID) = " and JCustomCode like '" & Trim(txtJCustomID.Text).Replace("'", "''") & "%'"
                Case 61922, 61923, 61925, 61926, 61927
                    sSelectCondition(JFieldCode.cJCustomerID) = "and JCardCode = '" & txtJCustomID.Text.Replace("'", "''") & "' "
                Case Else
                    sSelectCondition(JFieldCode.cJCustomerID) = " and JEmpCode like '" & Trim(txtJCustomID.Text).Replace("'", "''") & "%'"
            End Select
        Else
            ' Only the ID is reset here; the earlier fragment stays in sSelectCondition.
            iJID(JFieldCode.cJCustomerID) = 0
        End If
    End Sub
    Protected Overrides Sub txtJSaveCardID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJSaveCardID.Leave
        ' An empty box resets both the slot and the fragment to the ClientPara empty values.
        If Trim(txtJSaveCardID.Text) = ClientPara.sEmpty Then
            iJID(JFieldCode.cJSaveCardID) = ClientPara.iEmpty
            sSelectCondition(JFieldCode.cJSaveCardID) = ClientPara.sEmpty
        Else
            iJID(JFieldCode.cJSaveCardID) = JFieldCode.cJSaveCardID
            '收银作废单条件
            Select Case iReportJID
                Case FunctionCode.TPosStatisticsLedger, FunctionCode.TPosDiscountStatisticsLedger
                    ' For the two POS ledger reports, bills are matched through collection rows
                    ' whose settlement is the TPosSettlement row with JMarkID = 1 and whose card
                    ' has the typed code. Current and history collection tables are combined with
                    ' union all.
                    Dim strSql As String = " Where JSettlementID =(select JID from TPosSettlement where JMarkID =1) and JSaveCardID =(select JID from TSaveCard where JSaveCardCode ='" & Trim(txtJSaveCardID.Text).Replace("'", "''") & "') "
                    sSelectCondition(JFieldCode.cJSaveCardID) = " and JID in (select JBillID from tposcollectgrid " & strSql & " union all select JBillID from tposcollectgridhist " & strSql & " ) "
                Case Else
                    sSelectCondition(JFieldCode.cJSaveCardID) = " and JSaveCardCode = '" & Trim(txtJSaveCardID.Text).Replace("'", "''") & "'"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Presets the user's own department only when oReportConditDataSet exists but has no tables,
    ''' and TUserDeptReport has a row for the current user and department. A Nothing result exits
    ''' without any change.
    ''' </summary>
    Private Sub PDispDefaultDept()
        If Not oReportConditDataSet Is Nothing Then
            If oReportConditDataSet.Tables.Count = 0 Then
                Dim dsDeptReport As DataSet = UISupportForm.objClientData.PSelectByFields("TUserDeptReport ", " top 1 JID ", "where JUserID=" & ClientPara.iUserID.ToString & " and JDeptID=" & ClientPara.iDeptID.ToString, True)
                If dsDeptReport Is Nothing Then Exit Sub
                If dsDeptReport.Tables(0).Rows.Count <> 0 Then
                    iJID(JFieldCode.cJDeptID) = ClientPara.iDeptID
                    idxJDeptID.Text = ClientPara.sDeptName
                    sSelectCondition(JFieldCode.cJDeptID) = " and JDeptID = " & iJID(JFieldCode.cJDeptID)
                    '默认部门
                    Try
                        idxJFixAssetID.uAppendCondition = "JDeptID = " & ClientPara.iDeptID
                    Catch ex As Exception

                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the department type of iTargetDeptID in the combo. Any value from iDeptRegion through
    ''' iCenterDeptType shows 自营机构, and a type outside the three cases leaves the text unchanged.
    ''' </summary>
    Private Sub PDispDefaultDeptType(ByVal iTargetDeptID As Integer)
        iDeptType = PGetDeptType(iTargetDeptID)
        Select Case iDeptType
            Case DeptTypeCode.iDeptRegion To DeptTypeCode.iCenterDeptType
                cmbJDeptType.Text = "自营机构"
            Case DeptTypeCode.iSellDeptType
                cmbJDeptType.Text = "加盟分销商"
            Case DeptTypeCode.iBuyDeptType
                cmbJDeptType.Text = "加盟供应商"
        End Select
    End Sub

    Private Sub txtPriceExtent1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPriceExtent1.Leave
        oTextLimit.PAskForDecimal(txtPriceExtent1)
    End Sub

    Private Sub txtPriceExtent2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPriceExtent2.Leave
        oTextLimit.PAskForDecimal(txtPriceExtent2)
    End Sub

    ''' <summary>
    ''' 全部 ("all") clears the slot. The other two options mark the slot and filter on JCarryOutID 0
    ''' or 1; unlisted text changes nothing.
    ''' </summary>
    Private Sub cmbJCarryOutStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJCarryOutStatus.SelectedIndexChanged
        Select Case cmbJCarryOutStatus.Text
            Case "全部"
                iJID(JFieldCode.cJCarryOutID) = ClientPara.iEmpty
                sSelectCondition(JFieldCode.cJCarryOutID) = ClientPara.sEmpty
            Case "未完成"
                iJID(JFieldCode.cJCarryOutID) = JFieldCode.cJCarryOutID
                sSelectCondition(JFieldCode.cJCarryOutID) = " and JCarryOutID = 0"
            Case "已完成"
                iJID(JFieldCode.cJCarryOutID) = JFieldCode.cJCarryOutID
                sSelectCondition(JFieldCode.cJCarryOutID) = " and JCarryOutID = 1"
        End Select
    End Sub

    Private Sub txtJStockQty_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJStockQty.Leave
        ' A valid nonzero entry such as 5 gives " and JStockQty < 5". A valid 0 clears the slot
        ' and condition. Invalid text clears both.
        If oTextLimit.PAskForDecimal(txtJStockQty, 1) Then
            If CDec(txtJStockQty.Text) <> 0 Then
                iJID(JFieldCode.cOnHandQuantity) = JFieldCode.cOnHandQuantity
                sSelectCondition(JFieldCode.cOnHandQuantity) = " and JStockQty < " & CDec(txtJStockQty.Text)
            Else
                iJID(JFieldCode.cOnHandQuantity) = 0
                sSelectCondition(JFieldCode.cOnHandQuantity) = ""
            End If
        Else
            iJID(JFieldCode.cOnHandQuantity) = 0
            sSelectCondition(JFieldCode.cOnHandQuantity) = ""
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the year-month panel is hidden, or when the entered periods pass the
    ''' checks. Empty year or month text in a visible panel gives a message and False.
    ''' </summary>
    Private Function PComQueryYM() As Boolean
        PComQueryYM = False '初始化返回结果
        If pnlJYearMonth1.Visible = False Then
            PComQueryYM = True '如果不显示年月控件，则不用验证年月过期问题，直接返回true
        ElseIf pnlJYearMonth1.Visible And (txtJYear1.Text = "" Or txtJMonth1.Text = "") Then
            objMsg.PMsgIDFromXml(MsgID.Year_Month_Neccessary)
            txtJYear1.Focus()
        ElseIf pnlJYearMonth2.Visible And (txtJYear2.Text = "" Or txtJMonth2.Text = "") Then
            objMsg.PMsgIDFromXml(MsgID.Year_Month_Neccessary)
            txtJYear1.Focus()
        Else
            ' Each period is encoded as year*100+month, so the numbers order like the periods; for
            ' example, year 5 month 11 gives 511, which is below year 6 month 1 at 601. The listed
            ' reports use a single period and skip the range check. All other reports require the
            ' start to be no later than the end.
            Select Case iReportJID
                Case 62000, 61990, 61906, 61223, 61224, 61226, 62001, 61530
                    iFirstYM = CInt(txtJYear1.Text) * 100 + CInt(txtJMonth1.Text)
                    PComQueryYM = True
                Case Else
                    iFirstYM = CInt(txtJYear1.Text) * 100 + CInt(txtJMonth1.Text)
                    iLastYM = CInt(txtJYear2.Text) * 100 + CInt(txtJMonth2.Text)
                    If iFirstYM <= iLastYM Then
                        PComQueryYM = True
                    Else
                        objMsg.PMsgIDFromXml(MsgID.StartPeriodEndPeriodWrong)
                        txtJYear1.Focus()
                    End If
            End Select
        End If
    End Function

End Class
