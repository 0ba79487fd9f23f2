Imports C1.Win.C1FlexGrid
Imports C1.Win.C1TrueDBGrid
Imports ClientDataManage


Partial Public Class TSBillQueryConditionForm
    Inherits UISupportForm

    '设置选择单据列标题
    Private Sub PChooseBill()
        ' Picks the filter panels, labels, defaults and detail grid table from the bill kind in
        ' iBillFunctionID and the search mode in iSeekType. Branches that do not assign sGridTName
        ' leave its current value. Panels a branch does not name keep the display state they
        ' already had.
        Select Case iBillFunctionID
            ' These five promotion kinds are the same five that the OK handler limits by JEndDate,
            ' using dtpJEndDate's date as a yyyymmdd upper bound. The end-date default set below
            ' therefore becomes a live filter unless the user changes it. For 1410 and 1414, the
            ' OK handler also drops cancelled bills (JUseID >= 0) when the include-cancelled box,
            ' switched on here, is left unticked.
            Case 1410, 1411, 1414, 1416, 1417 '选择要复制的单号
                Me.Text = "请选择或输入促销单据查询条件："
                ' Both bill-date panels are switched on because these kinds reach the OK handler's
                ' default date branch. That branch turns dtpJBillDate1 and dtpJBillDate2 into an
                ' inclusive yyyymmdd range on JBillDate.
                PSingleDisplay(Me.pnlJBillDate1, True)
                PSingleDisplay(Me.pnlJBillDate2, True)
                PSingleDisplay(Me.pnlJDeptID, True)
                PSingleDisplay(Me.pnlJBillCode, True)
                PSingleDisplay(Me.pnlSalePromDate, True)
                ' The end date defaults to three months from now. AddMonths keeps the day but
                ' clips it to the target month's length, so the 31st plus three months can land on
                ' the 30th or on the last day of February.
                Me.dtpJEndDate.Value = Now.AddMonths(3)
                ' Only 1410 and 1414 offer the amount filter, labelled as a condition amount.
                If iBillFunctionID = 1410 Or iBillFunctionID = 1414 Then
                    ' For 1410 and 1414, the OK handler rewrites any "JBillAmt" text in slot 13 to
                    ' "JBuyAmt". So an amount condition built from this panel ends up tested
                    ' against JBuyAmt, not the bill amount.
                    PSingleDisplay(Me.pnlJBillAmt, True)
                    Me.lblJbillAmt.Text = "条件金额："
                Else
                    ' 1411, 1416 and 1417 get no amount panel, so the Replace in the OK handler
                    ' has nothing from this panel to act on for them.
                    PSingleDisplay(Me.pnlJBillAmt, False)
                End If
                PSingleDisplay(Me.pnlJHandleID, True)
                PSingleDisplay(Me.pnlJInputrID, True)
                PSingleDisplay(Me.pnlJChkrID, True)
                ' The include-cancelled panel is switched on for all five kinds. The OK handler
                ' only reads chkInCludeCanBill for 1410 and 1414, so for the other three it has no
                ' effect on the query.
                PSingleDisplay(Me.pnlInCludeCanBill, True)
                PSingleDisplay(Me.pnlJMemo, False)
                ' Each SendToBack moves a panel to the bottom of the z-order. After this run,
                ' pnlInCludeCanBill is lowest and pnlJBillDate1 highest of these panels, and
                ' reordering these lines reorders them.
                pnlJBillDate1.SendToBack()
                pnlJBillDate2.SendToBack()
                pnlJDeptID.SendToBack()
                pnlJBillCode.SendToBack()
                pnlJBillAmt.SendToBack()
                pnlSalePromDate.SendToBack()
                ' pnlJGoodsID2 is sent back before it is switched on further down. SendToBack
                ' changes the z-order whether or not the panel is displayed, so its place among
                ' these panels is fixed here.
                pnlJGoodsID2.SendToBack()
                pnlJHandleID.SendToBack()
                pnlJInputrID.SendToBack()
                pnlJChkrID.SendToBack()
                pnlInCludeCanBill.SendToBack()
                ' In this method, only this branch renames the first date label. Other kinds keep
                ' whatever text lblJBillDate1 already had.
                lblJBillDate1.Text = "单据日期"
                PSingleDisplay(Me.pnlJGoodsID2, True)
                ' 1414 reads its details from TFixedPriceGrid; the other copy sources use
                ' T100Add1Grid.
                If iBillFunctionID = 1414 Then
                    sGridTName = "TFixedPriceGrid"
                Else
                    sGridTName = "T100Add1Grid"
                End If
            ' Only the department panel stays on for 30631. The OK handler refuses to run until
            ' slot 1, the department choice, is filled. It then asks about POS day clearing and
            ' member-point clearing for that department. The date panels are switched off, but the
            ' OK handler still builds a bill-date range from the pickers' current values for this
            ' kind.
            Case 30631 '选择要会员积分清零的机构：
                Me.Text = "请选择要会员积分清零的机构："
                ' In this method, pnlJDeptType is switched off only here. Every other kind leaves
                ' it in the state it already had.
                PSingleDisplay(Me.pnlJDeptType, False)
                PSingleDisplay(Me.pnlJDeptID, True)
                PSingleDisplay(Me.pnlJBillDate1, False)
                PSingleDisplay(Me.pnlJBillDate2, False)
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJInputrID, False)
                PSingleDisplay(Me.pnlJBillCode, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)

            ' For 1301 the search mode decides the panel set. Mode 1 picks source bills with a
            ' fixed bill type. Mode 4 strips the panels down. Every other mode, 0 included, shows
            ' stock, supplier, supplier-type, approval and goods panels and reads details from
            ' TOrderGrid.
            Case 1301 '采购订货单
                Me.Text = "采购订单查询"
                ' In mode 1 the department check after this Select puts the current bill
                ' department into slot 1. In the OK handler, 1301 mode 1 falls to Case Else, which
                ' only adds the default department limit when slot 1 is 0. So as long as
                ' iCurBillDeptID is not 0, the current department is the filter that survives.
                If iSeekType = 1 Then
                    PSingleDisplay(Me.pnlJStockID, True)
                    PSingleDisplay(Me.pnlJSupClientID, True)
                    PSingleDisplay(Me.pnlJChkrID, False)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlJBillType, True)
                    ' Either the bStockToBill setting or iCardType 0 picks purchase orders (1301).
                    ' Otherwise the source is direct purchase bills with id 1101.
                    If ClientPara.bStockToBill = True Or iCardType = 0 Then
                        iPayCollectID = 1301
                        Me.idxJBillType.Text = "采购订单"
                    Else
                        iPayCollectID = 1101
                        Me.idxJBillType.Text = "直拨采购单"
                    End If
                ElseIf iSeekType = 4 Then
                    PSingleDisplay(Me.pnlJStockID, False)
                    PSingleDisplay(Me.pnlJSupClientID, False)
                    PSingleDisplay(Me.pnlJChkrID, False)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlJHandleID, False)
                    PSingleDisplay(Me.pnlJInputrID, False)
                    PSingleDisplay(Me.pnlJMemo, False)
                Else
                    PSingleDisplay(Me.pnlJStockID, True)
                    PSingleDisplay(Me.pnlJSupClientID, True)
                    PSingleDisplay(Me.pnlJChkrID, False)
                    PSingleDisplay(Me.pnlJSupClientType, True)
                    ' The list is cleared first so items are not added twice if this runs again on
                    ' the same form.
                    cmbJSupClientType.Items.Clear()
                    cmbJSupClientType.Items.Add("供应商")
                    cmbJSupClientType.Items.Add("加盟供应商")
                    ' Setting Text to the first item makes "供应商" the starting choice.
                    cmbJSupClientType.Text = "供应商"
                    PSingleDisplay(Me.pnlJChkState, True)
                    ' SelectedIndex 0 needs at least one item in the list; on an empty list,
                    ' setting it throws.
                    cmbJChkState.SelectedIndex = 0
                    ' The goods panel and the TOrderGrid detail table go together here, as they do
                    ' in the matching branches of 1302 and 1303.
                    PSingleDisplay(Me.pnlJGoodsID2, True)
                    sGridTName = "TOrderGrid"
                End If
            ' The stock panel and PClientDisplay run for every 1302 mode. Mode 1 then adds the
            ' fixed source bill type, and mode 0 adds the approval and goods panels. Any other
            ' mode gets neither and keeps the title "销售订单查询".
            Case 1302 '销售订货单
                Me.Text = "销售订单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                Call PClientDisplay()
                PSingleDisplay(Me.pnlJChkrID, False)
                If iSeekType = 1 Then
                    ' Mode 1 overwrites the title set above.
                    Me.Text = "关联单据查询"
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlJBillType, True)
                    ' iPayCollectID only reaches the query through the OK handler's Case Else.
                    ' When iCardType is 1102 or 1202 and iSeleBillFunctionID is 0, it writes " and
                    ' JBillType = " with iPayCollectID instead of iBillFunctionID.
                    iPayCollectID = 1201
                    Me.idxJBillType.Text = "销售订单"
                ElseIf iSeekType = 0 Then
                    PSingleDisplay(Me.pnlJChkState, True)
                    cmbJChkState.SelectedIndex = 0
                    ' Mode 0 is the only 1302 mode that names a detail table. Modes other than 0
                    ' and 1 leave sGridTName unchanged.
                    PSingleDisplay(Me.pnlJGoodsID2, True)
                    sGridTName = "TOrderGrid"
                End If
            ' For 1313, the OK handler appends " and JBillType = 1313" itself and, for a positive
            ' role, JChkrID > 0. Its middle Select has an empty 1313 case, so no default
            ' department limit is added. Only this branch switches pnlJMaster on.
            Case 1313 '产品发布单
                Me.Text = "产品发布单查询"
                PSingleDisplay(Me.pnlJStockID, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJInputrID, False)
                PSingleDisplay(Me.pnlJMaster, True)
            ' 1303 is left out of the department check after this Select, so no mode here gets a
            ' JDeptID condition from this method. In the OK handler, modes 1, 3 and 4 of 1303 sit
            ' in an empty middle case, so they also get no department default. Mode 0 falls to
            ' Case Else there.
            Case 1303 '补货单
                Me.Text = "补货单查询"
                ' Mode 1 switches off the department, handler, inputter and checker panels. The
                ' search then runs with only the panels 1303 does not touch, plus any fixed
                ' conditions set elsewhere.
                If iSeekType = 1 Then
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJStockID, False)
                    PSingleDisplay(Me.pnlJAskType, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlJHandleID, False)
                    PSingleDisplay(Me.pnlJInputrID, False)
                    PSingleDisplay(Me.pnlJChkrID, False)
                ElseIf iSeekType = 4 Then
                    PSingleDisplay(Me.pnlJStockID, False)
                    PSingleDisplay(Me.pnlJSupClientID, False)
                    PSingleDisplay(Me.pnlJChkrID, False)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlJHandleID, False)
                    PSingleDisplay(Me.pnlJInputrID, False)
                    PSingleDisplay(Me.pnlJMemo, False)
                Else
                    PSingleDisplay(Me.pnlJStockID, True)
                    PSingleDisplay(Me.pnlJAskType, True)
                    PSingleDisplay(Me.pnlJChkState, True)
                    cmbJChkState.SelectedIndex = 0
                    ' The fill-in panel starts on its first entry here. 20016 also switches
                    ' pnlJFillInID on but sets no index for cmbJFillInID.
                    PSingleDisplay(Me.pnlJFillInID, True)
                    cmbJFillInID.SelectedIndex = 0
                    PSingleDisplay(Me.pnlJGoodsID2, True)
                    sGridTName = "TOrderGrid"
                End If
            ' 1304 has no exemption in the department check after this Select, so mode 1 gets "
            ' and JDeptID = " with the current bill department. Modes other than 1 and 4 show the
            ' stock panel and hide the ask-type panel, and no branch of 1304 names a detail table.
            Case 1304 '配货准备单
                Me.Text = "配货准备单查询"
                If iSeekType = 1 Then
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJStockID, False)
                    PSingleDisplay(Me.pnlJAskType, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                ElseIf iSeekType = 4 Then
                    PSingleDisplay(Me.pnlJStockID, False)
                    PSingleDisplay(Me.pnlJSupClientID, False)
                    PSingleDisplay(Me.pnlJChkrID, False)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlJHandleID, False)
                    PSingleDisplay(Me.pnlJInputrID, False)
                    PSingleDisplay(Me.pnlJMemo, False)
                    PSingleDisplay(Me.pnlJAskType, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                Else
                    PSingleDisplay(Me.pnlJStockID, True)
                    PSingleDisplay(Me.pnlJAskType, False)
                End If
            ' 1310 uses one panel set for every mode. The approval state starts on its first
            ' entry, and the detail table is left as it was.
            Case 1310 '预留单
                Me.Text = "预留单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                Call PClientDisplay()
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0

            ' pnlJHandleID2 is switched on before the mode branches, so every 1101 mode offers the
            ' second handler choice. In the first file, btnJHandleID2_Click puts that choice in
            ' slot 13.
            Case 1101 '采购入库单
                Me.Text = "采购入库单查询"
                PSingleDisplay(Me.pnlJHandleID2, True)
                If iSeekType = 0 Then
                    PSingleDisplay(Me.pnlJStockID, True)
                    PSingleDisplay(Me.pnlJGridType, True)
                    PSingleDisplay(Me.pnlJSupClientID, True)
                    ' Both combos start on their first entry before the sale-method and address
                    ' panels are set up.
                    PSingleDisplay(Me.pnlJChkState, True)
                    PSingleDisplay(Me.pnlJAccJID, True)
                    cmbJAccJID.SelectedIndex = 0
                    cmbJChkState.SelectedIndex = 0
                    ' The label is set after PSaleMethodDisplay, so this text wins over anything
                    ' that call assigns.
                    Call PSaleMethodDisplay() : lblJPurchSaleMethod.Text = "采购方式："
                    PSingleDisplay(Me.pnlJClientAddr, True)
                    Call PSetJPayCollID()
                    PSingleDisplay(Me.pnlJGoodsID2, True)
                    ' These pay-date panels match the OK handler. For 1101 in mode 0, it reads
                    ' dtpJPayDate and dtpJPayDate1 as a yyyymmdd range on JReceiveDaten, keeps
                    ' rows with no receive date, and also adds JUseID<>-1.
                    PSingleDisplay(Me.pnlJPayDate, True)
                    PSingleDisplay(Me.pnlJPayDate1, True)
                    ' The string is converted to a Date by VB's implicit conversion when it is
                    ' stored in Value. Only the lower pay-date picker gets a start value here, and
                    ' dtpJPayDate1 keeps its own.
                    dtpJPayDate.Value = "2012-01-01"
                    sGridTName = "TStockIOGrid"
                ElseIf iSeekType = 1 Then
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJSupClientID, True)
                    PSingleDisplay(Me.pnlJDeptID, False)
                ElseIf iSeekType = 2 Then
                    PSingleDisplay(Me.pnlJSupClientID, False)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                ElseIf iSeekType = 8 Then
                    PSingleDisplay(Me.pnlJStockID, True)
                    PSingleDisplay(Me.pnlJGridType, True)
                End If
            ' 1114 uses one panel set in every mode, with the handler panel off and the approval
            ' state starting on its first entry.
            Case 1114 '采购发票单
                Me.Text = "采购发票单查询"
                PSingleDisplay(Me.pnlJGridType, True)
                PSingleDisplay(Me.pnlJSupClientID, True)
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
            ' The stock and second-handler panels are switched on for every 1299 mode, before the
            ' mode branches. Only mode 0 names a detail table.
            Case 1299 '采购退货单
                Me.Text = "采购退货单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlJHandleID2, True)
                If iSeekType = 0 Then
                    PSingleDisplay(Me.pnlJGridType, True)
                    PSingleDisplay(Me.pnlJSupClientID, True)
                    PSingleDisplay(Me.pnlJClientAddr, True)
                    PSingleDisplay(Me.pnlJChkState, True)
                    PSingleDisplay(Me.pnlJAccJID, True)
                    cmbJAccJID.SelectedIndex = 0
                    cmbJChkState.SelectedIndex = 0
                    Call PSetJPayCollID()
                    PSingleDisplay(Me.pnlJGoodsID2, True)
                    sGridTName = "TStockIOGrid"
                ElseIf iSeekType = 1 Then
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJSupClientID, True)
                    PSingleDisplay(Me.pnlJDeptID, False)
                    ' Mode 1 records the return bill's own id in iSeleBillFunctionID.
                    iSeleBillFunctionID = iBillFunctionID
                End If
            ' In mode 0 the client-class panel is switched on with a customer label. In the first
            ' file, btnJSupClientClassID_Click lists 1201 among the kinds that browse function
            ' 30400 and build a JSupClientClassID condition in slot 30, including child classes.
            Case 1201 '销售出库单
                Me.Text = "销售出库单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlJHandleID2, True)
                If iSeekType = 0 Then
                    Call PSaleMethodDisplay()
                    PSingleDisplay(Me.pnlJGridType, True)
                    PSingleDisplay(Me.pnlJSupClientClassID, True)
                    lblJSupClientClassID.Text = "客户分类："
                    Call PClientDisplay()
                    PSingleDisplay(Me.pnlJChkState, True)
                    cmbJChkState.SelectedIndex = 0
                    PSingleDisplay(Me.pnlJPayCollID, True)
                    PSingleDisplay(Me.pnlJClientAddr, True)
                    PSingleDisplay(Me.pnlJSettlementID, True)
                    PSingleDisplay(Me.pnlJGoodsID2, True)
                    PSingleDisplay(Me.pnlJAccJID, True)
                    cmbJAccJID.SelectedIndex = 0
                    ' The receipt panel is offered only when ClientPara.bJReceipt is True.
                    ' Otherwise it keeps its earlier state, and cmbJReceipt's index is not set.
                    If ClientPara.bJReceipt Then
                        PSingleDisplay(Me.pnlJReceipt, True)
                        cmbJReceipt.SelectedIndex = 0
                    End If
                    sGridTName = "TStockIOGrid"
                ElseIf iSeekType = 1 Then
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    Call PClientDisplay()
                    PSingleDisplay(Me.pnlJDeptID, False)
                    ' Only iCardType 1202 gets the fixed bill type. Both bStockToBill branches set
                    ' iPayCollectID to 1201; only the displayed name differs.
                    If iCardType = 1202 Then
                        PSingleDisplay(Me.pnlJBillType, True)
                        If ClientPara.bStockToBill = True Then
                            iPayCollectID = 1201
                            Me.idxJBillType.Text = "销售出库"
                        Else
                            iPayCollectID = 1201
                            Me.idxJBillType.Text = "直拨销售单"
                        End If
                    End If
                ElseIf iSeekType = 2 Then
                    PSingleDisplay(Me.pnlJSupClientID, False)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJGoodsCode, True)
                    ' This mode reads details from VStockIOGrid, while mode 0 uses TStockIOGrid.
                    sGridTName = "VStockIOGrid"
                ElseIf iSeekType = 8 Then
                    Call PSaleMethodDisplay()
                    PSingleDisplay(Me.pnlJGridType, True)
                End If
            ' 1214 uses one panel set in every mode. The handler panel is off, and the approval
            ' state starts on its first entry.
            Case 1214 '销售出发票单
                Me.Text = "销售发票单查询"
                PSingleDisplay(Me.pnlJGridType, True)
                Call PClientDisplay()
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
            ' For every 1199 mode, the stock, client, second-handler and account panels are
            ' switched on and the account combo is set to its first entry before the mode branches
            ' run.
            Case 1199 '销售退货单
                Me.Text = "销售退货单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                Call PClientDisplay()
                PSingleDisplay(Me.pnlJHandleID2, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                If iSeekType = 0 Then
                    Call PSaleMethodDisplay() : lblJPurchSaleMethod.Text = "销售方式："
                    PSingleDisplay(Me.pnlJGridType, True)
                    Call PClientDisplay()
                    PSingleDisplay(Me.pnlJClientAddr, True)
                    PSingleDisplay(Me.pnlJChkState, True)
                    cmbJChkState.SelectedIndex = 0
                    PSingleDisplay(Me.pnlJPayCollID, True)
                    PSingleDisplay(Me.pnlJGoodsID2, True)
                    sGridTName = "TStockIOGrid"
                ElseIf iSeekType = 1 Then
                    ' The return bill's own id goes into iPayCollectID. The OK handler only uses
                    ' it for iCardType 1102 or 1202 while iSeleBillFunctionID is 0, and this
                    ' branch does not set iSeleBillFunctionID.
                    iPayCollectID = 1199
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    Call PClientDisplay()
                    PSingleDisplay(Me.pnlJDeptID, False)
                End If
            ' 1104 and 1204 use the same panel set and the same TStockIOGrid detail table. Only
            ' the title differs.
            Case 1104 '盘盈单
                Me.Text = "盘盈单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
                PSingleDisplay(Me.pnlJGoodsID2, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                sGridTName = "TStockIOGrid"
            Case 1204 '盘亏单
                Me.Text = "盘亏单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
                PSingleDisplay(Me.pnlJGoodsID2, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                sGridTName = "TStockIOGrid"
            ' The stock, supplier, approval and account panels are switched on for every 1102
            ' mode. Mode 0 then sets the approval panel and its first entry again before adding
            ' the goods panel and detail table.
            Case 1102 '入库单
                Me.Text = "入库单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlJSupClientID, True)
                PSingleDisplay(Me.pnlJSupClientID, True)
                PSingleDisplay(Me.pnlJChkState, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                cmbJChkState.SelectedIndex = 0
                If iSeekType = 1 Then
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                ElseIf iSeekType = 0 Then
                    PSingleDisplay(Me.pnlJChkState, True)
                    cmbJChkState.SelectedIndex = 0
                    PSingleDisplay(Me.pnlJGoodsID2, True)
                    sGridTName = "TStockIOGrid"
                End If
            ' 1202 shows the operation-type panel and resets the approval and account combos in
            ' every mode. Only modes other than 1 add the goods panel and TStockIOGrid.
            Case 1202 '出库单
                Me.Text = "出库单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                Call PClientDisplay()
                PSingleDisplay(Me.pnlJOperType, True)
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                If iSeekType = 1 Then
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    ' This call passes the bill-type box idxJBillType itself rather than the panel
                    ' that holds it, unlike the other bill-type calls in this method.
                    PSingleDisplay(Me.idxJBillType, True)
                    PSingleDisplay(Me.pnlJDeptID, False)
                Else
                    PSingleDisplay(Me.pnlJGoodsID2, True)
                    sGridTName = "TStockIOGrid"
                End If
            ' 1103 passes 1 to PMoveDeptDisplay, while 1203 passes 2. Both then switch on the
            ' stock and account panels, and both read details from TStockIOGrid.
            Case 1103 '调拔单_调入单查询
                Me.Text = "调拔单_调入单查询"
                Call PMoveDeptDisplay(1)
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlJGoodsID2, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                sGridTName = "TStockIOGrid"
            ' 1205 and 1216 set no title here, so Me.Text keeps its earlier value. In the OK
            ' handler, for these two kinds, a non-zero slot 8 makes Case Else skip the default
            ' department limit, so the second-department choice set up by PSecondDeptDisplay(2)
            ' can stand in for the department.
            Case 1205, 1216
                Call PSecondDeptDisplay(2)
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
                PSingleDisplay(Me.pnlJGoodsID2, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                sGridTName = "TStockIOGrid"
            Case 1203 '调拔单_调出单查询
                Me.Text = "调拔单_调出单查询"
                Call PMoveDeptDisplay(2)
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                ' Mode 1 switches the stock panel off again after it was switched on above, so it
                ' ends hidden. In the OK handler, 1203 mode 1 sits in an empty middle case, so the
                ' preset slot 8 is the only department-type condition it gets.
                If iSeekType = 1 Then
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJSecondDeptID, False)
                    PSingleDisplay(Me.pnlJStockID, False)
                    ' Mode 1 limits transfer-out bills to those whose second department is the
                    ' current bill department. Index 8 pairs with JSecondDeptID, index 1 with
                    ' JDeptID. The filter after the Select excludes 1203, so no JDeptID condition
                    ' is added.
                    iJID(8) = ClientPara.iCurBillDeptID
                    ' With iCurBillDeptID = 12 this reads " and JSecondDeptID = 12", ready to
                    ' append to the WHERE clause.
                    sSelectCondition(8) = " and JSecondDeptID = " & ClientPara.iCurBillDeptID
                    ' The box shows the current department's name while slot 8 holds the current
                    ' bill department's id. The text the user sees and the condition in
                    ' sSelectCondition(8) are set together here.
                    idxJSecondDeptID.Text = ClientPara.sDeptName
                End If
                ' These two lines run for every 1203 mode, including mode 1, so the goods panel
                ' and TStockIOGrid are always set for transfer-out searches.
                PSingleDisplay(Me.pnlJGoodsID2, True)
                sGridTName = "TStockIOGrid"
            ' The handler panel is relabelled as the repairer choice for all three
            ' repair-registration kinds. In the OK handler, 121999 appends JRepairmanID > 0 and
            ' JChkrID > 0, 1219 also adds JSatisfacion = 0, and 121799 adds no suffix at all.
            Case 121799, 1219, 121999 '维修登记单查询
                Me.Text = "维修登记单查询"
                lblJHandleID.Text = "维 修 员："
                PSingleDisplay(Me.pnlJHandleID, True)
                PSingleDisplay(Me.pnlClientName, True)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJMemo, False)
                ' 1219 leaves the approval-state panel as it was; 121799 and 121999 switch it on.
                If iBillFunctionID <> 1219 Then
                    PSingleDisplay(Me.pnlJChkState, True)
                End If
            ' Both kinds switch pnlJToDeptID on. In the OK handler, both fall back to a JToDeptID
            ' department limit in slot 78 when iJID(78) is still 0. For 1218, the OK handler also
            ' requires JMarkChkID > 0 and JRepairmanID = 0, which matches hiding the repairer
            ' choice for it.
            Case 1218, 121899 '维修单查询
                Me.Text = "维修单查询"
                lblJHandleID.Text = "维 修 员："
                PSingleDisplay(Me.pnlJHandleID, True)
                ' For 1218 the handler panel ends switched off; only 121899 keeps it on.
                If iBillFunctionID = 1218 Then
                    PSingleDisplay(Me.pnlJHandleID, False)
                End If
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJDeptID, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlJToDeptID, True)
                PSingleDisplay(Me.pnlClientName, True)
                ' Only 121899 gets the approval-state panel; 1218 leaves it as it was.
                If iBillFunctionID <> 1218 Then
                    PSingleDisplay(Me.pnlJChkState, True)
                End If
            ' 1401 shows approval, stock, goods and account panels, sets both combos to their
            ' first entries, and reads details from TStockIOGrid.
            Case 1401  '成本调价单
                Me.Text = "成本调价单查询"
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlJGoodsID2, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                sGridTName = "TStockIOGrid"
            Case 1404  '采购调价单
                Me.Text = "采购调价单查询"
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
                PSingleDisplay(Me.pnlJSupClientID, True)
                PSingleDisplay(Me.pnlJGoodsID2, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                ' Both price adjustment cases use TAdjGrid. 1404 filters by supplier, 1402 by
                ' customer.
                sGridTName = "TAdjGrid"
            ' 1402 uses the same panels as 1404 except that PClientDisplay replaces the supplier
            ' panel.
            Case 1402  '销售调价单
                Me.Text = "销售调价单查询"
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
                Call PClientDisplay()
                PSingleDisplay(Me.pnlJGoodsID2, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                sGridTName = "TAdjGrid"
            ' Only mode 5 switches the department and stock panels off, so a mode 5 stock-take
            ' search keeps only the panels this branch leaves alone. Mode 6 keeps the stock panel
            ' but drops the handler, inputter, checker, memo and amount panels.
            Case 1403   '盘点单查询
                Me.Text = "盘点表查询"
                If iSeekType = 5 Then
                    PSingleDisplay(Me.pnlJStockID, False)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJChkrID, False)
                    PSingleDisplay(Me.pnlJHandleID, False)
                    PSingleDisplay(Me.pnlJInputrID, False)
                    PSingleDisplay(Me.pnlJMemo, False)
                    PSingleDisplay(Me.pnlJBillAmt, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                ElseIf iSeekType = 6 Then
                    PSingleDisplay(Me.pnlJStockID, True)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJChkrID, False)
                    PSingleDisplay(Me.pnlJHandleID, False)
                    PSingleDisplay(Me.pnlJInputrID, False)
                    PSingleDisplay(Me.pnlJMemo, False)
                    PSingleDisplay(Me.pnlJBillAmt, False)
                Else
                    ' The stock, include-cancelled and goods panels are switched on only for modes
                    ' other than 5 and 6.
                    PSingleDisplay(Me.pnlJStockID, True)
                    PSingleDisplay(Me.pnlInCludeCanBill, True)
                    PSingleDisplay(Me.pnlJGoodsID2, True)
                    ' Only modes other than 5 and 6 set a detail grid table here.
                    sGridTName = "TInventTableGrid"
                End If

            ' 1407 uses one panel set in every mode and shares TInventTableGrid with the default
            ' 1403 branch.
            Case 1407   '盘点录入单查询
                Me.Text = "盘点录入单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlInCludeCanBill, True)
                PSingleDisplay(Me.pnlJGoodsID2, True)
                sGridTName = "TInventTableGrid"
            ' In mode 4, 1106 sits in empty cases both in Load and in the OK handler's middle
            ' Select. So it gets no slot 20 use filter and no default department limit. Only the
            ' account panel is switched on there.
            Case 1106 '内部采购单
                Me.Text = "内部采购单查询"
                If iSeekType = 4 Then
                    PSingleDisplay(Me.pnlJStockID, False)
                    PSingleDisplay(Me.pnlJSupClientID, False)
                    PSingleDisplay(Me.pnlJChkrID, False)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlJHandleID, False)
                    PSingleDisplay(Me.pnlJInputrID, False)
                    PSingleDisplay(Me.pnlJMemo, False)
                    PSingleDisplay(Me.pnlJAccJID, True)
                    cmbJAccJID.SelectedIndex = 0
                Else
                    PSingleDisplay(Me.pnlJSupClientID, True)
                    ' The red-key panel appears for 1106 and 1206 outside mode 4. The OK handler's
                    ' own JRedkey=1 suffix is separate and depends only on iCardType 1206 and
                    ' iSeleBillFunctionID 1106.
                    PSingleDisplay(Me.pnlJRedkey, True)
                    PSingleDisplay(Me.pnlJChkState, True)
                    cmbJChkState.SelectedIndex = 0
                    Call PSetJPayCollID()
                    PSingleDisplay(Me.pnlJGoodsID2, True)
                    sGridTName = "TStockIOGrid"
                End If
            ' With iCardType 1206 in mode 4, the OK handler's Case Else appends JRedkey=1 and
            ' JBillType = 1206 when iSeleBillFunctionID is 1106, and JBillType = 1206 alone
            ' otherwise.
            Case 1206 '内部销售单查询
                Me.Text = "内部销售单查询"
                If iSeekType = 4 Then
                    PSingleDisplay(Me.pnlJStockID, False)
                    PSingleDisplay(Me.pnlJSupClientID, False)
                    PSingleDisplay(Me.pnlJChkrID, False)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlJHandleID, False)
                    PSingleDisplay(Me.pnlJInputrID, False)
                    PSingleDisplay(Me.pnlJMemo, False)
                    ' The fixed bill type is set only when iCardType is 1206. Other card types
                    ' leave pnlJBillType and iPayCollectID as they were.
                    If iCardType = 1206 Then
                        PSingleDisplay(Me.pnlJBillType, True)
                        iPayCollectID = 1206
                        Me.idxJBillType.Text = "内部销售单"
                    End If
                Else
                    PSingleDisplay(Me.pnlJSupClientID, True)
                    ' The supplier/client panel is reused for customers, so only its label
                    ' changes.
                    lblJSupClientID.Text = "客    户："
                    PSingleDisplay(Me.pnlJRedkey, True)
                    PSingleDisplay(Me.pnlJChkState, True)
                    cmbJChkState.SelectedIndex = 0
                    PSingleDisplay(Me.pnlJPayCollID, True)
                    PSingleDisplay(Me.pnlJGoodsID2, True)
                    sGridTName = "TStockIOGrid"
                End If
            Case 1110 '组装单
                Me.Text = "组装单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
                PSingleDisplay(Me.pnlJGoodsID2, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                ' Assembly and disassembly bills (1110, 1210) share TConstructionGrid.
                sGridTName = "TConstructionGrid"
            Case 1210 '拆卸单
                Me.Text = "拆卸单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
                PSingleDisplay(Me.pnlJGoodsID2, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                sGridTName = "TConstructionGrid"
            ' The consignment kinds 1108, 1109, 1208 and 1209 switch on the same approval, goods
            ' and account panels and use TStockIOGrid. 1405 and 1406 use the same panels with
            ' TAdjGrid.
            Case 1108 '受托代销入库单
                Me.Text = "受托代销入库单查询"
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
                PSingleDisplay(Me.pnlJGoodsID2, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                sGridTName = "TStockIOGrid"
            Case 1109 '受托寄结算清单
                Me.Text = "受托待结算清单查询"
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
                PSingleDisplay(Me.pnlJGoodsID2, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                sGridTName = "TStockIOGrid"
            Case 1405 '受托代销调价单
                Me.Text = "受托代销调价查询"
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
                PSingleDisplay(Me.pnlJGoodsID2, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                sGridTName = "TAdjGrid"
            Case 1208 '委托代销出库单
                Me.Text = "委托代销出库单查询"
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
                PSingleDisplay(Me.pnlJGoodsID2, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                sGridTName = "TStockIOGrid"
            Case 1209 '委托寄结算清单
                Me.Text = "委托待结算清单查询"
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
                PSingleDisplay(Me.pnlJGoodsID2, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                sGridTName = "TStockIOGrid"
            Case 1406 '委托代销调价单
                Me.Text = "委托代销调价单查询"
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
                PSingleDisplay(Me.pnlJGoodsID2, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
                sGridTName = "TAdjGrid"
            Case 1501 '付款单
                ' Mode 3 searches the source bills this payment settles; the other modes search
                ' payment bills themselves.
                If iSeekType = 3 Then
                    ' In the OK handler, seek type 3 is refused when the visible bill-type box is
                    ' empty. Because this branch both shows the box and fills idxJBillType.Text,
                    ' the search can run without the user picking a type.
                    PSingleDisplay(Me.pnlJBillType, True)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlJMemo, False)
                    ' Load's Select runs after this method, so it sees 1101 rather than 1501. That
                    ' sends the search to Load's Case Else, which sets the slot 20 use filter "
                    ' and (JUseID >= 0 or JUseID%10=-5)".
                    iPayCollectID = 1501
                    ' iBillFunctionID becomes 1101 while iPayCollectID keeps the payment bill's
                    ' own id. Everything after this works with 1101, including the department
                    ' filter after the Select.
                    iBillFunctionID = 1101
                    Me.idxJBillType.Text = "采购入库"
                Else
                    ' Outside mode 3, iBillFunctionID stays 1501. The supplier, account,
                    ' sheet-number, bank and approval panels are switched on, and both combos
                    ' start on their first entries.
                    Me.Text = "付款单查询"
                    PSingleDisplay(Me.pnlJSupClientID, True)
                    PSingleDisplay(Me.pnlJAccJID, True)
                    PSingleDisplay(Me.pnlJSettlementID, False)
                    PSingleDisplay(Me.pnlJSheetNumber, True)
                    PSingleDisplay(Me.pnlJBankID, True)
                    PSingleDisplay(Me.pnlJChkState, True)
                    cmbJChkState.SelectedIndex = 0
                    cmbJAccJID.SelectedIndex = 0
                End If
            ' 1513 mode 3 follows the same path as 1501 mode 3 and also switches to 1101. It
            ' additionally hides btnJBillType, so the source type cannot be changed.
            Case 1513 '付款结算单
                If iSeekType = 3 Then
                    PSingleDisplay(Me.pnlJBillType, True)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlJMemo, False)
                    iPayCollectID = 1513
                    iBillFunctionID = 1101
                    Me.idxJBillType.Text = "采购入库"
                    ' With the button hidden, the source bill type stays fixed at the one set
                    ' here.
                    Me.btnJBillType.Visible = False
                Else
                    Me.Text = "付款结算单查询"
                    PSingleDisplay(Me.pnlJSupClientID, True)
                    PSingleDisplay(Me.pnlJSettlementID, False)
                    PSingleDisplay(Me.pnlJSheetNumber, False)
                    PSingleDisplay(Me.pnlJChkState, True)
                    cmbJChkState.SelectedIndex = 0
                End If

            Case 1515 '联营代销结算单
                If iSeekType = 3 Then
                    PSingleDisplay(Me.pnlJBillType, True)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlJMemo, False)
                    ' This case uses 1513, the same iPayCollectID as case 1513.
                    iPayCollectID = 1513
                    iBillFunctionID = 1101
                    Me.idxJBillType.Text = "采购入库"
                    Me.btnJBillType.Visible = False
                Else
                    Me.Text = "联营代销结算单查询"
                    PSingleDisplay(Me.pnlJSupClientID, True)
                    PSingleDisplay(Me.pnlJSettlementID, False)
                    PSingleDisplay(Me.pnlJSheetNumber, False)
                    PSingleDisplay(Me.pnlJChkState, True)
                    cmbJChkState.SelectedIndex = 0
                End If

            ' 1502 mode 3 switches to sales-out bills (1201) with iPayCollectID 1502. Unlike 1513,
            ' 1514 and 1515, it leaves btnJBillType in the state it had.
            Case 1502 '收款单

                If iSeekType = 3 Then
                    PSingleDisplay(Me.pnlJBillType, True)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlJMemo, False)
                    iPayCollectID = 1502
                    iBillFunctionID = 1201
                    Me.idxJBillType.Text = "销售出库"
                Else
                    Me.Text = "收款单查询"
                    Call PClientDisplay()
                    PSingleDisplay(Me.pnlJSettlementID, False)
                    PSingleDisplay(Me.pnlJAccJID, True)
                    PSingleDisplay(Me.pnlJSheetNumber, True)
                    PSingleDisplay(Me.pnlJBankID, True)
                    PSingleDisplay(Me.pnlJChkState, True)
                    cmbJChkState.SelectedIndex = 0
                    cmbJAccJID.SelectedIndex = 0
                End If
            ' Both mode 3 collection cases, 1502 and 1514, switch iBillFunctionID to 1201. The
            ' department check after the Select then adds the current bill department, because
            ' 1201 is not exempt there.
            Case 1514 '销售结算单
                If iSeekType = 3 Then
                    PSingleDisplay(Me.pnlJBillType, True)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlJMemo, False)
                    ' This case passes 1512 as iPayCollectID, not its own id 1514.
                    iPayCollectID = 1512
                    iBillFunctionID = 1201
                    Me.idxJBillType.Text = "销售出库"
                    Me.btnJBillType.Visible = False
                Else
                    Me.Text = "销售结算单查询"
                    Call PClientDisplay()
                    PSingleDisplay(Me.pnlJSettlementID, False)
                    PSingleDisplay(Me.pnlJSheetNumber, False)
                    PSingleDisplay(Me.pnlJChkState, True)
                    cmbJChkState.SelectedIndex = 0
                End If
            ' 1503 and 1504 relabel the department box as organisation/department. In the first
            ' file, these two kinds open chooser 30108 from btnJDeptID_Click. The OK handler's
            ' default limit for them passes True as the extra argument to PGetMaxDeptLimCondition.
            Case 1503 '支出单
                PSingleDisplay(Me.pnlJMemo, False)
                Me.lblJDeptID.Text = "机构/部门："
                PSingleDisplay(Me.pnlJChkState, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJChkState.SelectedIndex = 0
                cmbJAccJID.SelectedIndex = 0
            Case 1504 '收入单
                PSingleDisplay(Me.pnlJMemo, False)
                Me.lblJDeptID.Text = "机构/部门："
                PSingleDisplay(Me.pnlJChkState, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJChkState.SelectedIndex = 0
                cmbJAccJID.SelectedIndex = 0
            ' The operation-type list is filled here, but no index is set. Load sets
            ' cmbJOperationType.SelectedIndex to 0 after this method for 1505 and 1601, so "全部"
            ' becomes the starting choice.
            Case 1505 '其他收支单
                PSingleDisplay(Me.pnlJOperationType, True)
                ' The list is cleared before filling so repeat calls do not duplicate the
                ' operation types.
                cmbJOperationType.Items.Clear()
                cmbJOperationType.Items.Add("全部")
                cmbJOperationType.Items.Add("内部往来＿收入")
                cmbJOperationType.Items.Add("内部往来＿支出")
                cmbJOperationType.Items.Add("非内部往来＿收入")
                cmbJOperationType.Items.Add("非内部往来＿支出")
                PSingleDisplay(Me.pnlJBankID, True)
                PSingleDisplay(Me.pnlJBillAmt, True)
                PSingleDisplay(Me.pnlJBillCode, False)
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJAccJID.SelectedIndex = 0
            ' 1506 switches on the paying-bank and collecting-bank panels together with the amount
            ' panel. It hides the bill code and handler panels and starts both combos on their
            ' first entries.
            Case 1506 '转账单
                PSingleDisplay(Me.pnlJPayBankID, True)
                PSingleDisplay(Me.pnlJCollectBankID, True)
                PSingleDisplay(Me.pnlJBillAmt, True)
                PSingleDisplay(Me.pnlJBillCode, False)
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkState, True)
                PSingleDisplay(Me.pnlJAccJID, True)
                cmbJChkState.SelectedIndex = 0
                cmbJAccJID.SelectedIndex = 0
            Case 1507 '内部付款单
                If iSeekType = 3 Then
                    PSingleDisplay(Me.pnlJBillType, True)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlJHandleID, False)
                    PSingleDisplay(Me.pnlJMemo, False)
                    ' iPayCollectID keeps the inner payment bill's own id while iBillFunctionID
                    ' switches to the chosen source kind below.
                    iPayCollectID = 1507
                    ' iInnerPaySeleBill picks the source bill: 0 gives inner purchase bills
                    ' (1106), any other value gives replenishment bills (1303).
                    If ClientPara.iInnerPaySeleBill = 0 Then
                        iBillFunctionID = 1106
                        Me.idxJBillType.Text = "内部采购单"
                    Else
                        iBillFunctionID = 1303
                        Me.idxJBillType.Text = "补货单"
                    End If
                    ' The chosen source bill id is kept in iSeleBillFunctionID as well as in
                    ' iBillFunctionID.
                    iSeleBillFunctionID = iBillFunctionID
                    ' Set here because the filter after the Select skips 1303. With this line,
                    ' both source choices are limited to the current bill department.
                    iJID(1) = ClientPara.iCurBillDeptID
                    sSelectCondition(1) = " and JDeptID = " & ClientPara.iCurBillDeptID
                Else
                    Me.Text = "内部付款单查询"
                    PSingleDisplay(Me.pnlJSupClientID, True)
                    PSingleDisplay(Me.pnlJAccJID, True)
                    PSingleDisplay(Me.pnlJSettlementID, False)
                    PSingleDisplay(Me.pnlJSheetNumber, True)
                    PSingleDisplay(Me.pnlJChkState, True)
                    cmbJChkState.SelectedIndex = 0
                    cmbJAccJID.SelectedIndex = 0
                End If
            Case 1508 '内部收款单
                If iSeekType = 3 Then
                    PSingleDisplay(Me.pnlJBillType, True)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlJHandleID, False)
                    PSingleDisplay(Me.pnlJMemo, False)
                    ' As in 1507, iPayCollectID keeps the inner collection bill's own id while
                    ' iBillFunctionID is replaced with the source kind.
                    iPayCollectID = 1508
                    ' Only the 0 choice (inner sales bills, 1206) gets the current-department
                    ' filter. The 1303 choice is also skipped by the filter after the Select, so
                    ' it has none.
                    If ClientPara.iInnerCollectSeleBill = 0 Then
                        iBillFunctionID = 1206
                        Me.idxJBillType.Text = "内部销售单"
                        iJID(1) = ClientPara.iCurBillDeptID
                        sSelectCondition(1) = " and JDeptID = " & ClientPara.iCurBillDeptID
                    Else
                        iBillFunctionID = 1303
                        Me.idxJBillType.Text = "补货单"
                    End If
                    iSeleBillFunctionID = iBillFunctionID
                Else
                    Me.Text = "内部收款单查询"
                    PSingleDisplay(Me.pnlJSupClientID, True)
                    PSingleDisplay(Me.pnlJAccJID, True)
                    lblJSupClientID.Text = "客    户："
                    PSingleDisplay(Me.pnlJSettlementID, False)
                    PSingleDisplay(Me.pnlJSheetNumber, True)
                    PSingleDisplay(Me.pnlJChkState, True)
                    cmbJChkState.SelectedIndex = 0
                    cmbJAccJID.SelectedIndex = 0
                End If
            ' 1000 sets no title. Load gives it no slot 20 use filter, and the OK handler appends
            ' no bill-type suffix. Its department falls to the OK handler's Case Else default when
            ' slot 1 is 0.
            Case 1000    '业务单据查询
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                ' JID 1409 is left out of the bill list; 1409 has its own case further down.
                oTempDataset = objClientData.PSelectByOrderFieldsWithCut("TBillInfo", " JID,JName ", " where JID not in(1409) ", " order by JID ", True)
                ' A row with JID 0 and the name "全部" goes in at index 0 before binding, so the
                ' first list entry stands for all bill kinds.
                objRow = oTempDataset.Tables(0).NewRow()
                objRow("JID") = 0
                objRow("JName") = "全部"
                oTempDataset.Tables(0).Rows.InsertAt(objRow, 0)
                ' The list shows the JName column of the bound table.
                cmbJBillName.DataSource = oTempDataset.Tables(0)
                cmbJBillName.DisplayMember = "JName"
                PSingleDisplay(Me.pnlJBillName, True)
                PSingleDisplay(Me.pnlJChkState, True)
                ' This selects by text, so "未审核" must be one of the list's entries for it to be
                ' picked.
                cmbJChkState.Text = "未审核"
            ' 1200 shows the check-level panel, and the approval label is renamed. The bill-kind
            ' list is built the same way as in 1000, with a leading "全部" row.
            Case 1200    '盘点记录查询
                PSingleDisplay(Me.pnlJDeptID, True)
                PSingleDisplay(Me.pnlJBillCode, True)
                PSingleDisplay(Me.pnlChkLevel, True)
                PSingleDisplay(Me.pnlJChkState, True)
                PSingleDisplay(Me.pnlJInputrID, True)
                PSingleDisplay(Me.pnlJBillAmt, True)
                ' The OK handler appends " and Jlevel=" only when cmbChkLevel's index is not 0.
                ' Starting on index 0 therefore adds no level filter unless the user picks another
                ' level.
                cmbChkLevel.SelectedIndex = 0
                cmbJChkState.SelectedIndex = 0
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                Me.lblJChkState.Text = "审核状态："
                ' This widens the box by 27 and moves it 27 to the left so its right edge stays
                ' put. Width 100 at X 200 becomes width 127 at X 173, with the right edge still at
                ' 300. Each line reads the current values, so running this again would widen and
                ' shift it again.
                Me.cmbJChkState.Size = New Size(cmbJChkState.Width + 27, cmbJChkState.Height)
                Me.cmbJChkState.Location = New Point(cmbJChkState.Location.X - 27, cmbJChkState.Location.Y)
                ' The bill-kind list is loaded again for this kind. It leaves out 1409 and gets
                ' its own "全部" row at index 0 before binding.
                oTempDataset = objClientData.PSelectByOrderFieldsWithCut("TBillInfo", " JID,JName ", " where JID not in(1409) ", " order by JID ", True)
                objRow = oTempDataset.Tables(0).NewRow()
                objRow("JID") = 0
                objRow("JName") = "全部"

                oTempDataset.Tables(0).Rows.InsertAt(objRow, 0)
                cmbJBillName.DataSource = oTempDataset.Tables(0)
                cmbJBillName.DisplayMember = "JName"
                PSingleDisplay(Me.pnlJBillName, True)
            ' The date panels are switched off for 1300 because the OK handler ignores the pickers
            ' for this kind. It keeps only bills from the current year and month onward. Load
            ' gives 1300 its Case Else use filter in slot 20.
            Case 1300    '调拔货品清单
                PSingleDisplay(Me.pnlJBillDate1, False)
                PSingleDisplay(Me.pnlJBillDate2, False)
                PSingleDisplay(Me.pnlJDeptID, True)
                PSingleDisplay(Me.pnlJBillCode, True)
                PSingleDisplay(Me.pnlJInputrID, True)
                PSingleDisplay(Me.pnlJBillAmt, True)
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                oTempDataset = objClientData.PSelectByOrderFieldsWithCut("TBillInfo", " JID,JName ", " where JID not in(1409) ", " order by JID ", True)
                objRow = oTempDataset.Tables(0).NewRow()
                objRow("JID") = 0
                objRow("JName") = "全部"

                oTempDataset.Tables(0).Rows.InsertAt(objRow, 0)
                cmbJBillName.DataSource = oTempDataset.Tables(0)
                cmbJBillName.DisplayMember = "JName"
                PSingleDisplay(Me.pnlJBillName, True)
            ' The OK handler appends " and JBillType <>1303" for 1001, which matches leaving 1303
            ' out of the bill-kind list here.
            Case 1001    '业务单据查询
                Me.Text = "业务单据查询"
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                ' Besides 1409, this list also leaves out 1303.
                oTempDataset = objClientData.PSelectByOrderFieldsWithCut("TBillInfo", " JID,JName ", " where JID not in(1303,1409) ", " order by JID ", True)
                objRow = oTempDataset.Tables(0).NewRow()
                objRow("JID") = 0
                objRow("JName") = "全部"

                oTempDataset.Tables(0).Rows.InsertAt(objRow, 0)
                cmbJBillName.DataSource = oTempDataset.Tables(0)
                cmbJBillName.DisplayMember = "JName"
                PSingleDisplay(Me.pnlJBillName, True)
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
            ' For every 1307 mode, the handler panel ends switched off and the sheet-number panel
            ' is switched on and relabelled as a number. Mode 1 drops the department and
            ' include-cancelled panels, and other modes add the client and approval panels.
            Case 1307   '报价单查询
                Me.Text = "报价单查询"
                If iSeekType = 1 Then
                    PSingleDisplay(Me.pnlJDeptID, False)
                    PSingleDisplay(Me.pnlInCludeCanBill, False)

                Else
                    Call PClientDisplay()
                    PSingleDisplay(Me.pnlJChkState, True)
                    cmbJChkState.SelectedIndex = 0
                End If
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJSheetNumber, True)
                lblJSheetNumber.Text = "编    号："
            Case 1601 '简易记账单查询
                Me.Text = "简易记账单查询"
                PSingleDisplay(Me.pnlInCludeCanBill, True)
                PSingleDisplay(Me.pnlJOperationType, True)
                ' pnlJAccID is passed True and then False, so the later call decides the state it
                ' is left in.
                PSingleDisplay(Me.pnlJAccID, True)
                PSingleDisplay(Me.pnlJAccID, False)
                cmbJOperationType.Items.Clear()
                cmbJOperationType.Items.Add("全部")
                cmbJOperationType.Items.Add("固定资产购买")
                cmbJOperationType.Items.Add("固定资产折旧")
                cmbJOperationType.Items.Add("固定资产变卖")
                cmbJOperationType.Items.Add("待摊费用发生")
                cmbJOperationType.Items.Add("待摊费用摊销")
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
            ' The OK handler replaces the date range with " where JID>0" for 30720 and appends
            ' JClassID = 1501. That is why the date panels are off here. Load gives this kind no
            ' slot 20 use filter.
            Case 30720   '固定资产资料查询
                Me.Text = "固定资产资料查询"
                PSingleDisplay(Me.pnlJBillDate1, False)
                PSingleDisplay(Me.pnlJBillDate2, False)
                PSingleDisplay(Me.pnlJBillCode, False)
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJInputrID, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJDeptID, True)
                PSingleDisplay(Me.pnlJAccID, True)
                ' iAccMark is 1 here and 2 in case 30730; both cases set iDeptType to -2.
                iAccMark = 1
                iDeptType = -2
            ' 30730 follows 30720 but the OK handler appends JClassID = 1301, and the account
            ' label is renamed for this kind.
            Case 30730   '待摊费用资料查询
                Me.Text = "待摊费用资料查询"
                PSingleDisplay(Me.pnlJBillDate1, False)
                PSingleDisplay(Me.pnlJBillDate2, False)
                PSingleDisplay(Me.pnlJBillCode, False)
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJInputrID, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJDeptID, True)
                PSingleDisplay(Me.pnlJAccID, True)
                lblJAccID.Text = "待摊费用："
                iAccMark = 2
                iDeptType = -2
            ' The OK handler refuses 20016 until slot 8 is set. Unlike 20018 and 20046, this
            ' branch shows the second-department panel without filling slot 8, so the user must
            ' choose the shipping organisation first.
            Case 20016
                PSingleDisplay(Me.pnlJBillCode, False)
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJSecondDeptID, True)
                PSingleDisplay(Me.pnlJFillInID, True)
                Me.lblJSecondDeptID.Text = "发货机构:"
            ' 20042 only hides three panels. In the OK handler it gets a JSecondDeptID limit in
            ' slot 8 when slot 8 is 0, and no bill-type suffix.
            Case 20042
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
            ' The department panel is off for both kinds. In the OK handler, 20017 falls back to a
            ' JSecondDeptID limit in slot 8. 20019 falls to Case Else, which adds the department
            ' limit in slot 1 while slot 1 is 0.
            Case 20017, 20019 '关系客户代码1，2
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJInputrID, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJDeptID, False)
            ' Load gives 20018 its own slot 20 use filter, which also admits JUseID = -2. The OK
            ' handler appends " and JBillType =1303". Because slot 8 is preset here, the OK
            ' handler's slot 8 default is not used.
            Case 20018 '订货单发货单查询
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJInputrID, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJDeptID, True)
                PSingleDisplay(Me.pnlJSecondDeptID, True)
                Me.lblJDeptID.Text = "订货机构："
                Me.lblJSecondDeptID.Text = "发货机构："
                idxJSecondDeptID.Text = ClientPara.sDeptName
                ' These two cases take ClientPara.iDeptID, not iCurBillDeptID. Building the
                ' condition from iJID(8) keeps the id and the SQL text equal.
                iJID(8) = ClientPara.iDeptID
                sSelectCondition(8) = " and JSecondDeptID = " & iJID(8)
                PSingleDisplay(Me.pnlJChkState, True)
                ' Defaults to the second approval-state entry, not the first as most other cases
                ' do.
                cmbJChkState.SelectedIndex = 1
            ' For 20046, the OK handler appends JBillType =1303 and JChkrID > 0. It also excludes
            ' bills whose id appears in tordergrid with juseid3>0 and jusebilltype3=1303.
            Case 20046 '订货明细查询
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJInputrID, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJDeptID, True)
                PSingleDisplay(Me.pnlJSecondDeptID, True)
                Me.lblJDeptID.Text = "订货机构："
                Me.lblJSecondDeptID.Text = "发货机构："
                idxJSecondDeptID.Text = ClientPara.sDeptName
                iJID(8) = ClientPara.iDeptID
                sSelectCondition(8) = " and JSecondDeptID = " & iJID(8)
                PSingleDisplay(Me.pnlJGoodsConfirmID, True)
                ' Defaults to the second entry of the goods-confirm list.
                cmbJGoodsConfirmID.SelectedIndex = 1
                PSingleDisplay(Me.pnlJFillInID, True)
                cmbJFillInID.SelectedIndex = 0

            ' When BasicClientData.iDALPara(3) is 80008, the OK handler forces slot 1 to
            ' ClientPara.iDeptID. Any organisation chosen through this relabelled department box
            ' is then replaced.
            Case 1901 '充值机构充值查询
                Me.Text = "充值卡充值查询"
                PSingleDisplay(Me.pnlJHandleID, True)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJSaveCardID, True)
                Me.lblJDeptID.Text = "充值机构"
            ' With the card type on its second entry, the OK handler filters by JSendOutDate and
            ' JStateID =3 by default. Choosing the first entry switches it to JInputDate and
            ' JStateID >0. The index is also copied into iCardType on OK.
            Case 30761
                Me.Text = "充值卡发放查询"
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJBillCode, False)
                PSingleDisplay(Me.pnlJCardType, True)
                ' This switches the handler panel back on after the earlier call switched it off,
                ' so it ends on.
                PSingleDisplay(Me.pnlJHandleID, True)
                ' Defaults to the second card-type entry.
                cmbJCardType.SelectedIndex = 1
                ' Only the label is renamed here; this case does not switch the inputter panel.
                Me.lblJInputrID.Text = "发 卡 人："
            ' 1309 and 1311 show the checker, amount, bill code and sheet-number panels. Mode 1
            ' drops the department and include-cancelled panels. 1309 uses PClientDisplay where
            ' 1311 shows the supplier panel.
            Case 1309   '销售合同
                Me.Text = "销售合同"
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkrID, True)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlJBillAmt, True)
                PSingleDisplay(Me.pnlJBillCode, True)
                Call PClientDisplay()
                PSingleDisplay(Me.pnlJSheetNumber, True)
                lblJSheetNumber.Text = "编    号："
                If iSeekType = 1 Then
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                End If
            Case 1311
                Me.Text = "采购合同"     '采购合同
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkrID, True)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlJBillAmt, True)
                PSingleDisplay(Me.pnlJBillCode, True)
                PSingleDisplay(Me.pnlJSupClientID, True)
                PSingleDisplay(Me.pnlJSheetNumber, True)
                lblJSheetNumber.Text = "编    号："
                If iSeekType = 1 Then
                    PSingleDisplay(Me.pnlInCludeCanBill, False)
                    PSingleDisplay(Me.pnlJDeptID, False)
                End If
            ' In the OK handler, 30094 is refused until slot 2, which the stock chooser fills, and
            ' slot 56 are both set. It then copies the two bill-date pickers into dBeginDate and
            ' dEndDate. This branch leaves the date panels in the state they had.
            Case 30094
                '自动生成采购订单
                Me.Text = "自动生成采购订单查询"
                PSingleDisplay(Me.pnlJBillCode, False)
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJInputrID, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJSupClientID, True)
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlJContractBillID, True)
            ' None of the six-digit build-state kinds names a detail table here. In the first
            ' file, btnJDeptID_Click gives every six-digit id chooser 30101. Load sends them to
            ' its Case Else use filter. The OK handler's Case Else appends JBillType with the
            ' six-digit id.
            Case 110100 '采购入库
                Me.Text = "采购入库单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlJGridType, True)
                PSingleDisplay(Me.pnlJSupClientID, True)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                ' The build-state filter starts on its first entry.
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0
            Case 110200 '入库单
                Me.Text = "入库单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlJSupClientID, True)
                PSingleDisplay(Me.pnlJOperType, True)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 110400 '盘盈单
                Me.Text = "盘盈单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 110600 '内部采购单
                Me.Text = "内部采购单查询"
                PSingleDisplay(Me.pnlJSupClientID, True)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 110800 '受托代销入库单
                Me.Text = "受托代销入库单查询"
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 110900 '受托侍结算清单
                Me.Text = "受托侍结算清单查询"
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0
            ' 119900 combines the sale-method, grid-type and client panels, as 120100 does, before
            ' the build-state filter.
            Case 119900 '销售退货
                Me.Text = "销售退货单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                Call PClientDisplay()
                Call PSaleMethodDisplay()
                PSingleDisplay(Me.pnlJGridType, True)
                Call PClientDisplay()
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 120100 '销售出库
                Me.Text = "销售出库单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                Call PSaleMethodDisplay()
                PSingleDisplay(Me.pnlJGridType, True)
                Call PClientDisplay()
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 120200 '出库单
                Me.Text = "出库单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                Call PClientDisplay()
                PSingleDisplay(Me.pnlJOperType, True)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 130200 '销售订单
                Me.Text = "销售订单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                Call PClientDisplay()
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0
            Case 120400 '盘亏单
                Me.Text = "盘亏单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 120600 '内部销售单
                Me.Text = "内部销售单查询"
                PSingleDisplay(Me.pnlJSupClientID, True)
                lblJSupClientID.Text = "客    户："
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 120800 '委托代销出库单
                Me.Text = "委托代销出库单查询"
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 120900 '委托待结算清单
                Me.Text = "委托待结算清单查询"
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 129900 '采购退货
                Me.Text = "采购退货单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlJGridType, True)
                PSingleDisplay(Me.pnlJSupClientID, True)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 140100 '成本调价单
                Me.Text = "成本调价单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 111000 '组装单
                Me.Text = "组装单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 121000 '拆卸单
                Me.Text = "拆卸单查询"
                PSingleDisplay(Me.pnlJStockID, True)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 140200 '销售调价单
                Me.Text = "销售调价单查询"
                Call PClientDisplay()
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 140400 '采购调价单
                Me.Text = "采购调价单查询"
                PSingleDisplay(Me.pnlJSupClientID, True)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 140500 '受托代销调价单
                Me.Text = "受托代销调价单查询"
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 140600 '委托代销调价单
                Me.Text = "委托代销调价单查询"
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 150100 '付款单
                Me.Text = "付款单查询"
                PSingleDisplay(Me.pnlJSupClientID, True)
                PSingleDisplay(Me.pnlJSettlementID, False)
                PSingleDisplay(Me.pnlJSheetNumber, True)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0
            ' 150200 follows 150100 with PClientDisplay in place of the supplier panel.
            Case 150200 '收款单
                Me.Text = "收款单查询"
                Call PClientDisplay()
                PSingleDisplay(Me.pnlJSettlementID, False)
                PSingleDisplay(Me.pnlJSheetNumber, True)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 150300 '支出单
                Me.Text = "支出单查询"
                PSingleDisplay(Me.pnlJMemo, False)
                Me.lblJDeptID.Text = "机构/部门："
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 150400 '收入单
                Me.Text = "收入单查询"
                PSingleDisplay(Me.pnlJMemo, False)
                Me.lblJDeptID.Text = "机构/部门："
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 150600 '转账单
                Me.Text = "转账单查询"
                PSingleDisplay(Me.pnlJPayBankID, True)
                PSingleDisplay(Me.pnlJCollectBankID, True)
                PSingleDisplay(Me.pnlJBillAmt, True)
                PSingleDisplay(Me.pnlJBillCode, False)
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 150700 '内部付款单
                Me.Text = "内部付款单查询"
                PSingleDisplay(Me.pnlJSupClientID, True)
                PSingleDisplay(Me.pnlJSettlementID, False)
                PSingleDisplay(Me.pnlJSheetNumber, True)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 150800 '内部付款单
                Me.Text = "内部付款单查询"
                PSingleDisplay(Me.pnlJSupClientID, True)
                PSingleDisplay(Me.pnlJSettlementID, False)
                PSingleDisplay(Me.pnlJSheetNumber, True)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            ' Load only sets cmbJOperationType's index for 1505 and 1601. This list is filled for
            ' 160100 with no selected entry, unlike 151500, which selects index 0 itself.
            Case 160100 '简易记账单查询
                Me.Text = "简易记账单查询"
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJOperationType, True)
                PSingleDisplay(Me.pnlJAccID, True)
                PSingleDisplay(Me.pnlJAccID, False)
                cmbJOperationType.Items.Clear()
                cmbJOperationType.Items.Add("全部")
                cmbJOperationType.Items.Add("固定资产购买")
                cmbJOperationType.Items.Add("固定资产折旧")
                cmbJOperationType.Items.Add("固定资产变卖")
                cmbJOperationType.Items.Add("待摊费用发生")
                cmbJOperationType.Items.Add("待摊费用摊销")
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            ' The handler panel is relabelled as a salesperson choice for 120700, and the checker,
            ' inputter and include-cancelled panels are switched off.
            Case 120700 '零售单据结转凭证 
                Me.Text = "零售单据结转凭证"
                lblJHandleID.Text = "营 业 员："
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJInputrID, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            Case 151500 '联营代销结算单
                Me.Text = "联营代销结算单查询"
                PSingleDisplay(Me.pnlJSupClientID, True)
                PSingleDisplay(Me.pnlJSettlementID, False)
                PSingleDisplay(Me.pnlJSheetNumber, False)
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlJOperationType, True)
                cmbJOperationType.Items.Clear()
                cmbJOperationType.Items.Add("全部")
                cmbJOperationType.Items.Add("联营")
                cmbJOperationType.Items.Add("代销")
                ' Defaults to "全部", the first entry added above.
                cmbJOperationType.SelectedIndex = 0
                PSingleDisplay(Me.pnlJBuildState, True) : cmbJBuildState.SelectedIndex = 0

            ' 1509 hides the amount and handler panels and starts the approval state on its first
            ' entry.
            Case 1509 '交班清款单查询
                Me.Text = "交班清款单查询"
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJChkState, True)
                cmbJChkState.SelectedIndex = 0
            ' The department panel is off for 1950. The OK handler's middle Select has an empty
            ' 1950 case, so no department default is added. This branch is the only one that
            ' switches on the title, area, brand, agency and description panels.
            Case 1950 '市场调查记录
                Me.Text = "市场调查记录查询"
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJDeptID, False)
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJBillCode, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlJTitle, True)
                PSingleDisplay(Me.pnlJHandleName, True)
                PSingleDisplay(Me.pnlJArea, True)
                PSingleDisplay(Me.pnlJDescribe1, True)
                PSingleDisplay(Me.pnlJDescribe2, True)
                PSingleDisplay(Me.pnlJBrand, True)
                PSingleDisplay(Me.pnlJAgency, True)
                PSingleDisplay(Me.pnlJDescribe, True)
            ' 1951 only sets the title, hides the amount panel and relabels the handler as an
            ' inspector. All other panels keep their state.
            Case 1951
                Me.Text = "质检单记录查询"
                PSingleDisplay(Me.pnlJBillAmt, False)
                lblJHandleID.Text = "检 验 人："


            ' 1902 hides three panels. In the OK handler it falls to Case Else and gets " and
            ' JBillType = 1902". 1903 below has an empty suffix case there, so it gets no
            ' bill-type filter.
            Case 1902
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
            Case 1903
                PSingleDisplay(Me.pnlJBillCode, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJMemo, False)
            ' 1215 switches off both bank panels, the amount panel and the bill code panel, and
            ' switches the handler panel on.
            Case 1215
                Me.Text = "序列号转换单查询"
                PSingleDisplay(Me.pnlJPayBankID, False)
                PSingleDisplay(Me.pnlJCollectBankID, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJBillCode, False)
                PSingleDisplay(Me.pnlJHandleID, True)
            ' 1409 is left out of every TBillInfo list built above and has its own panel set here.
            ' That set adds the goods-code and goods panels, with details read from TPosAdjGrid.
            Case 1409
                Me.Text = "货品调价单浏览"
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
                PSingleDisplay(Me.pnlJInputrID, False)
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlJCollectBankID, False)
                PSingleDisplay(Me.pnlJGoodsCode, True)
                PSingleDisplay(Me.pnlJGoodsID2, True)
                ' Goods price adjustment browsing reads details from TPosAdjGrid.
                sGridTName = "TPosAdjGrid"
            ' Load puts 1906 in mode 0 in an empty case, so that search gets no slot 20 use
            ' filter. The card-code panel is switched on while the department and stock panels are
            ' off.
            Case 1906
                Me.Text = "积分兑换储值金额查询"
                PSingleDisplay(Me.pnlJStockID, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlJCardCode, True)
                PSingleDisplay(Me.pnlJDeptID, False)
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)
            ' In the OK handler, 1415 sets slot 1 to 0, so a department choice never becomes a
            ' filter for it. In the first file, btnJDeptID_Click copies the chosen JDeptID into
            ' iSeekDeptID for 1415 instead.
            Case 1415
                Me.Text = "提成方式查询"
                PSingleDisplay(Me.pnlJBillAmt, False)
            ' The OK handler sets slot 92 on for 30908 and appends JTicketType<>-1 and
            ' JBillType=0. Load leaves slot 20 empty for this kind. The department and both date
            ' panels are switched on here for the range it still builds.
            Case 30908
                Me.Text = "Excel资料查询"
                PSingleDisplay(Me.pnlJExcelModel, True)
                ' This panel goes to the bottom of the z-order right after it is switched on.
                pnlJExcelModel.SendToBack()
                PSingleDisplay(Me.pnlJDeptID, True)
                PSingleDisplay(Me.pnlJBillDate1, True)
                PSingleDisplay(Me.pnlJBillDate2, True)
                PSingleDisplay(Me.pnlJHandleID, False)
                PSingleDisplay(Me.pnlJBillCode, False)
                PSingleDisplay(Me.pnlJInputrID, False)
                PSingleDisplay(Me.pnlJMemo, False)
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlJChkrID, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)

            Case 1415
                Me.Text = "提成方式单据浏览"
                PSingleDisplay(Me.pnlJBillAmt, False)
                PSingleDisplay(Me.pnlInCludeCanBill, False)

        End Select
        ' This runs after the Select, so it sees iBillFunctionID as the cases left it. The
        ' iSeekType 3 branches of 1501, 1502, 1513, 1514 and 1515 replace it with 1101 or 1201, so
        ' those searches still get the department filter here.
        If iSeekType = 1 Or iSeekType = 3 Then
            ' 1303 and 1203 are kept out of the current-department filter. In mode 1, 1203 sets
            ' index 8 on JSecondDeptID instead. When 1507 switches to 1303 it sets index 1 itself.
            ' When 1508 switches to 1303, no JDeptID condition is set at all.
            If iBillFunctionID <> 1303 And iBillFunctionID <> 1203 Then
                ' iJID(1) and sSelectCondition(1) go together: the id and the SQL fragment must
                ' name the same department.
                iJID(1) = ClientPara.iCurBillDeptID
                ' The fragment starts with " and " so it is appended to a WHERE clause built
                ' elsewhere. With iCurBillDeptID = 12 it reads " and JDeptID = 12".
                sSelectCondition(1) = " and JDeptID = " & ClientPara.iCurBillDeptID
            End If
        End If
    End Sub

End Class
