Imports ClientDataManage

Partial Public Class TSReportQueryConditionForm
    Inherits TSBillQueryConditionForm

#Region "查询前检查"
    '账龄段：每段起始天数不大于截止天数，且大于上一段的截止天数
    Private Function PChkLadderDay() As Boolean
        ' Only report 61230 uses the ageing-band boxes, so every other report passes this check
        ' unchanged.
        If iReportJID <> 61230 Then Return True
        ' The boxes are listed in order: band 1 start, band 1 end, band 2 start, and so on. Each
        ' box is compared only with the one just before it.
        Dim txtLadder() As TextBox = {txtLadder1_1, txtLadder1_2, txtLadder2_1, txtLadder2_2, txtLadder3_1, txtLadder3_2, txtLadder4_1, txtLadder4_2}
        For i As Integer = 1 To txtLadder.Length - 1
            ' A box lower than the one before it fails. At an even index (a band's start), being
            ' equal to the previous band's end also fails. A band's start may still equal its own
            ' end. Example: 1,30,30,60 fails at index 2, while 1,30,31,31 passes. Val reads a
            ' blank box as 0, so a blank box after a nonzero one fails.
            If Val(txtLadder(i).Text) < Val(txtLadder(i - 1).Text) Or (i Mod 2 = 0 And Val(txtLadder(i).Text) = Val(txtLadder(i - 1).Text)) Then
                objMsg.PMsgIDFromXml(MsgID.LadderDayWrong)
                txtLadder(i).Focus()
                Return False
            End If
        Next
        Return True
    End Function

    '科目级次：起始级次不能大于截止级次
    Private Function PChkAccLevel() As Boolean
        ' The check runs only while the level panel is shown. It fails when the start level is
        ' greater than the end level, and the cursor goes back to the start box.
        If pnlAccLevel.Visible AndAlso nudMin.Value > nudMax.Value Then
            objMsg.PMsgIDFromXml(MsgID.AccLevelWrong)
            nudMin.Focus()
            Return False
        End If
        Return True
    End Function
#End Region

#Region "范围条件"
    '机构范围：所选机构及其直属下级或所有下级，放在机构范围位，代替机构条件
    Private Sub PGetDeptScopeCon()
        ' Clearing first means that no department, or index 0 ("all"), leaves no scope condition
        ' behind from an earlier query.
        sSelectCondition(JFieldCode.cJDeptScope) = ""
        iJID(JFieldCode.cJDeptScope) = 0
        If iJID(JFieldCode.cJDeptID) = 0 Or cmbDeptScope.SelectedIndex < 1 Then Exit Sub
        ' The tree comes from the user's accessible-department view, with columns aliased to
        ' JID/JParentID, which is the shape PTreeID reads.
        Dim dsDept As DataSet = objClientData.PSelectByFields("VUserDpetStockReportByAll", " JDeptID as JID,JParentID ", " Where JUserID =" & ClientPara.iUserID, True)
        If dsDept Is Nothing Then Exit Sub
        ' The combo index is passed straight through as PTreeID's level mode.
        sSelectCondition(JFieldCode.cJDeptScope) = " and JDeptID in (" & oTreeRelation.PTreeID(dsDept.Tables(0), iJID(JFieldCode.cJDeptID), cmbDeptScope.SelectedIndex) & ")"
        ' A nonzero flag marks the slot as active; here the flag holds the slot's own code.
        iJID(JFieldCode.cJDeptScope) = JFieldCode.cJDeptScope
    End Sub

    '客户范围：所选往来单位及其直属下级或所有下级
    Private Sub PGetClientScopeCon()
        ' This overwrites the client-ID slot itself, not a separate scope slot, and clears
        ' nothing. At index 0 the slot keeps the plain client condition.
        If iJID(JFieldCode.cJSupClientID) = 0 Or cmbClientScope.SelectedIndex < 1 Then Exit Sub
        Dim dsClient As DataSet = objClientData.PSelectByFields("TSupClient", " JID,JParentID ", "", True)
        If dsClient Is Nothing Then Exit Sub
        sSelectCondition(JFieldCode.cJSupClientID) = " and JSupClientID in (" & oTreeRelation.PTreeID(dsClient.Tables(0), iJID(JFieldCode.cJSupClientID), cmbClientScope.SelectedIndex) & ")"
    End Sub

    '所选机构及其所有下级
    Private Sub PGetChildDeptID()
        If iJID(JFieldCode.cJDeptID) = 0 Then Exit Sub
        Dim dsDept As DataSet = objClientData.PSelectByFields("TDepartment", " JID,JParentID ", "", True)
        If dsDept Is Nothing Then Exit Sub
        ' The department slot is replaced by the chosen department plus all its descendants from
        ' the full TDepartment tree.
        sSelectCondition(JFieldCode.cJDeptID) = " and JDeptID in (" & oTreeRelation.PChildID(dsDept.Tables(0), iJID(JFieldCode.cJDeptID)) & ")"
    End Sub

    '记账机构与科目条件，iLevelID 同科目级次（0当前级 1直属下级 2所有下级 3末级）
    Private Function PGetAccCon(ByVal iDeptID As Integer, ByVal iAccID As Integer, ByVal iLevelID As Integer) As String
        ' Returns an empty string when both IDs are 0. Each part starts with " and ", so the
        ' caller appends the result to an existing where clause.
        Dim sCon As String = ""
        If iDeptID <> 0 Then sCon = " and JDeptID = " & iDeptID
        If iAccID <> 0 Then sCon &= " and JAccID in (" & oTreeRelation.PTreeID(PGetAccTable(), iAccID, iLevelID) & ")"
        Return sCon
    End Function

    Private Function PGetAccTable() As DataTable
        ' The account tree is loaded on first use and cached in oAccDS. Later calls from the
        ' level, range and multi-column code reuse the same table.
        If oAccDS Is Nothing Then oAccDS = objClientData.PSelectByFields("TAccount", "JID,JParentID", "", True)
        Return oAccDS.Tables(0)
    End Function

    '科目级次（cmbAccLevelID）：所选科目的当前级、直属下级、所有下级或末级
    Private Sub PGetAccLevelCon()
        ' Stored as index+1, so the flag is nonzero even at index 0.
        iJID(JFieldCode.cJAccLevelID) = cmbAccLevelID.SelectedIndex + 1
        sSelectCondition(JFieldCode.cJAccLevelID) = ""
        ' Nothing is filtered at index 0 (current level). It is also skipped when no account is
        ' chosen (slot 51 is 0) and the mode is direct or all children. Mode 3 (leaf) still runs
        ' without an account, passing 0 as the root.
        If cmbAccLevelID.SelectedIndex < 1 Or (iJID(51) = 0 And cmbAccLevelID.SelectedIndex < 3) Then Exit Sub
        ' Slot 51's own condition is dropped, so the account filter is carried only by the level
        ' slot.
        sSelectCondition(51) = ""
        sSelectCondition(JFieldCode.cJAccLevelID) = " and JAccID in (" & oTreeRelation.PTreeID(PGetAccTable(), iJID(51), cmbAccLevelID.SelectedIndex) & ")"
    End Sub

    '科目级次（nudMin～nudMax）
    Private Sub PGetAccLevelConbyNud()
        iMinLevel = nudMin.Value
        iMaxLevel = nudMax.Value
        sSelectCondition(51) = ""
        iJID(JFieldCode.cJAccLevelID) = JFieldCode.cJAccLevelID
        ' Uses the account in slot 51 and the min/max levels. The min ≤ max order is enforced by
        ' PChkAccLevel only while the panel is shown.
        sSelectCondition(JFieldCode.cJAccLevelID) = " and JAccID in (" & oTreeRelation.PGetAccIDbyLevel(PGetAccTable(), iJID(51), iMinLevel, iMaxLevel) & ")"
    End Sub
#End Region

    '默认日期：当前会计期间的第一天到今天
    Private Sub PSetDefaultBillDate()
        ' Starts at day 1 of the current accounting year and month taken from ClientPara.
        dtpJBillDate1.Value = DateSerial(ClientPara.iCurYear, ClientPara.iCurMonth, 1)
        dtpJBillDate2.Value = Now.Date
    End Sub

    '设置文本框条件：空则清除该位
    Private Sub PSetTextCondition(ByVal iNo As Integer, ByVal sText As String, ByVal sCon As String)
        ' Blank or all-space text clears both the flag and the condition. Otherwise the flag holds
        ' the slot number. Callers build sCon even when it ends up unused.
        iJID(iNo) = IIf(Trim(sText) = "", 0, iNo)
        sSelectCondition(iNo) = IIf(Trim(sText) = "", "", sCon)
    End Sub

    Private Sub txtGoodsFreeze_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGoodsFreeze.Leave
        ' Single quotes are doubled for the SQL literal. The text is wrapped in %…% for a
        ' contains-match, so a % or _ typed by the user still acts as a wildcard.
        PSetTextCondition(52, txtGoodsFreeze.Text, " and JGoodsID in (select JID from TGoods where JGoodsName like '%" & Trim(txtGoodsFreeze.Text).Replace("'", "''") & "%')")
    End Sub

    Private Sub txtJGoodsAttribute_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJGoodsAttribute.Leave
        PSetTextCondition(98, txtJGoodsAttribute.Text, " and JGoodsAttribute like '%" & Trim(txtJGoodsAttribute.Text).Replace("'", "''") & "%'")
        ' Unlike other slots, slot 98's active flag is forced to 1 rather than 98.
        If iJID(98) <> 0 Then iJID(98) = 1
    End Sub

    Private Sub txtJTeamCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJTeamCode.Leave
        PSetTextCondition(57, txtJTeamCode.Text, " and JTeamCode = '" & Trim(txtJTeamCode.Text).Replace("'", "''") & "'")
    End Sub

    Private Sub txtJBarCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJBarCode.Leave
        PSetTextCondition(58, txtJBarCode.Text, " and JBarCode = '" & Trim(txtJBarCode.Text).Replace("'", "''") & "'")
    End Sub

    '会员积分：按 cmbJEndQty 的比较符（>=、<=、=），“全部”不限
    Private Sub txtJEndQty_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJEndQty.Leave, cmbJEndQty.SelectedIndexChanged
        If Trim(txtJEndQty.Text) <> "" Then oTextLimit.PAskForDecimal(txtJEndQty)
        ' The slot is cleared when no operator is chosen, "全部" is chosen, or the text is not
        ' numeric. Both events are handled here, so changing the operator rebuilds the condition.
        ' The invariant culture keeps a dot decimal: ">=" with 12.5 gives " and JEndQty >= 12.5".
        Dim bAll As Boolean = cmbJEndQty.SelectedIndex < 0 Or cmbJEndQty.Text = "全部" Or Not IsNumeric(txtJEndQty.Text)
        PSetTextCondition(59, IIf(bAll, "", txtJEndQty.Text), " and JEndQty " & cmbJEndQty.Text & " " & Val(txtJEndQty.Text).ToString(System.Globalization.CultureInfo.InvariantCulture))
    End Sub

    '账龄段天数
    Private Sub txtLadder_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLadder1_1.Leave, txtLadder1_2.Leave, txtLadder2_1.Leave, txtLadder2_2.Leave, txtLadder3_1.Leave, txtLadder3_2.Leave, txtLadder4_1.Leave, txtLadder4_2.Leave
        ' Integer input is enforced here, before PChkLadderDay compares the values numerically.
        oTextLimit.PAskForInt(sender)
    End Sub

    '保修期（月）：保修期已满的单据
    Private Sub nudServiceDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudServiceDate.Leave
        ' The slot becomes active whenever the control is left, even at 0 months. With 6 months,
        ' the query keeps bills dated on or before the same day six months back.
        iJID(74) = 74
        sSelectCondition(74) = " and JBillDate <= '" & Format(Now.Date.AddMonths(-CInt(nudServiceDate.Value)), "yyyy-MM-dd") & "'"
    End Sub

    '监控分析：0全部 1可能被非法修改
    Private Sub cmbJCRCID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJCRCID.SelectedIndexChanged
        ' Passing "1" or a blank makes PSetTextCondition work as an on/off switch on the combo
        ' index.
        PSetTextCondition(60, IIf(cmbJCRCID.SelectedIndex > 0, "1", ""), " and JCRCID <> 0")
    End Sub

    '收款标记：0全部 1已收款 2部分收款 3未收款
    Private Sub cmbPayStatID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPayStatID.SelectedIndexChanged
        ' The index is written directly as the JPayStatID value, so the list order must match the
        ' stored codes 1–3.
        PSetTextCondition(71, IIf(cmbPayStatID.SelectedIndex > 0, "1", ""), " and JPayStatID = " & cmbPayStatID.SelectedIndex)
    End Sub

    '销售方式：0全部 1销售 2退货
    Private Sub cmbSaleMethod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSaleMethod.SelectedIndexChanged
        ' Index 2 gives JQty < 0. At index 0 a condition string is built but then discarded,
        ' because the switch is off.
        PSetTextCondition(73, IIf(cmbSaleMethod.SelectedIndex > 0, "1", ""), IIf(cmbSaleMethod.SelectedIndex = 1, " and JQty > 0", " and JQty < 0"))
    End Sub

    Private Sub cmbPurchSaleAim_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPurchSaleAim.SelectedIndexChanged
        iPurchSaleAim = cmbPurchSaleAim.SelectedIndex
    End Sub

    '清款类型：0按班次 1按日
    Private Sub cmbJClearType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJClearType.SelectedIndexChanged
        iClearType = cmbJClearType.SelectedIndex
    End Sub

    'Delete 键恢复为“全部”
    Private Sub cmbJDepreciationMethod_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbJDepreciationMethod.KeyDown
        ' Both Delete and Backspace reset the combo to index 0.
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then cmbJDepreciationMethod.SelectedIndex = 0
    End Sub

    '不包括结转本年利润凭证
    Private Sub chkNotIncludeGain_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNotIncludeGain.CheckedChanged
        PSetTextCondition(75, IIf(chkNotIncludeGain.Checked, "1", ""), " and JCarryGainID = 0")
    End Sub

    '多栏账：所选定义的科目及其下级科目
    Private Sub cmbJMultiColName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJMultiColName.SelectedIndexChanged
        Dim oRow As DataRowView = TryCast(cmbJMultiColName.SelectedItem, DataRowView)
        ' The selection must be a bound DataRowView. Otherwise all the multi-column fields keep
        ' their previous values.
        If oRow Is Nothing Then Exit Sub
        sJMultiColName = CStr(oRow("JMultiColName"))
        iAccMutilColID = CInt(oRow("JAccID"))
        Dim drAcc() As DataRow = PGetAccTable().Select("JID = " & iAccMutilColID)
        ' Set to 2 when the account has a nonzero parent, and to 1 when it is top-level or not
        ' found in the tree.
        iAccMutilColIDID = IIf(drAcc.Length > 0 AndAlso CInt(drAcc(0)("JParentID")) <> 0, 2, 1)
        ' The list is rebuilt from the comma-separated IDs that PChildID returns for the account
        ' and its descendants.
        oArrayAccIDs.Clear()
        For Each sID As String In oTreeRelation.PChildID(PGetAccTable(), iAccMutilColID).Split(","c)
            oArrayAccIDs.Add(CInt(sID))
        Next
    End Sub

    '按机构尺码汇总：多汇总机构与尺码
    Private Sub rdbJDeptAndSizeID_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbJDeptAndSizeID.CheckedChanged
        ' CheckedChanged fires on both check and uncheck, so the two extra group-by fields are set
        ' and cleared together.
        sGroupByMore(0) = IIf(rdbJDeptAndSizeID.Checked, "JDeptID", "")
        sGroupByMore(1) = IIf(rdbJDeptAndSizeID.Checked, "JSizeID", "")
    End Sub

    '按价位汇总：设置价位段
    Private Sub rdbJPriceRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbJPriceRange.Click
        Dim oPriceRange As New PriceRange
        ' The dialog edits a clone, so Cancel leaves Prices untouched. Only OK copies the edited
        ' array back.
        oPriceRange.Prices = CType(Prices.Clone, Integer(,))
        If oPriceRange.ShowDialog() = DialogResult.OK Then Prices = oPriceRange.Prices
        oPriceRange.Dispose()
    End Sub

#Region "项目（收支项目）"
    Private Sub btnJAux1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJAux1.Click
        PShowChooseForm(FunctionCode.tInOutlay, -1)
        ' After the income/expense picker closes, PIsChoose fills idxJAux1 and slot 97.
        PIsChoose(idxJAux1, "JClassName", 97)
    End Sub

    Private Sub idxJAux1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJAux1.GotFocus
        sIdxTxChange = Trim(idxJAux1.Text)
    End Sub

    Private Sub idxJAux1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJAux1.Leave
        ' When a shortcut key has just set bPressQuickKey, this Leave event is skipped once and
        ' the flag is reset.
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If
        If PChkIdxText(idxJAux1.Text) Then
            ' The code lookup only matches items that are not any row's parent, i.e. leaf items.
            ' Quotes are doubled.
            sVSelectCondition = " where JClassCode = '" & Trim(idxJAux1.Text).Replace("'", "''") & "' and JID not in (Select JParentID From TIncomeExpenses)"
            oIDName = PCodetoIDName(sVSelectCondition, "TIncomeExpenses", "JClassName", "JID")
            PGetOrClearCondition(idxJAux1, 97)
        ElseIf Trim(idxJAux1.Text) = "" Then
            iJID(97) = 0
            sSelectCondition(97) = ""
        End If
    End Sub
#End Region

End Class
