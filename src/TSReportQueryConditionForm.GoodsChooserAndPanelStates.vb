' Sets up the report query condition form for the report in iReportJID. It fills the status,
' department-type and bill-type combos with report-specific choices. It hides the bill-query and
' group-by controls, and opens a goods browser filtered by department. When
' BasicClientData.iDALPara(3) is 80008 or 80009, it pins the query to the client's own department
' and sometimes its stock. State is shared through the iJID id array and the parallel
' sSelectCondition SQL-fragment array: slot 1 is department, 2 is stock, 15 is goods and 18 is the
' input user.
Imports ClientDataManage
Partial Public Class TSReportQueryConditionForm
    Inherits TSBillQueryConditionForm
    '供选用的报表ID

    Private Sub PGoodsChooseForm()
        ' Opens the goods browser and keeps the chosen row in oRecRow. Its filter is built from
        ' department type and the department held in iJID(1).
        Dim oGoodsBrowseForm As New GoodsBrowseForm
        oGoodsBrowseForm.bPressQuickKey = True
        ' iJID(15) of zero means no goods condition is stored, so only the department filter
        ' applies. Otherwise the stored goods fragment is put in front of it.
        If iJID(15) = 0 Then
            oGoodsBrowseForm.sRecSeleCon = PGetInSupGoodsCon(Me.iDeptType, iJID(1))
        Else
            oGoodsBrowseForm.sRecSeleCon = Me.sSelectCondition(15) + PGetInSupGoodsCon(Me.iDeptType, iJID(1))
        End If
        ' Only when the department-goods parameter is 1 is the browser also tied to the selected
        ' department's id.
        If ClientPara.iDeptGoods = 1 Then
            oGoodsBrowseForm.iJVID = iJID(1)
        End If
        oRecRow = PUseBrowseForm(oGoodsBrowseForm, 0, 2)
    End Sub
    Private Sub PHideControl()
        ' Empties the bill-query group. The group-by group is hidden as a whole and its children
        ' are hidden too.
        oControlFix.PHideAllControlsOfContainer(grbBillQuery)

        PSingleDisplay(grbGroupBy, False)
        oControlFix.PHideAllControlsOfContainer(grbGroupBy)
    End Sub
    Private Sub PDispEndAmtStatus()
        ' Items are added without clearing first, so this expects an empty combo. A second call
        ' would list every option twice.
        PSingleDisplay(pnlStatus, True)
        lblStatus.Text = "余额状况："
        cmbStatus.Items.Add("全部")
        cmbStatus.Items.Add("余额为零")
        cmbStatus.Items.Add("余额非零")
        cmbStatus.Text = "全部"
    End Sub
    Private Sub PDispShiftClrStatus()
        PSingleDisplay(pnlStatus, True)
        ' Unlike the end-amount and stock variants, this clears the combo first, so it can run
        ' after another status setup.
        cmbStatus.Items.Clear()
        lblStatus.Text = "清款状态："
        cmbStatus.Items.Add("全部")
        cmbStatus.Items.Add("已清款")
        cmbStatus.Items.Add("未清款")
        cmbStatus.Text = "全部"
    End Sub
    Private Sub PDispStockStatus()
        PSingleDisplay(pnlStatus, True)
        ' Report 61807 fills different options and preselects index 2, the third entry, by index.
        ' Every other report selects the first entry by its text.
        If Me.iReportJID = 61807 Then
            lblStatus.Text = "库存状况："
            cmbStatus.Items.Add("全部")
            cmbStatus.Items.Add("合理")
            cmbStatus.Items.Add("不合理")
            cmbStatus.SelectedIndex = 2
        Else
            lblStatus.Text = "库存状况："
            cmbStatus.Items.Add("全部")
            cmbStatus.Items.Add("库存为零")
            cmbStatus.Items.Add("库存非零")
            cmbStatus.Text = "全部"
        End If

    End Sub
    Private Sub PDispDeptType()
        ' Cleared first so that repeated calls do not stack entries.
        cmbJDeptType.Items.Clear()
        Select Case iReportJID
            ' For these reports the panel's visibility is left unchanged and the combo stays
            ' empty.
            Case 61851, 61203, 170201
            Case 61220, 61221
                pnlJDeptType.Visible = True
                cmbJDeptType.Items.Add("自营机构")
                cmbJDeptType.Items.Add("加盟供应商")

            Case 61211, 61518, 61519, 61213, 61212, 61214, 61215, 61216, 61311
                pnlJDeptType.Visible = True
                cmbJDeptType.Items.Add("自营机构")
                cmbJDeptType.Items.Add("加盟分销商")
                cmbJDeptType.Items.Add("加盟供应商")

            Case 61105, 61520, 61521
                pnlJDeptType.Visible = True
                cmbJDeptType.Items.Add("自营机构")
                cmbJDeptType.Items.Add("加盟分销商")
                cmbJDeptType.Items.Add("加盟供应商")

            ' The only case that offers the extra internal-department entry, along with an "all"
            ' default.
            Case 61701, 61702, 61703, 61704
                pnlJDeptType.Visible = True
                cmbJDeptType.Items.Add("全部")
                cmbJDeptType.Items.Add("自营机构")
                cmbJDeptType.Items.Add("加盟分销商")
                cmbJDeptType.Items.Add("加盟供应商")
                cmbJDeptType.Items.Add("内部部门")
                cmbJDeptType.Text = "全部"
            Case 61305, 61306, 31210, 31215, 61225, 61226
                pnlJDeptType.Visible = True
                cmbJDeptType.Items.Add("自营机构")
                cmbJDeptType.Items.Add("加盟分销商")
                cmbJDeptType.Items.Add("加盟供应商")
            Case 61901, 61980, 61322
                pnlJDeptType.Visible = True
                cmbJDeptType.Items.Add("自营机构")
                cmbJDeptType.Items.Add("加盟分销商")
                cmbJDeptType.Items.Add("加盟供应商")
                ' After filling, the default department type is chosen from the client's own
                ' department id.
                PDispDefaultDeptType(ClientPara.iDeptID)
            ' Any report not listed gets the "all" entry plus the three standard types, with "all"
            ' preselected.
            Case Else
                pnlJDeptType.Visible = True
                cmbJDeptType.Items.Add("全部")
                cmbJDeptType.Items.Add("自营机构")
                cmbJDeptType.Items.Add("加盟分销商")
                cmbJDeptType.Items.Add("加盟供应商")
                cmbJDeptType.Text = "全部"
        End Select
    End Sub
    Private Sub PDispControlByPos()
        Dim oRow As DataRow
        Dim oData As DataSet
        ' In these two modes the user cannot pick department, stock or scope. The department id is
        ' forced to the client's own before the per-report adjustments run.
        If BasicClientData.iDALPara(3) = 80008 _
        Or BasicClientData.iDALPara(3) = 80009 Then
            PSingleDisplay(pnlJDeptType, False)
            PSingleDisplay(pnlJDeptID, False)
            PSingleDisplay(pnlJStockID, False)
            PSingleDisplay(pnlDeptScope, False)
            iJID(1) = ClientPara.iDeptID
            Select Case iReportJID
                Case 61804
                    ' Report 61804 also fixes the stock. It writes matching SQL fragments into
                    ' slots 1 and 2 so that the filter agrees with the ids.
                    sJStockID = CStr(ClientPara.iStockID)
                    sJDeptID = CStr(ClientPara.iDeptID)
                    iJID(1) = ClientPara.iDeptID
                    sSelectCondition(1) = " and JDeptID in (" & ClientPara.iDeptID & ")"
                    sSelectCondition(2) = " and JStockID = " & ClientPara.iStockID
                    iJID(2) = ClientPara.iStockID
                ' Report 61805 keeps only the common department lock and shows no machine label.
                Case 61805
                Case 61904
                    ' Reads the current user's record. If the user's group is 7, the input-person
                    ' field is locked to that user's name. Single quotes in the name are doubled
                    ' before it goes into the SQL fragment.
                    oData = UISupportForm.objClientData.PRunSelectCmd("select * from tuser where jid=" & iUserID, True)
                    If Not oData Is Nothing AndAlso oData.Tables(0).Rows.Count > 0 Then
                        oRow = oData.Tables(0).Rows(0)

                        If oRow("JUserGroupID") = 7 Then
                            idxJInputrID.Enabled = False
                            idxJInputrID.Text = CStr(oRow("JUserName"))
                            iJID(18) = iUserID
                            sSelectCondition(18) = " and JUserName='" & Replace(CStr(oRow("JUserName")), "'", "''") & "'"
                        End If
                    End If
                    ' Shows the machine number beside the user restriction.
                    PSingleDisplay(lblJMachineID, True)
                    lblJMachineID.Text = "台　　号：　" & ClientPara.iMachineID
                Case 61902
                    ' Report 61902 switches to a handler, class, goods and brand layout. Of the
                    ' grouping radios, only handler and brand are shown.
                    iJID(1) = ClientPara.iDeptID
                    PSingleDisplay(pnlJDeptID, False)
                    PSingleDisplay(pnlDeptScope, False)
                    PSingleDisplay(pnlJHandleID, True)
                    PSingleDisplay(pnlJClassID, True)
                    PSingleDisplay(pnlJGoodsID, True)
                    PSingleDisplay(pnlJBrandID, True)

                    PSingleDisplay(pnlJPlace, False)
                    PSingleDisplay(rdbJDeptID, False)

                    PSingleDisplay(rdbJHandleID, True)
                    PSingleDisplay(rdbJClassID, False)
                    PSingleDisplay(rdbJMonth, False)
                    PSingleDisplay(rdbJStockID, False)
                    PSingleDisplay(rdbJCustomID, False)
                    PSingleDisplay(rdbJBrandID, True)
                    PSingleDisplay(pnlJSupplierID, False)
                    PSingleDisplay(rdbJSupClientID, False)
                    PSingleDisplay(rdbJSupplierID, False)
                    PSingleDisplay(pnlSaleMethod, False)
                    PSingleDisplay(pnlGoodsFreeze, False)
                    PSingleDisplay(pnlJCardCode, False)

                ' Every other report only shows the machine number label.
                Case Else
                    PSingleDisplay(lblJMachineID, True)
                    lblJMachineID.Text = "台　　号：　" & ClientPara.iMachineID
            End Select

        End If
    End Sub
    Private Sub PDispBillType()
        ' Cleared first. The card case clears again for the single-entry variant.
        cmbJBillName.Items.Clear()
        Select Case iReportJID
            Case 61833, 61834
                pnlJBillName.Visible = True
                ' BeginUpdate and EndUpdate suspend repainting while the three entries are added.
                cmbJBillName.BeginUpdate()
                cmbJBillName.Items.Add("盘盈单")
                cmbJBillName.Items.Add("盘亏单")
                cmbJBillName.Items.Add("全部")
                cmbJBillName.Text = "全部"
                cmbJBillName.EndUpdate()
            ' Reports 61303 and 61301 relabel the combo as executing bills and preselect their
            ' first bill kind.
            Case 61303
                pnlJBillName.Visible = True
                cmbJBillName.Items.Add("内部采购单")
                cmbJBillName.Items.Add("调拨送货单")
                cmbJBillName.Items.Add("内部销售单")
                cmbJBillName.Text = "内部采购单"
                lblJBillName.Text = "执行单据："
            Case 61301
                pnlJBillName.Visible = True
                cmbJBillName.Items.Add("采购入库")
                cmbJBillName.Items.Add("入库单")
                cmbJBillName.Items.Add("受托入库单")
                cmbJBillName.Text = "采购入库"
                lblJBillName.Text = "执行单据："
            Case 61915, 61916
                pnlJBillName.Visible = True
                ' When iVerID is 10, a single card type is offered. Otherwise an "all" choice
                ' comes first and is preselected.
                If SystemShare.SystemPara.iVerID = 10 Then
                    cmbJBillName.Items.Clear()
                    cmbJBillName.Items.Add("美容卡")
                    cmbJBillName.Text = "美容卡"
                Else
                    cmbJBillName.Items.Add("全部")
                    cmbJBillName.Items.Add("会员卡")
                    cmbJBillName.Items.Add("储值卡")
                    cmbJBillName.Text = "全部"
                End If
                lblJBillName.Text = "卡类型："
                ' For card reports the department label is renamed as well, to the
                ' consuming-organization caption.
                lblJDeptID.Text = "消费机构"
        End Select
    End Sub
End Class
