Imports ClientDataManage
Imports SystemShare

Partial Public Class TSReportQueryConditionForm
    Inherits TSBillQueryConditionForm

#Region "根据报表的选择显示不同的查询条件纬度"
    ''' <summary>
    ''' Shows only the filter panels and grouping choices that the report in iReportJID uses, and
    ''' fills their starting values. A report ID matched by no Case falls into the empty Case Else
    ''' and gets only the common steps before and after the Select. Captions, flags and combo
    ''' selections changed by a case are not reset by this method. Running it again for another
    ''' report keeps the earlier changes unless the new case sets its own.
    ''' </summary>
    Private Sub PChooseReport()

        ' dtpT is used only by the bank daily report case.
        Dim dtpT As DateTime

        ' PDispDeptType and PDispSupClientType run for every report before the Select. A case that
        ' later sets the same control, such as hiding pnlJDeptType, overrides what they did.
        PDispDeptType()

        PDispSupClientType()
        ' VB runs only the first Case whose list contains iReportJID. An ID placed in two Case
        ' lists would get only the earlier block.
        Select Case iReportJID
            ' Asset-card query: a year-month range, department and asset code, with pnlJDeptType
            ' hidden. Unlike the 61846 status query below, it sets no TabIndex values, so the Tab
            ' order among these panels is whatever they already carried. Both asset cases fill all
            ' four year and month boxes with the current period, so the range starts as one month.
            Case 61847   '资产查询――金蝶新版资产卡片
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJFixAssetID, True)  '资产代码
                PSingleDisplay(pnlJDeptType, False)
                ' Start and end both get the current year and month, so the query opens on a
                ' one-month range. The other cases that fill all four boxes start the same way.
                txtJYear1.Text = iCurrentYear.ToString()
                txtJYear2.Text = iCurrentYear.ToString()
                txtJMonth1.Text = iCurrentMonth.ToString()
                txtJMonth2.Text = iCurrentMonth.ToString()

            ' Asset status query: the 61847 set plus class, using-department, depreciation-method
            ' and asset-state filters. pnlJFixClassID, pnlJUseDept, pnlJDepreciationMethod and
            ' pnlJUseStateID are shown by no other case in this method, so these filters exist
            ' only for this report.
            Case 61846   '资产查询――金蝶新版 状态查询
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJFixClassID, True)
                PSingleDisplay(pnlJFixAssetID, True)  '资产代码
                PSingleDisplay(pnlJUseDept, True)
                PSingleDisplay(pnlJDepreciationMethod, True)
                PSingleDisplay(pnlJUseStateID, True)  '固定资产状态
                PSingleDisplay(pnlJDeptType, False)

                ' TabIndex orders controls only among siblings of the same parent. These numbers
                ' set the Tab order of the asset filter panels only where they share a container.
                pnlJYearMonth1.TabIndex = 0
                pnlJYearMonth2.TabIndex = 1
                pnlJDeptID.TabIndex = 2
                pnlJFixClassID.TabIndex = 3
                pnlJFixAssetID.TabIndex = 4
                pnlJUseDept.TabIndex = 5
                pnlJDepreciationMethod.TabIndex = 6
                ' pnlJUseStateID gets 8, and no panel in this list gets 7. Tab still visits the
                ' listed panels in this order. A sibling in the same container that already holds
                ' TabIndex 7 is reached between the depreciation and state panels.
                pnlJUseStateID.TabIndex = 8
                txtJYear1.Text = iCurrentYear.ToString()
                txtJYear2.Text = iCurrentYear.ToString()
                txtJMonth1.Text = iCurrentMonth.ToString()
                txtJMonth2.Text = iCurrentMonth.ToString()

            ' Loss detail query: department, customer ID and pnlEmpName, with the department label
            ' changed to 所属机构. No date or year-month panel is shown by this case. The label change
            ' persists into later reports that show pnlJDeptID without setting their own caption.
            Case 61921   '资产查询――报损明细表
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJCustomID, True)  '客户编号
                lblJDeptID.Text = "所属机构："

                PSingleDisplay(pnlEmpName, True)

            ' The general ledger first splits on iReportType. Type 1 uses bill dates with account
            ' filters, type 3 uses year-month with department grouping, and any other type gets
            ' only the year-month pair. The lines after the inner Select apply to every type.
            Case 170201   '总帐表
                Select Case iReportType
                    Case 1   '科目总帐表
                        PSingleDisplay(pnlJBillDate1, True)
                        PSingleDisplay(pnlJBillDate2, True)
                        PSingleDisplay(pnlJAccountID, True)
                        PSingleDisplay(pnlAccLevelID, True)  '科目明细级次（前几级）
                        ' As with every SelectedIndex = 0 in this method, cmbAccLevelID must
                        ' already hold at least one item. Type 1 opens the level on its first
                        ' entry. 61751, 61754, 61752 and 61753/61763 reset the same combo the same
                        ' way.
                        cmbAccLevelID.SelectedIndex = 0
                        ' pnlOrientation is shown by no other case in this method, so only type 1
                        ' of the general ledger offers it.
                        PSingleDisplay(pnlOrientation, True)  '横向展开

                    Case 3   '科目汇总表
                        PSingleDisplay(pnlJYearMonth1, True)
                        PSingleDisplay(pnlJYearMonth2, True)
                        PSingleDisplay(grbGroupBy, True)
                        PSingleDisplay(rdbJDeptID, True)
                        ' Department is the only grouping shown for type 3 and is checked as its
                        ' default.
                        rdbJDeptID.Checked = True

                    Case Else
                        PSingleDisplay(pnlJYearMonth1, True)
                        PSingleDisplay(pnlJYearMonth2, True)


                End Select
                ' These steps apply to every iReportType of 170201, after the type-specific
                ' panels.
                PSingleDisplay(pnlJDeptID, True)
                ' pnlJDeptID is shown here for all three ledger types. The closing
                ' PDispDefaultDept step can therefore run for 170201 whatever iReportType is,
                ' provided every container around the panel is visible at that point.
                PSingleDisplay(pnlIncludeNoMarkBill, True)
                ' The include box starts checked for every type of 170201. Cases that show
                ' pnlIncludeNoMarkBill without setting Checked, such as 61751, 61752 or 61770,
                ' keep whatever state the box already had when they run.
                chkIncludeNoMarkBill.Checked = True
                ' The year and month boxes are filled even for type 1, which shows bill-date
                ' pickers instead of the year-month panels.
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth

                ' The end year can be changed only from code. A ReadOnly TextBox is drawn with the
                ' control background colour by default, so White keeps it looking like the
                ' editable boxes.
                txtJYear2.ReadOnly = True
                txtJYear2.BackColor = System.Drawing.Color.White

                ' Only this report replaces the form caption. Every other report keeps whatever
                ' caption the form already had.
                Me.Text = "设置报表查询条件"

            ' Stock ledger in distribution mode: a year-month range, department with the client's
            ' default department type, department scope, then the stock, class, goods, supplier,
            ' brand, freeze, code and model filters. Stock status is set up last among the panels.
            ' 61801 below is the shorter production-mode variant.
            Case 61803   '库存总帐（经销模式）
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                PSingleDisplay(pnlJDeptID, True)
                ' The client's own department, ClientPara.iDeptID, is passed after pnlJDeptID is
                ' shown. Cases that call this keep that order.
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlDeptScope, True)
                ' SelectedIndex = 0 needs at least one item in the combo, or it throws. Nothing in
                ' this method fills cmbDeptScope, so every case that resets the scope this way
                ' relies on items already being in place.
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJSupplierID, True)
                PSingleDisplay(pnlJBrandID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                ' PDispStockStatus is called after all the goods filters are shown. 61805,
                ' 61802/61806 and 61807 call it at a similar point, after their own filters.
                PDispStockStatus()
                ' The Integer values go into Text by implicit conversion and give the same digits
                ' as the ToString calls in the asset cases.
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth

            ' Production-mode stock ledger: the same period and department setup as 61803, but
            ' only the stock, class and goods filters. There is no department scope, no supplier
            ' or brand filter and no PDispStockStatus call.
            Case 61801   '库存总帐（生产模式）
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth

            ' Dealings ledger: date pickers instead of the year-month pair, so the year and month
            ' boxes are not filled. Department, default department type, scope, stock and the
            ' goods filters follow. pnlJSupClientID is shown without a caption change, so
            ' lblJSupClientID keeps whatever text it already had.
            Case 61844   '往来总帐表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlDeptScope, True)
                PSingleDisplay(pnlJStockID, True)
                ' The scope is reset after pnlJStockID rather than straight after pnlDeptScope.
                ' SelectedIndex does not depend on visibility or on sibling panels, so this
                ' position gives the same result as resetting it earlier.
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJBrandID, True)
                PSingleDisplay(pnlJModel, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJSupClientID, True)

            ' Customer receivables: bill dates, department with pnlJDeptType hidden, the client
            ' field relabelled for customers, then the class, goods, brand, model, freeze and code
            ' filters. The order of iDeptType reset and default-type call below decides the
            ' iDeptType this report keeps.
            Case 61845   '应收应付帐－客户
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJDeptType, False)
                ' iDeptType is reset before PDispDefaultDeptType runs, so any value that call
                ' writes to iDeptType is the one kept.
                iDeptType = -1
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "客    户："
                ' The scope is reset to its first entry although this case does not show
                ' pnlDeptScope, so the hidden scope still holds that entry.
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJBrandID, True)
                PSingleDisplay(pnlJModel, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)

            ' Sales-stock-inventory summary with no date or year-month panel: a locked department
            ' scope, a wide goods filter set including place and goods attribute, trade-version
            ' extras, stock status, and a grouping box with stock as the default. 61823 further
            ' down is a close copy with fewer options.
            Case 61805   '进销存总帐表__珠宝，项目调试
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                ' Disabling the panel locks the scope at the first entry chosen just above; the
                ' user can see it but not change it.
                pnlDeptScope.Enabled = False
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJSupplierID, True)
                PSingleDisplay(pnlJBrandID, True)
                PSingleDisplay(pnlJPlace, True)
                PSingleDisplay(pnlJModel, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJGoodsAttribute, True)   '新增商品属性条件
                ' Season and sex filters appear only under trade version 6, and cmbJSex then opens
                ' on its first entry.
                If iTradeVer = 6 Then
                    PSingleDisplay(pnlJSeasonID, True)
                    PSingleDisplay(pnlJSex, True)
                    ' cmbJSex must already hold at least one item here, as in every case that
                    ' resets it under trade version 6. The same reset appears in 61823, 61204,
                    ' 61325, 61315/62301, 61227, 61326, 61902, 61918 and 61219.
                    cmbJSex.SelectedIndex = 0
                    ' Department-and-size grouping needs both trade version 6 and iStockCostMethod
                    ' 0.
                    If iStockCostMethod = 0 Then
                        ' rdbJDeptAndSizeID is shown by no other case, so department-and-size
                        ' grouping exists only for 61805.
                        PSingleDisplay(rdbJDeptAndSizeID, True)
                    End If
                End If
                ' Stock status is set up after the trade-version extras and before the grouping
                ' box. The sibling case 61823 does not call PDispStockStatus.
                PDispStockStatus()
                PSingleDisplay(grbGroupBy, True)
                ' When iDALPara(3) is 80008 or 80009, the by-department grouping is left out. The
                ' 61823 case repeats the same test, so the two must change together.
                If Not (BasicClientData.iDALPara(3) = 80008 Or BasicClientData.iDALPara(3) = 80009) Then   '20100716
                    PSingleDisplay(rdbJDeptID, True)
                End If

                ' Exactly one of these two radios is added: class grouping outside trade version
                ' 6, rdbJAuxAttID2 under it.
                If iTradeVer <> 6 Then
                    PSingleDisplay(rdbJClassID, True)
                Else
                    PSingleDisplay(rdbJAuxAttID2, True)
                    ' The caption change sticks on rdbJAuxAttID2, because nothing in this method
                    ' sets it back.
                    rdbJAuxAttID2.Text = "按竖排方式"
                End If
                ' The stock grouping radio is shown after both trade-version branches, so it is
                ' present whichever of the two radios above was added.
                PSingleDisplay(rdbJStockID, True)

                ' Checking a radio button clears the others in the same container, so stock
                ' grouping becomes the single default.
                rdbJStockID.Checked = True

            ' Stock goods detail ledger: dates, department with default type, then the goods,
            ' model, name and code filters. Class, supplier and brand are passed False, so they
            ' end hidden even if an earlier report in the same form left them shown.
            Case 61909   '仓库商品明细帐
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJClassID, False)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJSupplierID, False)
                PSingleDisplay(pnlJBrandID, False)
                PSingleDisplay(pnlJModel, True)
                ' pnlJGoodsName is shown only here and in the 61230 case.
                PSingleDisplay(pnlJGoodsName, True)
                PSingleDisplay(pnlJGoodsCode, True)

            ' Near copy of 61805, with the same locked scope and the same iDALPara(3) test. It has
            ' no goods attribute panel, no PDispStockStatus, no department-and-size radio and no
            ' class or AuxAtt radio. The freeze, code and model filters are shown at the end of
            ' the case.
            Case 61823
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                ' Same locked scope as the 61805 case: first entry, panel disabled.
                pnlDeptScope.Enabled = False
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJSupplierID, True)
                PSingleDisplay(pnlJBrandID, True)
                PSingleDisplay(pnlJPlace, True)
                If iTradeVer = 6 Then
                    PSingleDisplay(pnlJSeasonID, True)
                    PSingleDisplay(pnlJSex, True)
                    cmbJSex.SelectedIndex = 0
                End If
                PSingleDisplay(grbGroupBy, True)
                If Not (BasicClientData.iDALPara(3) = 80008 Or BasicClientData.iDALPara(3) = 80009) Then   '20100716
                    PSingleDisplay(rdbJDeptID, True)
                End If
                PSingleDisplay(rdbJStockID, True)
                rdbJStockID.Checked = True
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
            ' Income ledger pair: dates, bill code, department, scope, handler, supplier or
            ' customer, settlement and sheet number. No default department type is applied and no
            ' grouping box is shown. The If below is the only difference between the two IDs.
            Case 61501, 61502            '收入帐
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJBillCode, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)

                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJSettlementID, True)
                PSingleDisplay(pnlJSheetNumber, True)
                ' Within the shared case, only 61502 gets the customer caption and the client
                ' scope. 61501 leaves lblJSupClientID as it was.
                If iReportJID = 61502 Then
                    lblJSupClientID.Text = "客    户："
                    PSingleDisplay(pnlClientScope, True)
                    cmbClientScope.SelectedIndex = 0
                End If
            ' Cash daily: the False calls hide bill code, handler, supplier/client and sheet
            ' number, which are the panels the 61501/61502 case shows. What remains is dates,
            ' department, scope and settlement.
            Case 61229  '现金日报
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJBillCode, False)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, False)
                PSingleDisplay(pnlJSupClientID, False)
                PSingleDisplay(pnlJSettlementID, True)
                PSingleDisplay(pnlJSheetNumber, False)
            ' Income summaries by customer for four IDs: dates, department, scope, handler and
            ' supplier/customer, with six grouping radios. The goods radio is not among them, and
            ' customer grouping is the default for all four IDs.
            Case 61504, 61503, 61512, 61511             '收入帐,按客户汇总
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJSupClientID, True)
                PSingleDisplay(rdbJHandleID, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJAreaID, True)
                PSingleDisplay(rdbJBillDate, True)
                PSingleDisplay(rdbJSettlementID, True)
                ' Customer grouping is checked after the six radios are shown, and nothing later
                ' in the case checks another radio, so it is the starting choice.
                rdbJSupClientID.Checked = True

                ' Of the four IDs here, only 61504 gets the customer caption and the client scope.
                If iReportJID = 61504 Then
                    lblJSupClientID.Text = "客    户："
                    PSingleDisplay(pnlClientScope, True)
                    cmbClientScope.SelectedIndex = 0
                End If
            ' Receivables summary by customer. PDispDefaultDeptType runs for both IDs. Everything
            ' inside the two If blocks below belongs to 61515, so 61505 ends with only dates,
            ' department and pnlJSupClientID.
            Case 61505, 61515   '应收帐汇总（按客户）
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                ' The scope panel, and below it the bill-type list and client scope, are added
                ' only for 61515. 61505 shows just dates, department and pnlJSupClientID.
                If iReportJID = 61515 Then   '新增按机构账
                    PSingleDisplay(pnlDeptScope, True)
                    cmbDeptScope.SelectedIndex = 0
                End If
                PSingleDisplay(pnlJSupClientID, True)
                If iReportJID = 61515 Then   '新增按机构账
                    lblJSupClientID.Text = "客    户："
                    ' The bill-type list comes from TBillInfo, limited to the JIDs in the where
                    ' clause and ordered by JID. A row with JID 0 and JName 全部 is inserted at
                    ' position 0, so it becomes the first entry and the combo opens on it. JID 0
                    ' is not in the queried list, so it cannot clash with a real row.
                    oTempDataset = UISupportForm.objClientData.PSelectByOrderFieldsWithCut("TBillInfo", " JID,JName ", " where JID in (1201,1199,1402,1209,1207) ", " order by JID ", True)
                    ' NewRow builds a row with the table's columns that is not yet part of Rows.
                    ' It joins the table only through InsertAt, which also puts it at the top of
                    ' the list.
                    objRow = oTempDataset.Tables(0).NewRow
                    objRow("JID") = 0
                    objRow("JName") = "全部"
                    oTempDataset.Tables(0).Rows.InsertAt(objRow, 0)
                    ' DisplayMember is set after DataSource. No ValueMember is set, so
                    ' SelectedValue returns the chosen row's DataRowView rather than its JID.
                    cmbJBillName.DataSource = oTempDataset.Tables(0)
                    cmbJBillName.DisplayMember = "JName"
                    PSingleDisplay(pnlJBillName, True)
                    PSingleDisplay(pnlClientScope, True)
                    cmbClientScope.SelectedIndex = 0
                End If

            ' Brand sales: dates, department with scope, customer, class and goods filters, four
            ' grouping radios with goods as the default, and the client scope. The customer
            ' caption is written here for this single ID without any test.
            Case 61205          '品牌销售情况表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJSupClientID, True)
                PSingleDisplay(rdbJAreaID, True)
                lblJSupClientID.Text = "客    户："
                ' Goods grouping is checked before the optional brand, class and price-range
                ' radios are shown, and none of them is checked afterwards. Goods therefore stays
                ' the default whether or not iCostMethodID is 0.
                rdbJGoodsID.Checked = True
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                PSingleDisplay(pnlClientScope, True)
                cmbClientScope.SelectedIndex = 0
                ' Brand, class and price-range grouping appear only when ClientPara.iCostMethodID
                ' is 0.
                If ClientPara.iCostMethodID = 0 Then
                    PSingleDisplay(rdbJBrandID, True)
                    PSingleDisplay(rdbJClassID, True)
                    ' rdbJPriceRange is shown by no other case in this method.
                    PSingleDisplay(rdbJPriceRange, True)
                End If

            ' Cashier receipt statistics: dates, department with scope, class, goods, stock,
            ' freeze, code, model, machine and inputer filters. Four grouping radios are shown,
            ' with goods as the default.
            Case 61836          '收款员领取小票统计
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJClassID, True)
                PSingleDisplay(rdbJHandleID, True)
                PSingleDisplay(pnlJStockID, True)
                ' The shared handler radio is recaptioned 按收款员 for this report.
                rdbJHandleID.Text = "按收款员"
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

                PSingleDisplay(pnlJMachineID, True)
                PSingleDisplay(pnlJInputrID, True)
                ' The inputer label becomes 收 款 员, matching the handler radio recaptioned 按收款员
                ' above, so the filter and the grouping read the same way.
                lblJInputrID.Text = "收 款 员："
                ' The machine list is filled after pnlJMachineID is shown; the same order is used
                ' in the other cases that show machines.
                PDisMachineList()
                ' Goods grouping is checked last in this case, after the machine list has been
                ' filled.
                rdbJGoodsID.Checked = True

            ' Purchase detail: dates, department with scope, handler, supplier class, supplier,
            ' the goods filters, purchase-sale method and brand. Six grouping radios are shown,
            ' plus two more under trade version 6, and a purchase-side bill-type list is bound.
            ' Goods grouping is the default.
            Case 61103          '采购明细表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientClassID, True)  '20090915 供货直供
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJHandleID, True)
                PSingleDisplay(rdbJSupClientID, True)
                PSingleDisplay(rdbJAreaID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJGoodsAttribute, True)  '20090915  通过过滤商品类型来判断进货单 费用单
                PSingleDisplay(pnlJModel, True)
                ' This case does not set lblJPurchSaleMethod, so the panel shows whatever label it
                ' already carries. 61204, 61206, 61208 and 61211 write 销售方式 into it, and that text
                ' stays for later reports.
                PSingleDisplay(pnlJPurchSaleMethod, True)
                PSingleDisplay(pnlJBrandID, True)
                PSingleDisplay(rdbJSupplierID, True)
                ' Purchase-side bill-type list: only the four JIDs in this clause, again led by
                ' the JID 0 row 全部.
                oTempDataset = UISupportForm.objClientData.PSelectByOrderFieldsWithCut("TBillInfo", " JID,JName ", " where JID in (1101,1299,1109,1404) ", " order by JID ", True)
                objRow = oTempDataset.Tables(0).NewRow
                objRow("JID") = 0
                objRow("JName") = "全部"
                oTempDataset.Tables(0).Rows.InsertAt(objRow, 0)
                cmbJBillName.DataSource = oTempDataset.Tables(0)
                cmbJBillName.DisplayMember = "JName"
                PSingleDisplay(pnlJBillName, True)
                rdbJGoodsID.Checked = True
                ' Trade version 6 adds supplier-goods and season grouping. grbGroupBy is already
                ' shown a few lines above.
                If iTradeVer = 6 Then
                    PSingleDisplay(grbGroupBy, True)
                    PSingleDisplay(rdbJSupClientJGoodsID, True) '供货商 2015
                    PSingleDisplay(rdbJSeasonID, True) '季节
                End If


            ' Sales detail: dates, department with scope, handler, client class, client, goods and
            ' attribute filters, sale method, brand, a sales-side bill-type list and grouping
            ' radios. Goods grouping is checked at the very end, after the block of extras below.
            Case 61204          '销售单 
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientClassID, True)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJGoodsAttribute, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJHandleID, True)
                PSingleDisplay(rdbJSupClientID, True)
                PSingleDisplay(rdbJAreaID, True)
                ' The label is set before its panel is shown. The order has no effect on the text
                ' that appears.
                lblJPurchSaleMethod.Text = "销售方式："
                PSingleDisplay(pnlJPurchSaleMethod, True)
                PSingleDisplay(pnlJBrandID, True)
                PSingleDisplay(rdbJSupplierID, True)
                ' Sales-side bill-type list, built the same way with the 全部 row first.
                oTempDataset = UISupportForm.objClientData.PSelectByOrderFieldsWithCut("TBillInfo", " JID,JName ", " where JID in (1201,1199,1209,1402) ", " order by JID ", True)
                objRow = oTempDataset.Tables(0).NewRow
                objRow("JID") = 0
                objRow("JName") = "全部"
                oTempDataset.Tables(0).Rows.InsertAt(objRow, 0)
                cmbJBillName.DataSource = oTempDataset.Tables(0)
                cmbJBillName.DisplayMember = "JName"
                PSingleDisplay(pnlJBillName, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                ' Stock, brand, place, supplier, client scope and the extra grouping radios are
                ' all set inside this block.
                If iReportJID = 61204 Then
                    PSingleDisplay(pnlJStockID, True)
                    PSingleDisplay(rdbJStockID, True)
                    PSingleDisplay(rdbJBrandID, True)
                    PSingleDisplay(pnlJPlace, True)
                    If iTradeVer = 6 Then
                        PSingleDisplay(pnlJSeasonID, True)
                        PSingleDisplay(pnlJSex, True)
                        cmbJSex.SelectedIndex = 0
                        ' AuxAtt grouping needs both trade version 6 and ClientPara.iCostMethodID
                        ' 0.
                        If ClientPara.iCostMethodID = 0 Then
                            PSingleDisplay(rdbJAuxAttID1, True)
                            PSingleDisplay(rdbJAuxAttID2, True)
                        End If
                    End If

                    PSingleDisplay(rdbJClassID, True)
                    PSingleDisplay(pnlJSupplierID, True)
                    ' Client class and client are relabelled for customers. Both labels keep these
                    ' captions for later reports that show them without setting their own.
                    lblJSupClientClassID.Text = "客户分类："
                    lblJSupClientID.Text = "客    户："
                    PSingleDisplay(pnlClientScope, True)
                    cmbClientScope.SelectedIndex = 0
                    ' AndAlso stops at the first false test. Multi-unit grouping is offered only
                    ' outside trade version 6 and only when ClientPara.iCostMethodID is 0.
                    If iTradeVer <> 6 AndAlso ClientPara.iCostMethodID = 0 Then
                        PSingleDisplay(rdbJMultiUnit, True)
                    End If
                End If
                ' Goods grouping is checked after every conditional radio, so it is the default
                ' whatever the trade version or cost method.
                rdbJGoodsID.Checked = True

            ' Second sales report: dates, department with scope, handler, client class, client,
            ' goods, a bill-type list, stock, place and supplier. A grouping box follows with
            ' goods, customer and season radios.
            Case 61325          '销售单 
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientClassID, True)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                ' Same four sales JIDs as 61204, 61227 and 61208-61210. The JID 0 row 全部 is
                ' inserted first, as in those cases.
                oTempDataset = UISupportForm.objClientData.PSelectByOrderFieldsWithCut("TBillInfo", " JID,JName ", " where JID in (1201,1199,1402,1209) ", " order by JID ", True)
                objRow = oTempDataset.Tables(0).NewRow
                objRow("JID") = 0
                objRow("JName") = "全部"
                oTempDataset.Tables(0).Rows.InsertAt(objRow, 0)
                cmbJBillName.DataSource = oTempDataset.Tables(0)
                cmbJBillName.DisplayMember = "JName"
                PSingleDisplay(pnlJBillName, True)
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJPlace, True)
                ' Customer grouping is the default. Under trade version 6 the goods radio is
                ' checked below and takes over. Both radios are shown further down; checking a
                ' radio that is not shown yet still sets its state.
                rdbJSupClientID.Checked = True
                If iTradeVer = 6 Then
                    PSingleDisplay(pnlJSeasonID, True)
                    PSingleDisplay(pnlJSex, True)
                    cmbJSex.SelectedIndex = 0
                    ' Under trade version 6 goods grouping replaces the customer grouping checked
                    ' just above.
                    rdbJGoodsID.Checked = True
                End If
                PSingleDisplay(pnlJSupplierID, True)
                lblJSupClientClassID.Text = "客户分类："
                lblJSupClientID.Text = "客    户："
                PSingleDisplay(pnlClientScope, True)
                cmbClientScope.SelectedIndex = 0
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJSupClientID, True)
                ' rdbJSeasonID is shown here for every trade version, while the season filter
                ' panel above appears only under version 6.
                PSingleDisplay(rdbJSeasonID, True)

            ' Return contact reports. The supplier caption is written first, and for 61315 the If
            ' block overwrites it with the customer caption, so 62301 keeps 供 应 商. Only 61315
            ' shows the department scope, client scope and client class panels.
            Case 61315, 62301   '退货联系单
                lblJSupClientID.Text = "供 应 商："
                If iReportJID = 61315 Then
                    PSingleDisplay(pnlDeptScope, True)
                    PSingleDisplay(pnlClientScope, True)
                    PSingleDisplay(pnlJSupClientClassID, True)
                    lblJSupClientID.Text = "客    户："
                End If
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                ' The scope is reset for both IDs, including 62301, which does not show
                ' pnlDeptScope. The same holds for cmbClientScope at the end of the case.
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJPlace, True)
                PSingleDisplay(pnlJSupplierID, True)
                PSingleDisplay(pnlJBrandID, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJHandleID, True)
                PSingleDisplay(rdbJSupClientID, True)
                PSingleDisplay(rdbJSupplierID, True)
                PSingleDisplay(rdbJStockID, True)
                PSingleDisplay(rdbJBrandID, True)
                ' rdbJBillID is shown by no other case in this method.
                PSingleDisplay(rdbJBillID, True)
                rdbJGoodsID.Checked = True
                If iTradeVer = 6 Then
                    PSingleDisplay(pnlJSeasonID, True)
                    PSingleDisplay(pnlJSex, True)
                    cmbJSex.SelectedIndex = 0
                    PSingleDisplay(rdbJSeasonID, True)
                    PSingleDisplay(rdbJSupClientJGoodsID, True)
                End If
                ' The year and month boxes are filled although this case shows only the date
                ' pickers.
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                ' The client class label is set for both IDs, though only 61315 shows
                ' pnlJSupClientClassID.
                lblJSupClientClassID.Text = "客户分类："
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                cmbClientScope.SelectedIndex = 0

            ' Inventory detail pair. Both IDs get dates, department with scope, handler, client
            ' class, client, goods, five grouping radios and the grid type combo. 61227 adds the
            ' stock, brand, place, supplier, bill-list and client-scope extras in the If blocks
            ' below.
            Case 61227, 61228   '进销存明细表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientClassID, True)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJHandleID, True)
                PSingleDisplay(rdbJSupClientID, True)
                PSingleDisplay(rdbJAreaID, True)
                ' Stock, brand, place, supplier, the bill-type list and the client scope are added
                ' only for 61227. 61228 keeps the shorter set above.
                If iReportJID = 61227 Then
                    PSingleDisplay(pnlJStockID, True)
                    PSingleDisplay(rdbJStockID, True)
                    PSingleDisplay(pnlJBrandID, True)
                    PSingleDisplay(pnlJPlace, True)
                    If iTradeVer = 6 Then
                        PSingleDisplay(pnlJSeasonID, True)
                        PSingleDisplay(pnlJSex, True)
                        cmbJSex.SelectedIndex = 0
                    End If
                    PSingleDisplay(rdbJClassID, True)
                    PSingleDisplay(pnlJSupplierID, True)
                    PSingleDisplay(rdbJSupplierID, True)
                    ' 61227 binds the same four sales JIDs as 61325, led by the 全部 row.
                    oTempDataset = UISupportForm.objClientData.PSelectByOrderFieldsWithCut("TBillInfo", " JID,JName ", " where JID in (1201,1199,1402,1209) ", " order by JID ", True)
                    objRow = oTempDataset.Tables(0).NewRow
                    objRow("JID") = 0
                    objRow("JName") = "全部"
                    oTempDataset.Tables(0).Rows.InsertAt(objRow, 0)
                    cmbJBillName.DataSource = oTempDataset.Tables(0)
                    cmbJBillName.DisplayMember = "JName"
                    PSingleDisplay(pnlJBillName, True)
                    PSingleDisplay(pnlClientScope, True)
                    cmbClientScope.SelectedIndex = 0
                End If
                ' Customer captions likewise apply only to 61227.
                If iReportJID = 61227 Then
                    lblJSupClientClassID.Text = "客户分类："
                    lblJSupClientID.Text = "客    户："
                End If

                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                ' The grid type combo opens on its first entry for both IDs.
                PSingleDisplay(pnlJGridType2, True)
                cmbJGridType.SelectedIndex = 0
                rdbJGoodsID.Checked = True

            ' Supplier detail without opening balances: a year-month range with the default
            ' department type, then the supplier, goods, handler, inputer, freeze, code and model
            ' filters. No department scope is shown.
            Case 61225   '供应商明细表,不包含本年期初的数据
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJInputrID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth

            ' Only the start year-month is shown and filled, so this balance report works on a
            ' single period.
            Case 61226   '供应商余额表
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJSupClientID, True)
                txtJYear1.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth

            ' Sales gross margin: dates, department with scope, handler, customer, class, goods,
            ' five grouping radios and the sale method panel. The customer caption and client
            ' scope are set for this single ID without any test. Goods is the default grouping.
            Case 61206   '销售毛利分析表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJHandleID, True)
                PSingleDisplay(rdbJSupClientID, True)
                PSingleDisplay(rdbJAreaID, True)

                ' Ordering by bill date is offered only when SystemPara.iVerID is 40 or 60. The
                ' 61212 branch below uses the same test.
                If SystemPara.iVerID = 40 OrElse SystemPara.iVerID = 60 Then
                    PSingleDisplay(rdbJBillDate, True)   '根据单据时间排序
                End If

                ' The sale method label is set before its panel is shown. 61204, 61208 and 61211
                ' write the same caption.
                lblJPurchSaleMethod.Text = "销售方式："
                PSingleDisplay(pnlJPurchSaleMethod, True)
                lblJSupClientID.Text = "客    户："
                rdbJGoodsID.Checked = True

                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

                PSingleDisplay(pnlClientScope, True)
                cmbClientScope.SelectedIndex = 0

            ' Only pnlJBillDate1 is shown, so this report and 61407 take a single date rather than
            ' a range.
            Case 61406  '物料明细排重表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJStockID, True)


            ' Material import: start date and department only.
            Case 61407  '物料导入
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJDeptID, True)

            ' Sales summaries for three IDs: dates, department with scope and pnlJDeptType hidden,
            ' handler, customer, class, goods and four grouping radios, with goods as the default.
            ' 61212 can also get the bill-date radio.
            Case 61212, 61220, 61221
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                PSingleDisplay(pnlJDeptType, False)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJHandleID, True)
                PSingleDisplay(rdbJSupClientID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                If iReportJID = 61212 Then   '新增按单据时间排序
                    If SystemPara.iVerID = 40 OrElse SystemPara.iVerID = 60 Then
                        PSingleDisplay(rdbJBillDate, True)
                    End If
                End If

                ' Set at the end of the case, after every other step, so -1 is the iDeptType this
                ' report leaves behind whatever ran before it.
                iDeptType = -1
                lblJSupClientID.Text = "客    户："
                rdbJGoodsID.Checked = True

            ' Receivable/payable by dealing unit: dates with a default from PSetDefaultBillDate,
            ' department with default type, supplier/customer, and a hidden settlement state.
            ' 61516 adds the customer caption, the bill-type list and the client scope.
            Case 61506, 61516  '应收应付帐往来单位
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                ' PSetDefaultBillDate runs after both date panels are shown.
                PSetDefaultBillDate()
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJSupClientID, True)
                ' The year and month boxes get the current period even though this case shows date
                ' pickers, not the year-month panels.
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                ' The settlement state panel stays hidden, yet its combo is set to the first
                ' entry, so that is the value in place for this report.
                PSingleDisplay(pnlSettState, False)   '账款类型
                cmbSettState.SelectedIndex = 0

                ' The bill-type list and the client scope below are both for 61516 only.
                If iReportJID = 61516 Then
                    lblJSupClientID.Text = "客    户："
                    ' Same five JIDs as the 61515 list, led by the 全部 row.
                    oTempDataset = UISupportForm.objClientData.PSelectByOrderFieldsWithCut("TBillInfo", " JID,JName ", " where JID in (1201,1199,1402,1209,1207) ", " order by JID ", True)
                    objRow = oTempDataset.Tables(0).NewRow
                    objRow("JID") = 0
                    objRow("JName") = "全部"
                    oTempDataset.Tables(0).Rows.InsertAt(objRow, 0)
                    cmbJBillName.DataSource = oTempDataset.Tables(0)
                    cmbJBillName.DisplayMember = "JName"
                    PSingleDisplay(pnlJBillName, True)
                End If
                If iReportJID = 61516 Then
                    PSingleDisplay(pnlClientScope, True)
                    cmbClientScope.SelectedIndex = 0
                End If

            ' Receivable/payable split by nature: dates, department with scope, supplier/customer,
            ' end-amount status, client class and handler. 61517 adds the customer captions, the
            ' properties combo and the client scope.
            Case 61507, 61517   '按账款性质分开
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJSupClientID, True)
                ' PDispEndAmtStatus is called here after the client filter. 61401, 61403 and
                ' 61518/61520 also call it.
                PDispEndAmtStatus()
                PSingleDisplay(pnlJSupClientClassID, True)
                ' The customer caption and the properties combo are added only for 61517.
                If iReportJID = 61517 Then
                    lblJSupClientID.Text = "客    户："
                    PSingleDisplay(pnlJPropertiesID, True)
                    ' cmbJPropertiesID must hold at least one item for this reset.
                    cmbJPropertiesID.SelectedIndex = 0   '2016增加客户属性
                End If
                PSingleDisplay(pnlJHandleID, True)
                ' The client scope and the class caption are also 61517 only; 61507 keeps the
                ' supplier-side wording.
                If iReportJID = 61517 Then
                    PSingleDisplay(pnlClientScope, True)
                    cmbClientScope.SelectedIndex = 0
                    lblJSupClientClassID.Text = "客户分类："
                End If


            ' Opening and closing balances by dealing unit: dates and department only. The year
            ' and month boxes are filled although only the date pickers are shown, and no default
            ' department type is applied.
            Case 61509, 61609  '期初、期末往来单位
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth

            ' Arrears balance: dates, department with default type, and supplier/customer. 61602
            ' turns it into the customer version by adding the customer caption and the client
            ' scope.
            Case 61601, 61602  '欠款余额表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJSupClientID, True)
                If iReportJID = 61602 Then
                    lblJSupClientID.Text = "客    户："
                    PSingleDisplay(pnlClientScope, True)
                    cmbClientScope.SelectedIndex = 0
                End If

            ' Consignment balance: start year-month and department only, with no default
            ' department type.
            Case 62000, 62001  '委托代销余额表
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJDeptID, True)
                txtJYear1.Text = iCurrentYear
                ' Only the start year-month is filled, so these two reports take a single period.
                txtJMonth1.Text = iCurrentMonth


            ' Goods code lookup: only the product code panel. This case does not show pnlJDeptID,
            ' so the closing default-department step runs only if that panel is visible for some
            ' other reason by then.
            Case 64001     '检索商品代码
                PSingleDisplay(pnlJProductCode, True)

            ' Product code search with dates, customer, goods and department. The customer caption
            ' is written, but no client scope is offered.
            Case 64002
                PSingleDisplay(pnlJProductCode, True)
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJGoodsID, True)
                lblJSupClientID.Text = "客    户："
                PSingleDisplay(pnlJDeptID, True)

            ' Stock detail summary: department, stock and goods. The default department type is
            ' applied after the stock panel is shown.
            Case 64004   '库存明细汇总
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJStockID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJGoodsID, True)

            Case 61901   ' 销售单明细统计
                ' The combo is set before its panel is shown. SelectedIndex does not depend on
                ' visibility, so the order does not matter.
                cmbPayStatID.SelectedIndex = 0
                PSingleDisplay(pnlPayStat, True)
                ' pnlJBillDateTime replaces the date pair here. 61904, 61917, 61782, 61910, 61911,
                ' 61914 and 61322 use it the same way.
                PSingleDisplay(pnlJBillDateTime, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                lblJHandleID.Text = "营 业 员："
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJInputrID, True)
                lblJInputrID.Text = "收 款 员："
                PSingleDisplay(pnlJBillCode, True)
                ' PnlJBarCode is shown by no other case.
                PSingleDisplay(PnlJBarCode, True)   '20090321
                ' With iVerID 10 the save-card caption becomes 美容卡号, and the customer ID and
                ' member consumption panels are left out. The save-card panel itself is shown
                ' below for every version.
                If SystemPara.iVerID = 10 Then
                    lblJSaveCardID.Text = "美容卡号："
                Else
                    PSingleDisplay(pnlJCustomID, True)
                    PSingleDisplay(pnlJMemberCosum, True)   '20090321
                End If
                ' pnlStatPresent, pnlPayStat, pnlJCRCID and pnlJMemberCosum appear only in this
                ' case.
                PSingleDisplay(pnlStatPresent, True)
                PSingleDisplay(pnlJSaveCardID, True)   '20090321
                PSingleDisplay(pnlJTeamCode, True)
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "挂账单位："
                ' The CRC panel is kept hidden, but its combo still starts on the first entry.
                PSingleDisplay(pnlJCRCID, False)
                cmbJCRCID.SelectedIndex = 0
                PSingleDisplay(pnlJMemo, True)
                PSingleDisplay(pnlSaleMethod, True)
                ' The sale method combo opens on its first entry and must hold at least one item.
                cmbSaleMethod.SelectedIndex = 0

            ' Sales detail query: dates, department with scope, handler captioned 营 业 员, class,
            ' goods, inputer captioned 收 款 员, trade-version extras, and a grouping box with seven
            ' radios. Goods is the default grouping.
            Case 61326   '销售明细查询
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                lblJHandleID.Text = "营 业 员："
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJInputrID, True)  '收款员'
                If iTradeVer = 6 Then
                    PSingleDisplay(pnlJSeasonID, True)
                    PSingleDisplay(pnlJSex, True)
                    cmbJSex.SelectedIndex = 0
                    PSingleDisplay(rdbJAuxAttID1, True)
                    PSingleDisplay(rdbJAuxAttID2, True)
                End If

                lblJInputrID.Text = "收 款 员："
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJHandleID, True)
                rdbJHandleID.Text = "按营业员"
                PSingleDisplay(rdbJClassID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJBillDate, True)
                PSingleDisplay(rdbJMonth, True)
                PSingleDisplay(rdbJStockID, True)   '按仓库汇总  20090410
                ' cmbSaleMethod is reset although this case does not show pnlSaleMethod. 61918
                ' does the same.
                cmbSaleMethod.SelectedIndex = 0
                rdbJGoodsID.Checked = True

                PSingleDisplay(pnlJModel, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)


            ' Member sales detail, the widest case: dates, department with scope, handler, class,
            ' goods, inputer, brand, attribute, place, team code, price range, supplier, sale
            ' method, card, save card, price attribute and client filters. Twelve grouping radios
            ' are shown unconditionally, plus AuxAtt and multi-unit ones under their conditions.
            ' Goods is the default.
            Case 61902   '销售明细查询[会员]  20090811
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                lblJHandleID.Text = "营 业 员："
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJInputrID, True)  '营业员
                PSingleDisplay(pnlJBrandID, True)   '品牌 20090828
                PSingleDisplay(pnlJGoodsAttribute, True)   '商品属性 20090908
                PSingleDisplay(pnlJPlace, True)   '产地 20091215
                If iTradeVer = 6 Then
                    PSingleDisplay(pnlJSeasonID, True)
                    PSingleDisplay(pnlJSex, True)
                    cmbJSex.SelectedIndex = 0
                    PSingleDisplay(rdbJAuxAttID1, True)
                    PSingleDisplay(rdbJAuxAttID2, True)
                End If
                PSingleDisplay(pnlJTeamCode, True)   '20100528 不同品牌区分团队
                ' PSingleDisplay is given the team-code text box and label as well as their panel.
                PSingleDisplay(txtJTeamCode, True)
                PSingleDisplay(lblJTeamCode, True)
                PSingleDisplay(rdbJTeamCode, True)

                lblJInputrID.Text = "收 款 员："

                PSingleDisplay(pnlPriceExtent, True)
                ' Both price bounds start as the text "0.0".
                txtPriceExtent1.Text = "0.0"
                txtPriceExtent2.Text = "0.0"

                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJHandleID, True)
                rdbJHandleID.Text = "按营业员"
                PSingleDisplay(rdbJClassID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJBillDate, True)
                PSingleDisplay(rdbJMonth, True)
                PSingleDisplay(rdbJStockID, True)   '按仓库汇总  20090410
                PSingleDisplay(rdbJCustomID, True)
                PSingleDisplay(pnlJSupplierID, True)
                ' rdbJSupClientID is recaptioned before it is shown. The caption stays for later
                ' reports that show the radio without changing it; 61903 writes the same text and
                ' 61301/61302 write their own.
                rdbJSupClientID.Text = "按源供应商"
                PSingleDisplay(rdbJSupClientID, True)   '源供应商 原供应商
                PSingleDisplay(rdbJSupplierID, True)   '供应商 目前供应商

                PSingleDisplay(pnlSaleMethod, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)

                PSingleDisplay(pnlJModel, True)

                PSingleDisplay(pnlJCardCode, True)
                PSingleDisplay(pnlJSaveCardID, True)

                cmbSaleMethod.SelectedIndex = 0

                PSingleDisplay(pnlJPriceAttID, True)
                ' cmbJPriceAttID opens on its first entry, as in 61903, and must hold at least one
                ' item.
                cmbJPriceAttID.SelectedIndex = 0

                rdbJGoodsID.Checked = True
                ' The machine radio is added here and in 61918. This case shows no machine filter
                ' panel.
                PSingleDisplay(rdbJMachineID, True)   '20100309 明细帐热键给机器号
                PSingleDisplay(pnlJClientID, True)
                ' Same pairing as in the sales report: no multi-unit grouping under trade version
                ' 6 or under a non-zero cost method.
                If iTradeVer <> 6 AndAlso ClientPara.iCostMethodID = 0 Then
                    PSingleDisplay(rdbJMultiUnit, True)
                End If

            ' Purchase statistics reference ledger: the 61902 layout without place, attribute,
            ' card, client, sale method or AuxAtt options. The client field is captioned 源供应商 to
            ' match the recaptioned supplier radio.
            Case 61903   '进货统计备查帐  20091009
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                lblJHandleID.Text = "营 业 员："
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJInputrID, True)  '营业员
                PSingleDisplay(pnlJBrandID, True)   '品牌
                lblJInputrID.Text = "收 款 员："
                PSingleDisplay(pnlPriceExtent, True)
                txtPriceExtent1.Text = "0.0"
                txtPriceExtent2.Text = "0.0"
                PSingleDisplay(pnlJTeamCode, True)
                PSingleDisplay(txtJTeamCode, True)
                PSingleDisplay(lblJTeamCode, True)

                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJHandleID, True)
                rdbJHandleID.Text = "按营业员"
                PSingleDisplay(rdbJClassID, True)
                PSingleDisplay(rdbJBrandID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJBillDate, True)
                PSingleDisplay(rdbJMonth, True)
                PSingleDisplay(rdbJStockID, True)   '按仓库汇总  20090410
                ' Goods is checked before the supplier and team radios are shown. Neither is
                ' checked afterwards, so goods remains the default.
                rdbJGoodsID.Checked = True
                rdbJSupClientID.Text = "按源供应商"
                PSingleDisplay(rdbJTeamCode, True)
                PSingleDisplay(rdbJSupClientID, True)   '源供应商 原供应商
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "源供应商："

                PSingleDisplay(pnlJSupplierID, True)

                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)

                PSingleDisplay(pnlJModel, True)
                PSingleDisplay(pnlJPriceAttID, True)
                cmbJPriceAttID.SelectedIndex = 0

            ' Cashier settlement query: a date-time range, department with scope, inputer, and the
            ' settlement method panel relabelled 收款方式.
            Case 61904
                PSingleDisplay(pnlJBillDateTime, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJInputrID, True)
                PSingleDisplay(pnlJSettlementID, True)   ' 收款方式
                lblJSettlementID.Text = "收款方式："
                ' The settlement field becomes editable for this report. Other reports leave
                ' idxJSettlementID.ReadOnly as it was.
                idxJSettlementID.ReadOnly = False
                lblJInputrID.Text = "收 款 员："

            ' Cashier ledger: a date-time range, department, inputer, the second department field
            ' recaptioned 收 款 员, and the clear type combo.
            Case 61917  '收银员帐
                PSingleDisplay(pnlJBillDateTime, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJInputrID, True)
                PSingleDisplay(pnlJSecondDeptID, True)
                lblJSecondDeptID.Text = "收 款 员："
                PSingleDisplay(pnlJClearType, True)
                ' With shifts in use (ClientPara.iUseShift above zero) the clear type opens on its
                ' first entry, otherwise on its second. cmbJClearType must therefore hold at least
                ' two items, or the Else branch throws.
                If ClientPara.iUseShift > 0 Then
                    cmbJClearType.SelectedIndex = 0
                Else
                    cmbJClearType.SelectedIndex = 1
                End If

            ' Cashier machine statistics: dates, department with scope, inputer, machine list and
            ' trade-version extras. The grouping box holds department, handler, machine and goods
            ' radios, with goods as the default.
            Case 61918
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJInputrID, True)
                lblJInputrID.Text = "收 款 员："
                PSingleDisplay(pnlJMachineID, True)
                PDisMachineList()
                If iTradeVer = 6 Then
                    PSingleDisplay(pnlJSeasonID, True)
                    PSingleDisplay(pnlJSex, True)
                    cmbJSex.SelectedIndex = 0
                End If
                ' The inputer caption is written a second time with the same text.
                lblJInputrID.Text = "收 款 员："
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJHandleID, True)
                PSingleDisplay(rdbJMachineID, True)
                rdbJHandleID.Text = "按收款员"
                PSingleDisplay(rdbJGoodsID, True)
                cmbSaleMethod.SelectedIndex = 0
                rdbJGoodsID.Checked = True

            ' A shorter cashier report: dates, department with scope, inputer and the machine
            ' list, with no grouping box.
            Case 61920
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJInputrID, True)
                lblJInputrID.Text = "收 款 员："
                PSingleDisplay(pnlJMachineID, True)
                PDisMachineList()

            ' Yearly sales: pnlYear instead of dates, department with scope, handler, stock, class
            ' and goods, then the year list. Goods grouping is checked although this case shows no
            ' grouping box.
            Case 61905
                PSingleDisplay(pnlYear, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                lblJHandleID.Text = "营 业 员："
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                rdbJGoodsID.Checked = True

                ' Years come from VPosBillList grouped by year(JBillDate), giving one row per year
                ' that has bills. The order-by argument is empty, and SQL guarantees no order for
                ' grouped rows without one. With no bills the table is empty and cmbYear has
                ' nothing to select.
                oTempDataset = UISupportForm.objClientData.PSelectByOrderFieldsWithCut("VPosBillList", " year(JBillDate) as JYear ", " group by year(JBillDate) ", "", True)
                ' No ValueMember is set, so as with cmbJBillName, SelectedValue gives the selected
                ' row rather than the JYear value itself.
                cmbYear.DataSource = oTempDataset.Tables(0)
                cmbYear.DisplayMember = "JYear"
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

            ' Month-end stock price: only the start year-month, filled with the current period,
            ' then department with scope, handler, stock, class and goods. Goods grouping is
            ' checked, though no grouping box is shown.
            Case 61906  '库存月末价格表
                PSingleDisplay(pnlJYearMonth1, True)
                txtJYear1.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth

                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                lblJHandleID.Text = "营 业 员："
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                rdbJGoodsID.Checked = True
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

            ' Operator report: dates, department and inputer. The label reads 操作员 without a colon,
            ' unlike the 操 作 员： caption in 61203.
            Case 80010
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJInputrID, True)
                lblJInputrID.Text = "操作员"
            ' btnJGoodsID is passed to PSingleDisplay on its own, after its panel pnlJGoodsID.
            Case 31202
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(btnJGoodsID, True)
            ' Customer report: dates, department and the client field with the customer caption.
            Case 31206
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "客    户："

            ' Expense item detail: dates, department with default type, and the income/expense
            ' item panel captioned 支出项目. 61704 below differs only in the 收入项目 caption.
            Case 61703  '支出项目明细表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJInExID, True)
                lblJInExID.Text = "支出项目："
                lblJDeptID.Text = "机构/部门："

            Case 61704  '收入项目明细表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJInExID, True)
                lblJInExID.Text = "收入项目："
                lblJDeptID.Text = "机构/部门："

            ' Expense item summary: unlike the detail cases, no default department type is
            ' applied. Five grouping radios are shown, with department checked as the default.
            Case 61701  '支出项目汇总表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)

                PSingleDisplay(pnlJInExID, True)
                lblJInExID.Text = "支出项目："
                lblJDeptID.Text = "机构/部门："
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJBillDate, True)
                PSingleDisplay(rdbJInExID, True)
                PSingleDisplay(rdbJHandleID, True)
                PSingleDisplay(rdbJItemType, True)

                rdbJDeptID.Checked = True
                ' rdbJDeptID is recaptioned after being checked. The caption stays for later
                ' reports that show this radio without changing its text.
                rdbJDeptID.Text = "按机构/部门"

            ' Income item summary: the same as 61701 apart from the 收入项目 caption.
            Case 61702  '收入项目汇总表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)

                PSingleDisplay(pnlJInExID, True)
                lblJInExID.Text = "收入项目："
                lblJDeptID.Text = "机构/部门："
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJBillDate, True)
                PSingleDisplay(rdbJInExID, True)
                PSingleDisplay(rdbJHandleID, True)
                PSingleDisplay(rdbJItemType, True)

                rdbJDeptID.Checked = True
                rdbJDeptID.Text = "按机构/部门"

            ' Account balance: dates, department with default type, and the bank account panel.
            Case 61705  '账户余额表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJBankID, True)

            ' Bank daily report: dates and department, with no default department type. The two
            ' pickers are then set to the same day.
            Case 61706  '银行收支日报表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                ' Moves the end picker's date into the current period and keeps its day of month.
                ' The month offset is (iCurrentYear - picker year) * 12 + iCurrentMonth - picker
                ' month. Example: the picker shows day 15 of month 8, and the current period is
                ' month 3 of the next year. The offset is 1 * 12 + 3 - 8 = 7, so the result is day
                ' 15 of month 3. AddMonths moves a day that the target month lacks to that month's
                ' last day, so day 31 moved into a 30-day month becomes day 30. .Date drops the
                ' time of day before the shift.
                dtpT = dtpJBillDate2.Value.Date.AddMonths((iCurrentYear - dtpJBillDate2.Value.Year) * 12 + iCurrentMonth - dtpJBillDate2.Value.Month)
                ' Both pickers get dtpT, so the bank daily report opens on a single day in the
                ' current period rather than a range.
                dtpJBillDate1.Value = dtpT
                dtpJBillDate2.Value = dtpT

            ' Internal transaction detail: source and destination departments and the bank state
            ' panel, which no other case shows.
            Case 61707  '内部交易明细表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                lblJDeptID.Text = "来源机构："
                PSingleDisplay(pnlJSecondDeptID, True)
                lblJSecondDeptID.Text = "去向机构："
                PSingleDisplay(pnlJBankState, True)

            ' Sales summary by department: pnlYear, department with scope, class, goods, and four
            ' grouping radios with goods as the default. A year list from VSaleStatus follows.
            Case 61207  '销售汇总（按部门）
                PSingleDisplay(pnlYear, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJSupClientID, True)
                PSingleDisplay(rdbJAreaID, True)
                rdbJGoodsID.Checked = True
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                ' Same year list, read from VSaleStatus and again without an order clause, so the
                ' years appear in whatever order the database returns.
                oTempDataset = UISupportForm.objClientData.PSelectByOrderFieldsWithCut("VSaleStatus", " year(JBillDate) as JYear ", " group by year(JBillDate) ", "", True)
                cmbYear.DataSource = oTempDataset.Tables(0)
                cmbYear.DisplayMember = "JYear"

            ' Sales summary by month: as 61207, but with pnlJDeptType hidden, no area radio, and
            ' iDeptType reset at the end.
            Case 61216  '销售汇总（按月份）
                PSingleDisplay(pnlYear, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                PSingleDisplay(pnlJDeptType, False)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJSupClientID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                rdbJGoodsID.Checked = True
                oTempDataset = UISupportForm.objClientData.PSelectByOrderFieldsWithCut("VSaleStatus", " year(JBillDate) as JYear ", " group by year(JBillDate) ", "", True)
                cmbYear.DataSource = oTempDataset.Tables(0)
                cmbYear.DisplayMember = "JYear"
                ' Same closing reset as in the other sales summaries: -1 is the last value written
                ' here.
                iDeptType = -1
            ' Stocktaking record: dates, department with scope, class, goods, freeze, code, model,
            ' machine, stock and inputer. The machine list is filled last.
            Case 61837   '盘点记录表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                PSingleDisplay(pnlJMachineID, True)
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJInputrID, True)
                lblJInputrID.Text = "收 款 员："
                PDisMachineList()

            ' Customer sales records for three IDs: dates, department with scope, handler,
            ' customer, class, goods, memo, the sales bill-type list and the client scope. 61208
            ' and 61210 each add their own panels in the If blocks.
            Case 61208, 61209, 61210   '按客户体现的销售记录表，按品牌客户销售明细表,客户销售汇总表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                lblJSupClientID.Text = "客    户："
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                PSingleDisplay(pnlJMemo, True)
                If iReportJID = 61208 Then
                    lblJPurchSaleMethod.Text = "销售方式："
                    PSingleDisplay(pnlJPurchSaleMethod, True)
                    PSingleDisplay(pnlJGoodsAttribute, True)    '20091001 单据属性
                    PSingleDisplay(pnlJChkState, True)    '20091013
                End If
                If iReportJID = 61210 Then
                    lblJSupClientClassID.Text = "客户分类："
                    PSingleDisplay(pnlJSupClientClassID, True)  '20091001 客户分类
                End If

                oTempDataset = UISupportForm.objClientData.PSelectByOrderFieldsWithCut("TBillInfo", " JID,JName ", " where JID in (1201,1199,1402,1209) ", " order by JID ", True)
                objRow = oTempDataset.Tables(0).NewRow
                objRow("JID") = 0
                objRow("JName") = "全部"
                oTempDataset.Tables(0).Rows.InsertAt(objRow, 0)
                cmbJBillName.DataSource = oTempDataset.Tables(0)
                cmbJBillName.DisplayMember = "JName"
                PSingleDisplay(pnlJBillName, True)
                PSingleDisplay(pnlClientScope, True)
                cmbClientScope.SelectedIndex = 0


            ' Sales reports 61214/61215: dates, department with pnlJDeptType hidden and scope,
            ' handler, customer and the goods filters. iDeptType ends this case at -1.
            Case 61214, 61215
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJDeptType, False)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

                '得到部门 iDeptType
                iDeptType = PGetDeptType(ClientDataManage.ClientPara.iDeptID)

                lblJSupClientID.Text = "客    户："

                iDeptType = -1
            ' Payable purchase list: dates, department with scope, handler, supplier, goods,
            ' attribute and purchase-sale method. It binds the same four purchase JIDs as 61103,
            ' led by 全部, and shows no grouping box.
            Case 61104  '应付_采购单列表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJGoodsAttribute, True)
                PSingleDisplay(pnlJModel, True)
                PSingleDisplay(pnlJPurchSaleMethod, True)
                oTempDataset = UISupportForm.objClientData.PSelectByOrderFieldsWithCut("TBillInfo", " JID,JName ", " where JID in (1101,1299,1404,1109) ", " order by JID ", True)
                objRow = oTempDataset.Tables(0).NewRow
                objRow("JID") = 0
                objRow("JName") = "全部"
                oTempDataset.Tables(0).Rows.InsertAt(objRow, 0)
                cmbJBillName.DataSource = oTempDataset.Tables(0)
                cmbJBillName.DisplayMember = "JName"
                PSingleDisplay(pnlJBillName, True)


            Case 61907    '踩客活动
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                lblJHandleID.Text = "营 业 员："
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                ' pnlJCompetition and pnlJCompetitionNumber appear in no other case.
                PSingleDisplay(pnlJCompetition, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                ' iCompetition = 0 is set together with the 按数量 caption, so the flag and the
                ' visible choice start out matching.
                cmbJCompetition.Text = "按数量"
                iCompetition = 0
                PSingleDisplay(pnlJCompetitionNumber, True)
                ' The Integer 20 is put into Text by implicit conversion, giving the text "20"
                ' that the next line reads back.
                txtJCompetitionNumber.Text = 20
                ' sCompetitionNumber is built once from the default, as the text " top 20 " with
                ' its surrounding spaces, for splicing into a query. This line does not follow
                ' later edits of txtJCompetitionNumber.
                sCompetitionNumber = " top " & txtJCompetitionNumber.Text & " "

            ' Department, class and goods only.
            Case 20004
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)

            Case 20021  '客户区域销售汇总
                PSingleDisplay(pnlJDeptID, True)
                ' Visible is set directly rather than through PSingleDisplay, so anything else
                ' PSingleDisplay does when showing a panel is skipped for pnlJSupClientID here.
                pnlJSupClientID.Visible = True
                lblJSupClientID.Text = "客    户："
                PSingleDisplay(pnlJGoodsID, True)

            ' Month-end profit carry-over: a year-month range, department, the account panel and
            ' end-amount status. Unlike 61402 and 61404, no default department type is applied.
            Case 61401  '月末损益结转
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJAccID, True)
                PDispEndAmtStatus()
                ' iAccMark is 1 for the carry-over and exchange cases (61401, 61402). It is 2 for
                ' the two cases whose account label is changed to 待摊费用 (61403, 61404). The value
                ' travels with that relabelled account field.
                iAccMark = 1

            ' Prepaid expense carry-over: as 61401, with the account label changed.
            Case 61403  '待摊费用结转
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJAccID, True)
                lblJAccID.Text = "待摊费用："
                PDispEndAmtStatus()
                iAccMark = 2


            ' Exchange gain/loss: applies the default department type but does not call
            ' PDispEndAmtStatus.
            Case 61402  '汇兑损益
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJAccID, True)
                iAccMark = 1

            ' Prepaid exchange case: as 61402, with the relabelled account field.
            Case 61404  '待摊费用汇兑损益
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJAccID, True)
                lblJAccID.Text = "待摊费用："
                iAccMark = 2

            ' Period reconciliation: start year-month and department only.
            Case 61990  '期间核帐
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJDeptID, True)
                txtJYear1.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth

            Case 61211, 61105, 61213  '销售统计表,采购统计表 ,费用统计表 20100608
                ' 61211 and 61213 filter by bill date; 61105 filters by year and month.
                If iReportJID = 61211 OrElse iReportJID = 61213 Then
                    PSingleDisplay(pnlJBillDate1, True)
                    PSingleDisplay(pnlJBillDate2, True)
                Else
                    PSingleDisplay(pnlJYearMonth1, True)
                    PSingleDisplay(pnlJYearMonth2, True)
                End If
                If iReportJID = 61211 Then    '增加按销售方式分开 20090908
                    ' Only 61211 gets the sale method panel with the 销售方式 label.
                    PSingleDisplay(pnlJPurchSaleMethod, True)
                    lblJPurchSaleMethod.Text = "销售方式："
                End If
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                PSingleDisplay(pnlJDeptType, False)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                ' pnlJRedkey is shown by no other case.
                PSingleDisplay(pnlJRedkey, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJHandleID, True)
                PSingleDisplay(rdbJSupClientID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                ' Brand grouping is added only for 61211.
                If iReportJID = 61211 Then    '增加品牌 20090907
                    PSingleDisplay(rdbJBrandID, True)
                End If
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                ' The three statistics reports all end with iDeptType at -1, written after
                ' everything above in the case.
                iDeptType = -1
                ' 61105 keeps whatever caption lblJSupClientID already has.
                If iReportJID = 61211 Or iReportJID = 61213 Then
                    lblJSupClientID.Text = "客    户："
                End If
                rdbJGoodsID.Checked = True

            ' Cash and bank daily: dates, pnlJDeptType hidden, department, supplier/customer and
            ' end-amount status. iDeptType ends at -1, and only 61518 gets the customer caption.
            Case 61518, 61520  '现金帐日报表, 银行日报表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptType, False)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJSupClientID, True)

                PDispEndAmtStatus()
                iDeptType = -1
                If iReportJID = 61518 Then  '现金日报表
                    lblJSupClientID.Text = "客    户："
                End If

            ' Monthly cash and bank: as the daily pair, but without PDispEndAmtStatus.
            Case 61519, 61521  '现金帐月报表, 银行月报表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJDeptType, False)
                PSingleDisplay(pnlJSupClientID, True)

                iDeptType = -1
                If iReportJID = 61519 Then  '现金月报表
                    lblJSupClientID.Text = "客    户："
                End If

            ' Supplier dealings: department, handler, the client field captioned for customers,
            ' and the client scope, with no date panel.
            Case 61607  '供应商往来款表
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "客    户："
                PSingleDisplay(pnlClientScope, True)
                cmbClientScope.SelectedIndex = 0
                '客户帐款表 
            Case 61508, 61530
                ' Customer account pair: department with scope, customer and client scope for both
                ' IDs. 61530 adds a single end period.
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "客    户："
                PSingleDisplay(pnlClientScope, True)
                cmbClientScope.SelectedIndex = 0
                If iReportJID = 61530 Then
                    PSingleDisplay(pnlJYearMonth1, True)
                    Me.lblJYearMonth1.Text = "截    止："
                    ' This report takes its period from ClientPara.iCurYear and iCurMonth instead
                    ' of iCurrentYear and iCurrentMonth. The start field is relabelled 截止 so the
                    ' single year-month reads as an end point; 61508 gets neither.
                    txtJYear1.Text = ClientPara.iCurYear
                    txtJMonth1.Text = ClientPara.iCurMonth
                End If
                '客户收款明细 
            Case 61510
                ' Customer receipt detail: department with scope and the client panel, with no
                ' caption change and no date panel.
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJSupClientID, True)

            ' Stock monthly report and classified stock summary: a year-month range, department
            ' with default type, supplier/customer, the goods filters, four grouping radios and
            ' stock status. Goods is the default grouping.
            Case 61802, 61806 '库存月报表 61806 库存汇总（按分类，不含辅助属性）
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJSupClientID, True)
                PSingleDisplay(rdbJClassID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                PDispStockStatus()
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                If iReportJID = 61802 Then
                    lblJSupClientID.Text = "客    户："
                End If
                rdbJGoodsID.Checked = True

            ' Monthly stock summary: no period panel, just department with default type, class,
            ' goods, stock status and the freeze, code and model filters.
            Case 61807 '库存月报汇总
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PDispStockStatus()
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

            Case 61809, 61811  '查询--按商品（机构、调拨类型）
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                ' For 61809 and 61811 the main department is the receiving side and the second
                ' department the sending side. The 61810/61812 case swaps the two captions.
                lblJDeptID.Text = "调入机构："
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSecondDeptID, True)
                lblJSecondDeptID.Text = "调出机构："
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                ' pnlJMoveType appears in both transfer query cases and in the 61817-61826 case.
                PSingleDisplay(pnlJMoveType, True)  '增加调拨类型 20091001
                ' Grouping appears only for 61809; 61811 gets the filters alone.
                If iReportJID = 61809 Then
                    PSingleDisplay(grbGroupBy, True)
                    PSingleDisplay(rdbJGoodsID, True)
                    PSingleDisplay(rdbJDeptID, True)
                    rdbJGoodsID.Checked = True
                End If

            ' Transfer query from the sending side: the same panels as 61809/61811 with the two
            ' department captions swapped.
            Case 61810, 61812
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                lblJDeptID.Text = "调出机构："
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSecondDeptID, True)
                lblJSecondDeptID.Text = "调入机构："
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                PSingleDisplay(pnlJMoveType, True)  '增加调拨类型 20091001
                ' Grouping only for 61810; 61812 gets the filters alone.
                If iReportJID = 61810 Then
                    PSingleDisplay(grbGroupBy, True)
                    PSingleDisplay(rdbJGoodsID, True)
                    PSingleDisplay(rdbJDeptID, True)
                    rdbJGoodsID.Checked = True
                End If

            ' Safety stock alarm: dates, department and goods, with goods and bill-date grouping.
            ' Goods is the default.
            Case 61827  '安全库存报警表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJBillDate, True)
                rdbJGoodsID.Checked = True

            ' Set split detail: dates, department with scope, stock, handler, class, goods, memo
            ' and the goods filters, then PDispBillType.
            Case 61833, 61834  '套装（件）分拆明细表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJMemo, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

                ' PDispBillType is also called by 61301/61302, 61303 and 61915/61916, each after
                ' its own panels.
                PDispBillType()

            Case 61782  '往来单位对账单
                PSingleDisplay(pnlJBillDateTime, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "客    户："
                PSingleDisplay(pnlIncludeNoMarkBill, True)
                ' chkIncludeNoMarkBill is recaptioned 包含收款单金额 here. Its checked state is not set
                ' in this case.
                chkIncludeNoMarkBill.Text = "包含收款单金额"

            ' Wholesale summary: dates and department with scope only.
            Case 61839  '批发明细汇总表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0

            ' Production detail: two goods fields, the second labelled 成品 and the first 材料, with
            ' material and product grouping radios.
            Case 61840  '生产单明细汇总表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, False)
                PSingleDisplay(pnlJDeptType, False)
                PSingleDisplay(pnlJGoodsID, True)
                ' pnlJGoodsID2 and rdbJProductGoodsID appear in no other case.
                PSingleDisplay(pnlJGoodsID2, True)
                lblJGoodsID2.Text = "成    品："
                lblJGoodsID.Text = "材    料："

                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJProductGoodsID, True)

                ' rdbJGoodsID keeps the 按材料 caption for later reports that do not set it. 61317
                ' and 61320 write their own captions.
                rdbJGoodsID.Text = "按材料"
                rdbJGoodsID.Checked = True


            ' Four receiving/delivery reports sharing dates, department with scope, stock, client,
            ' entry method, two handler fields, the goods filters and memo.
            Case 61813, 61814, 61815, 61816
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJSupClientID, True)  '20090726
                PSingleDisplay(pnlJOperType, True) ' 20090726 键入方式
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJHandleID2, True)
                ' 61813 and 61815 caption the second handler 收 货 员; 61814 and 61816 caption it 送 货
                ' 员.
                Select Case iReportJID
                    Case 61813, 61815
                        lblJHandleID2.Text = "收 货 员："
                    Case 61814, 61816
                        lblJHandleID2.Text = "送 货 员："
                End Select

                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                ' Only 61814 and 61816 relabel the client field for customers; 61813 and 61815
                ' keep its current caption.
                If iReportJID = 61814 Or iReportJID = 61816 Then
                    lblJSupClientID.Text = "客    户："
                End If
                PSingleDisplay(pnlJMemo, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                ' The parentheses matter because And binds tighter than Or in VB. Without them,
                ' iTradeVer = 6 And iReportJID = 61813 Or iReportJID = 61814 would turn the
                ' grouping on for 61814 under any trade version. As written, the grouping box
                ' appears only under trade version 6 and only for 61813 or 61814; 61815 and 61816
                ' never get it.
                If iTradeVer = 6 And (iReportJID = 61813 Or iReportJID = 61814) Then
                    PSingleDisplay(grbGroupBy, True)
                    PSingleDisplay(rdbJGoodsID, True)
                    PSingleDisplay(rdbJSupClientID, True)
                    PSingleDisplay(rdbJSeasonID, True)
                    rdbJGoodsID.Checked = True
                End If

            ' Consumables issue: applying and issuing departments with the goods filters, and no
            ' scope.
            Case 61835 '消耗品领用单
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                PSingleDisplay(pnlJSecondDeptID, True)
                lblJDeptID.Text = "申请机构："
                lblJSecondDeptID.Text = "发货机构："

            ' Store pick-up and loss check: dates, department with pnlJDeptType hidden and scope,
            ' stock, handler and the goods filters. 61324 adds memo and check state.
            Case 61323, 61324  '门店领货单，防损核对表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJDeptType, False)
                ' Here the reset comes right after pnlJDeptType is hidden and before the scope and
                ' stock panels are set.
                iDeptType = -1
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJStockID, True)
                ' The second department panel is hidden here, yet its label is written below.
                PSingleDisplay(pnlJSecondDeptID, False)
                lblJDeptID.Text = "申请机构："
                lblJSecondDeptID.Text = "发货机构："
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                ' The client label is set, though this case does not show pnlJSupClientID.
                lblJSupClientID.Text = "客    户："
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                If iReportJID = 61324 Then
                    PSingleDisplay(pnlJMemo, True)
                    PSingleDisplay(pnlJChkState, True)
                    ' Setting Text selects the item whose text is 全部 when the combo holds one.
                    cmbJChkState.Text = "全部"
                End If

            ' Member count detail: dates, department with scope, card class, customer, and
            ' pnlJMemParentID, which no other case shows.
            Case 61908   '会员人数明细表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJCardClassID, True)
                PSingleDisplay(pnlJCustomID, True)
                PSingleDisplay(pnlJMemParentID, True)

            Case 61926, 61927  '销售员综合分析、销售员销售日报表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJCardClassID, True)
                PSingleDisplay(pnlJCustomID, True)
                ' pnlEmpName is shown directly, not through PSingleDisplay. cmbDeptScope is reset
                ' although this case does not show pnlDeptScope.
                pnlEmpName.Visible = True

            ' Stock-in class statistics: pnlDeptScope is passed False, so it ends hidden, and
            ' cmbDeptScope is not reset here.
            Case 61415, 61416 '入库商品分类统计表

                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, False)
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJBrandID, True)

            ' Member cumulative consumption: dates, department with scope, card class, customer,
            ' inputer and goods code.
            Case 61930   '会员累计消费统计表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJCardClassID, True)
                PSingleDisplay(pnlJCustomID, True)
                PSingleDisplay(pnlJInputrID, True)
                PSingleDisplay(pnlJGoodsCode, True)

            ' Member single-goods statistics: the 61930 set plus four grouping radios, with goods
            ' as the default.
            Case 61931  '会员单品统计表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJCardClassID, True)
                PSingleDisplay(pnlJCustomID, True)
                PSingleDisplay(pnlJInputrID, True)
                PSingleDisplay(pnlJGoodsCode, True)

                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJCustomID, True)
                PSingleDisplay(rdbJHandleID, True)
                rdbJGoodsID.Checked = True


            ' Staff consumption detail: the department is relabelled before it is shown.
            ' pnlJPayType appears only here.
            Case 61980   '员工消费明细表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                lblJDeptID.Text = "消费机构："
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJCardClassID, True)
                PSingleDisplay(pnlJCustomID, True)
                PSingleDisplay(pnlJPayType, True)

            ' Member card usage: the start date label is changed to 发卡日期. pnlJSex is shown, but
            ' cmbJSex is not reset here, unlike the trade-version cases.
            Case 61982  '会员卡使用明细表
                lblJBillDate1.Text = "发卡日期："
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                lblJDeptID.Text = "发卡机构："   '20090910
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJCardClassID, True)
                PSingleDisplay(pnlJCustomID, True)

                PSingleDisplay(pnlJSex, True)
                lblJInputrID.Text = "制 卡 人："
                PSingleDisplay(pnlJInputrID, True)
                ' pnlJEndQty and pnlMemberStatus are shown by no other case.
                PSingleDisplay(pnlJEndQty, True)
                PSingleDisplay(pnlMemberStatus, True)
                ' pnlEmpName is again made visible directly; the other panels in this case go
                ' through PSingleDisplay.
                pnlEmpName.Visible = True

            ' Transfer detail, transfer summary and customer-return reports: source department and
            ' stock, destination department and stock, handler, the goods filters and transfer
            ' type.
            Case 61817, 61818, 61825, 61826 ' 调拨明细表，调拨汇总表 ，客退仓库
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                lblJDeptID.Text = "调出机构："
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJStockID, True)
                lblJStockID.Text = "调出仓库："
                PSingleDisplay(pnlJSecondDeptID, True)
                lblJSecondDeptID.Text = "调入机构："
                ' pnlJMoveInStockID is shown by no other case.
                PSingleDisplay(pnlJMoveInStockID, True)
                lblJMoveInStockID.Text = "调入仓库："
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJClassID, True)

                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                PSingleDisplay(pnlJMoveType, True)  '增加调拨类型 20091001
                ' Grouping is added only under trade version 6 and only for 61817; the other three
                ' IDs in this case never get it.
                If iTradeVer = 6 And iReportJID = 61817 Then
                    PSingleDisplay(grbGroupBy, True)
                    PSingleDisplay(rdbJGoodsID, True)
                    PSingleDisplay(rdbJSeasonID, True)
                    rdbJGoodsID.Checked = True
                End If

            ' Purchase invoice: dates, bill code, department with default type, and the client
            ' field captioned 加盟供应商.
            Case 61304  '采购发票
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJBillCode, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "加盟供应商："

            ' Report 61851: only the goods filters, with no date or department panel.
            Case 61851 '按班次取零

                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

            ' Purchase and production invoices: department with default type, client and the goods
            ' filters, with no date panel.
            Case 61305, 61306  '采购发票 ，生产发票 20100309
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

            ' Department with default type and the client field only.
            Case 31210, 31215
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJSupClientID, True)

            ' Income and expense acceptance: dates, bill code, department with default type,
            ' stock, handler, client, goods, bill type, posting status, and a grouping box with
            ' the detail radio as the default.
            Case 61301, 61302  '收入验收，支出验收
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJBillCode, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientID, True)
                If iReportJID = 61302 Then
                    lblJSupClientID.Text = "客    户："
                End If
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PDispBillType()
                PSingleDisplay(pnlJCarryOutStatus, True)   '过账状态
                ' The posting status opens on its first entry here. The cases below set it by the
                ' text 未完成 instead.
                cmbJCarryOutStatus.SelectedIndex = 0
                PSingleDisplay(grbGroupBy, True)
                ' rdbAtDetail is shown by no other case.
                PSingleDisplay(rdbAtDetail, True)
                PSingleDisplay(rdbJGoodsID, True)
                ' rdbJSupClientID is made visible directly and recaptioned 按供应商. rdbAtDetail is
                ' set as the default below.
                rdbJSupClientID.Visible = True
                rdbJSupClientID.Text = "按供应商"
                rdbAtDetail.Checked = True
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

            ' Outsourcing arrears detail: dates, bill code, department with default type, stock,
            ' handler, client, goods and posting status.
            Case 61309 '委托加工单欠货明细表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJBillCode, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJCarryOutStatus, True)
                ' Setting Text to 未完成 selects the matching entry when cmbJCarryOutStatus holds
                ' one. 61308, 61307, 61783, 61314, 61303, 61311 and 61312 open the posting status
                ' the same way.
                cmbJCarryOutStatus.Text = "未完成"
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)


            ' Transfer arrears: source and destination departments instead of a client, with no
            ' default department type.
            Case 61308 '调拨欠货明细表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJBillCode, True)
                PSingleDisplay(pnlJDeptID, True)
                lblJDeptID.Text = "调出机构："
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSecondDeptID, True)
                lblJSecondDeptID.Text = "调入机构："
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJCarryOutStatus, True)
                cmbJCarryOutStatus.Text = "未完成"
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

            ' Sales outbound arrears with the customer caption. This case also sets the sale
            ' method text and iSeleBillFunctionID.
            Case 61307 '销售出库欠货明细表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJBillCode, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "客    户："
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJCarryOutStatus, True)
                cmbJCarryOutStatus.Text = "未完成"
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                ' PSaleMethodDisplay runs before the text is written, so 销售出库 is the value left in
                ' idxJPurchSaleMethod.
                PSaleMethodDisplay()
                idxJPurchSaleMethod.Text = "销售出库"
                ' iSeleBillFunctionID is assigned only in this case.
                iSeleBillFunctionID = 5001


            ' Supplier return arrears. The caption 供应商： has no inner spaces.
            Case 61783 '供应商退货欠货明细
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJBillCode, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "供应商："
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJCarryOutStatus, True)
                cmbJCarryOutStatus.Text = "未完成"
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

            ' Arrears report that leaves the client field on its current caption.
            Case 61314
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJBillCode, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJCarryOutStatus, True)
                cmbJCarryOutStatus.Text = "未完成"
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

            ' Requisition arrears: applying and issuing departments, the goods filters,
            ' PDispBillType and posting status.
            Case 61303 '要货申请单欠货明细表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJBillCode, True)
                PSingleDisplay(pnlJDeptID, True)
                lblJDeptID.Text = "申请机构："

                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSecondDeptID, True)
                lblJSecondDeptID.Text = "发货机构："
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PDispBillType()
                PSingleDisplay(pnlJCarryOutStatus, True)
                cmbJCarryOutStatus.Text = "未完成"
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

            Case 61819  '组装拆卸工单,单品调拨
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJStockQty, True)
                ' The stock quantity box starts as the text "0".
                txtJStockQty.Text = "0"

            ' Stocktaking table: dates, department and stock, with pnlDeptScope passed False.
            Case 61940  '盘点表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, False)
                PSingleDisplay(pnlJStockID, True)

            ' Watch daily sales list: a date-time range, department with scope, handler and team
            ' code.
            Case 61910   '钟表日销售列表
                PSingleDisplay(pnlJBillDateTime, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJHandleID, True)
                lblJHandleID.Text = "营 业 员："
                PSingleDisplay(pnlJTeamCode, True)
            ' As 61910, with the inputer field added.
            Case 61911
                PSingleDisplay(pnlJBillDateTime, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJInputrID, True)
                lblJInputrID.Text = "收 款 员："
                PSingleDisplay(pnlJHandleID, True)
                lblJHandleID.Text = "营 业 员："
                PSingleDisplay(pnlJTeamCode, True) '20100528
            ' Period-end exchange adjustment: a year-month range and department.
            Case 61991  '期末调汇
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                PSingleDisplay(pnlJDeptID, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth

            Case 61327   '合同明细表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJBillCode, True)
                lblJBillCode.Text = "合同编号："
                ' Unlike the other bill-type lists, this one gets no 全部 row. There is no 'all'
                ' entry, and if the query returns rows the combo opens on the lowest of the three
                ' JIDs.
                oTempDataset = UISupportForm.objClientData.PSelectByOrderFieldsWithCut("TBillInfo", " JID,JName ", " where JID in (1309,1311,1312) ", " order by JID ", True)

                cmbJBillName.DataSource = oTempDataset.Tables(0)
                cmbJBillName.DisplayMember = "JName"

                PSingleDisplay(pnlJBillName, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "往来单位："

            ' Consignment quantity balance: dates and department with default type.
            Case 62002  '委托代销数量余额表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)

            Case 31204
                ' Only the end date is shown, captioned 结束日期; this report has no start date field.
                PSingleDisplay(pnlJBillDate2, True)     '20090325
                lblJBillDate2.Text = "结束日期："
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJGoodsID, True)


            ' Customer report: dates, department with default type, and the client field.
            Case 31207
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "客    户："

            ' 61523 and 61522 set exactly the same panels and captions in separate cases.
            Case 61523
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "客    户："
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlClientScope, True)
                cmbClientScope.SelectedIndex = 0
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

            Case 61522
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "客    户："
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlClientScope, True)
                cmbClientScope.SelectedIndex = 0
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

            ' Watch stock: dates and department.
            Case 61912  '钟表库存
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)

            ' pnlJAuxAttID2 is shown by no other case.
            Case 61913  '钟表库存2
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJAuxAttID2, True)

            ' Discount analysis: a year-month range, department with scope, the goods filters, and
            ' pnlJSaleRatio, which is shown only here.
            Case 61217, 61218  '折扣分析表

                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJSaleRatio, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

            ' Bank dealing detail: dates, department with default type, bank class and bank
            ' account.
            Case 61708  '银行往来单位明细表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJBankClassID, True)
                PSingleDisplay(pnlJBankID, True)

            ' Cashier reserve fund detail: a date-time range, department with scope and inputer.
            Case 61914   '收银员备用金明细表
                PSingleDisplay(pnlJBillDateTime, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJInputrID, True)
                lblJInputrID.Text = "收 款 员："

            ' Reserve fund summary and settlement receipts: dates, department with scope, save
            ' card and bill name panels. cmbJBillName is not bound in this case; PDispBillType
            ' runs after the panel is shown.
            Case 61915, 61916  '收银员备用金汇总表、结账小票 20100722
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJSaveCardID, True)
                ' iVerID 10 captions the card field 美容卡号; every other version uses 充值卡号.
                If SystemPara.iVerID = 10 Then
                    lblJSaveCardID.Text = "美容卡号："
                Else
                    lblJSaveCardID.Text = "充值卡号："
                End If

                PSingleDisplay(pnlJBillName, True)
                PDispBillType()

            Case 61983    '累计消费统计表 20100719
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                ' pnlDeptScope is shown, but cmbDeptScope is not reset in this case.
                PSingleDisplay(pnlDeptScope, True)
                PSingleDisplay(pnlJCardType, True)
                PSingleDisplay(pnlJCardCode, True)
                PSingleDisplay(pnlMemSort, True)
                ' Items are cleared before the two card types are added, so repeated runs do not
                ' stack duplicate entries. SelectedIndex 0 below then picks 会员卡.
                cmbJCardType.Items.Clear()
                cmbJCardType.Items.Add("会员卡")
                cmbJCardType.Items.Add("储值卡")

                ' Sort order and card type both open on their first entry.
                cmbMemSort.SelectedIndex = 0
                cmbJCardType.SelectedIndex = 0



            ' Purchase order: dates and department only.
            Case 61310   '采购订单 
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
            Case 61311   '盘点单
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJBillCode, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJSupClientID, True)
                ' This caption uses full-width spaces, so it is not the same string as the 客    户：
                ' captions elsewhere.
                lblJSupClientID.Text = "客　　户："
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJCarryOutStatus, True)
                cmbJCarryOutStatus.Text = "未完成"
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
            ' Sales report 61219: dates, department with scope, handler, goods filters,
            ' purchase-sale aim, four grouping radios, then brand, place, supplier and the
            ' customer captions. Goods is the default grouping.
            Case 61219
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJHandleID, True)
                ' The second department label gets the customer caption, though this case does not
                ' show pnlJSecondDeptID.
                lblJSecondDeptID.Text = "客    户："
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlDeptScope, True)
                ' pnlPurchSaleAim is shown by no other case.
                PSingleDisplay(pnlPurchSaleAim, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJDeptID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJHandleID, True)
                PSingleDisplay(rdbJSupClientID, True)
                If iReportJID = 61219 Then
                    PSingleDisplay(pnlJBrandID, True)
                    PSingleDisplay(pnlJPlace, True)
                    If iTradeVer = 6 Then
                        PSingleDisplay(pnlJSeasonID, True)
                        PSingleDisplay(pnlJSex, True)
                        cmbJSex.SelectedIndex = 0
                    End If
                    PSingleDisplay(rdbJClassID, True)
                    PSingleDisplay(pnlJSupplierID, True)
                    PSingleDisplay(rdbJSupplierID, True)
                End If
                If iReportJID = 61219 Then
                    lblJSupClientClassID.Text = "客户分类："
                    lblJSupClientID.Text = "客    户："
                End If
                rdbJGoodsID.Checked = True
            ' Processing log detail: both posting status and check state are opened by text, on
            ' 未完成 and 已审核.
            Case 61312 '加工日志明细表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJBillCode, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "客    户："
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJCarryOutStatus, True)
                PSingleDisplay(pnlJChkState, True)
                cmbJCarryOutStatus.Text = "未完成"
                cmbJChkState.Text = "已审核"
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

            ' Customer goods report with no date panel: department with default type, customer,
            ' the goods filters and the client scope.
            Case 61222
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "客    户："
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                PSingleDisplay(pnlClientScope, True)
                cmbClientScope.SelectedIndex = 0

            ' Stock report with department scope, stock, goods, brand and place, and no date
            ' panel.
            Case 61821
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)

                PSingleDisplay(pnlJBrandID, True)
                PSingleDisplay(pnlJPlace, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

            ' As 61821 without the scope, but with supplier and pnlJBatchCode, which no other case
            ' shows.
            Case 61822
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJSupplierID, True)
                PSingleDisplay(pnlJBrandID, True)
                PSingleDisplay(pnlJPlace, True)
                PSingleDisplay(pnlJBatchCode, True)

            Case 61751 '列结转
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear    '20090325
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJAccClassID, True)
                ' PBindcmbJAccClassID fills the account class list before the count check below.
                PBindcmbJAccClassID()
                ' Setting SelectedIndex to 0 on an empty combo throws ArgumentOutOfRangeException.
                ' The first account class is therefore selected only when PBindcmbJAccClassID
                ' produced at least one item.
                If cmbJAccClassID.Items.Count > 0 Then
                    cmbJAccClassID.SelectedIndex = 0
                End If

                ' The account level starts on its first entry before PSetNudAccLevel runs.
                cmbAccLevelID.SelectedIndex = 0

                PSingleDisplay(pnlAccLevel, True)

                ' PSetNudAccLevel runs after pnlAccLevel is shown and after the level combo has
                ' its first entry.
                PSetNudAccLevel()
                lblJAccountID.Text = "起始科目："
                PSingleDisplay(pnlJAccountID, True)
                PSingleDisplay(pnlJLastAccount, True)
                PSingleDisplay(pnlJNomoney, True)
                PSingleDisplay(pnlIncludeNoMarkBill, True)

            Case 61754 '利润表日报表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                ' This case neither binds cmbJAccClassID nor checks its count, so setting index 0
                ' depends on the combo already holding at least one item.
                cmbJAccClassID.SelectedIndex = 0
                PSingleDisplay(pnlAccLevel, True)   '20090430
                cmbAccLevelID.SelectedIndex = 0
                PSingleDisplay(pnlJNomoney, True)
                PSingleDisplay(pnlIncludeNoMarkBill, True)
                lblJAccountID.Text = "起始科目："
                PSingleDisplay(pnlJAccountID, True)
                PSingleDisplay(pnlJLastAccount, True)

            ' Statement-type reports for seven IDs: a year-month range, account, department
            ' captioned 记账机构, and the 核算部门 field.
            Case 61755, 61759, 61765, 61767, 61771, 61775, 61777 '类似资产负债表

                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                PSingleDisplay(pnlJDeptType, False)
                PSingleDisplay(pnlJAccountID, True)
                PSingleDisplay(pnlJDeptID, True)

                lblJDeptID.Text = "记账机构："
                PSingleDisplay(pnlJAuxDeptID, True)
                lblJAuxDeptID.Text = "核算部门："
                ' In the statement-type cases pnlJDeptType is hidden, the department is captioned
                ' 记账机构 and the 核算部门 field is added. PDispDefaultDeptType is called after these
                ' panels are set.
                PSingleDisplay(pnlIncludeNoMarkBill, False)

                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)

            Case 61757

                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth

                PSingleDisplay(pnlJDeptType, False)
                PSingleDisplay(pnlJDeptID, True)

                lblJDeptID.Text = "记账机构："
                PSingleDisplay(pnlJHandleID, True)
                lblJHandleID.Text = "个　　人："
                PSingleDisplay(pnlJAuxDeptID, True)
                lblJAuxDeptID.Text = "核算部门："

                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlIncludeNoMarkBill, False)

            ' pnlAccDisStyle is shown only here, and its combo opens on the first entry.
            Case 61770
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth

                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJHandleID, True)
                lblJHandleID.Text = "个　　人："
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)

                PSingleDisplay(pnlIncludeNoMarkBill, True)

                PSingleDisplay(pnlAccDisStyle, True)
                cmbAccDisStyle.SelectedIndex = 0

            ' A year-month range with department, default type and the 核算部门 field, without
            ' relabelling the department.
            Case 61760
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJDeptType, False)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlIncludeNoMarkBill, False)
                PSingleDisplay(pnlJAuxDeptID, True)
                lblJAuxDeptID.Text = "核算部门："

            ' Customer statement variant. 记账机构 is written both before and after
            ' PDispDefaultDeptType, so it is the label left whatever that call does.
            Case 61766
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth

                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJDeptType, False)
                PSingleDisplay(pnlJDeptID, True)
                lblJDeptID.Text = "记账机构："
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                lblJDeptID.Text = "记账机构："
                lblJSupClientID.Text = "客    户："
                PSingleDisplay(pnlJAuxDeptID, True)
                lblJAuxDeptID.Text = "核算部门："


            Case 61776, 61778

                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth

                PSingleDisplay(pnlJSecondDeptID, True)
                PSingleDisplay(pnlJDeptType, False)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                lblJDeptID.Text = "记账机构："
                PSingleDisplay(pnlIncludeNoMarkBill, False)
                ' 61776 captions the second department field for customers, 61778 for suppliers.
                If iReportJID = 61776 Then
                    lblJSecondDeptID.Text = "客户："
                Else
                    lblJSecondDeptID.Text = "供应商："
                End If
                PSingleDisplay(pnlJAuxDeptID, True)
                lblJAuxDeptID.Text = "核算部门："

            ' pnlJAux1 is shown by no other case.
            Case 61772

                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth

                PSingleDisplay(pnlJDeptType, False)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlIncludeNoMarkBill, False)
                PSingleDisplay(pnlJAux1, True)
                lblJDeptID.Text = "记账机构："
                PSingleDisplay(pnlJAuxDeptID, True)
                lblJAuxDeptID.Text = "核算部门："

            ' Goods service warning: dates, department with default type, stock, handler, goods
            ' and product code, plus pnlServiceDate, which is shown only here.
            Case 61525  '商品服务预警表    20090406
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)   '商品编号
                PSingleDisplay(pnlJProductCode, True)   '品号 20100308 品号
                PSingleDisplay(pnlServiceDate, True)   '71为服务完成 72为保养到期

            ' Customer statement with the 核算部门 field but no department relabel.
            Case 61768

                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth

                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(pnlJDeptType, False)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)

                PSingleDisplay(pnlJAuxDeptID, True)
                lblJAuxDeptID.Text = "核算部门："

            ' Salesperson reports: only the start year-month, then department with default type.
            Case 61223, 61224  '销售员销售日期表，销售员销售分析表
                PSingleDisplay(pnlJYearMonth1, True)
                txtJYear1.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth

                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)

            Case 61313  '读出检测登记表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJSupClientID, True)
                lblJSupClientID.Text = "客    户："
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJKeepID, True)
                ' Index 1 picks the second entry, so cmbJKeepID must hold at least two items here
                ' or the assignment throws.
                cmbJKeepID.SelectedIndex = 1
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
            ' Account balance: like 61754, this case sets cmbJAccClassID without binding it.
            Case 61752  '科目余额表
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJAccountID, True)
                PSingleDisplay(pnlJLastAccount, True)
                PSingleDisplay(pnlAccLevel, True)
                PSingleDisplay(pnlIncludeNoMarkBill, True)

                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                cmbJAccClassID.SelectedIndex = 0
                cmbAccLevelID.SelectedIndex = 0
                lblJAccountID.Text = "起始科目："

            Case 61753, 61763   '日记帐，日记总帐
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJAccountID, True)
                PSingleDisplay(pnlJLastAccount, True)
                PSingleDisplay(pnlJAccClassID, True)
                PBindcmbJAccClassID()
                ' The same empty-list guard as in the column carry-over case: index 0 is set only
                ' when binding produced items.
                If cmbJAccClassID.Items.Count > 0 Then
                    cmbJAccClassID.SelectedIndex = 0
                End If
                ' PDispFirstAcc runs after the account class list is bound and its first entry
                ' chosen.
                PDispFirstAcc()
                PSingleDisplay(pnlIncludeNoMarkBill, True)
                lblJAccountID.Text = "起始科目："
                cmbAccLevelID.SelectedIndex = 0 '20090430

            Case 61764    '合并科目余额表
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlIncludeNoMarkBill, True)  '是否显示非末级科目
                ' The include box starts checked here. Of the cases that show
                ' pnlIncludeNoMarkBill, only this one and 170201 set its state.
                chkIncludeNoMarkBill.Checked = True
                PSingleDisplay(pnlNotIncludeGain, True)
                PSingleDisplay(pnlJMultiColName, True)
                PSingleDisplay(pnlJAuxDeptID, True)

                ' Only multi-column definitions whose JDeptID appears in TUserDeptFunc are listed,
                ' so a user sees just the definitions of departments found there.
                objTmpDS = UISupportForm.objClientData.PSelectByFields("TAccMultiColBill left outer join TAccount on TAccount.JID=TAccMultiColBill.JAccID ", "TAccMultiColBill.JID,JMultiColName,JAccID,JDCID", " where TAccMultiColBill.JDeptID in (select JDeptID from  TUserDeptFunc)", True)
                ' The query joins TAccount, so each row carries JAccID and JDCID alongside the
                ' name.
                cmbJMultiColName.DataSource = objTmpDS.Tables(0)

                cmbJMultiColName.DisplayMember = "JMultiColName"

                ' With ValueMember set to JID, SelectedValue gives the definition's JID while the
                ' list shows JMultiColName.
                cmbJMultiColName.ValueMember = "JID"


                ' The handler is called by hand with Nothing for both sender and e, so it must not
                ' rely on either argument. The Items.Count test keeps it from running when the
                ' query returned no multi-column definitions for the user's departments.
                If cmbJMultiColName.Items.Count > 0 Then
                    cmbJMultiColName_SelectedIndexChanged(Nothing, Nothing)
                End If
                '默认选择不包括期间损益科目
                chkNotIncludeGain.Checked = True
                ' Assigning Checked raises CheckedChanged only when the value actually changes.
                ' Calling the handler directly makes its work run even if the box was already
                ' checked. It also receives Nothing for both arguments.
                chkNotIncludeGain_CheckedChanged(Nothing, Nothing)
            Case 61524   '商品赠送预警表
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJHandleID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJProductCode, True)
                '库存台帐
            Case 61804
                ' Stock ledger 61804: dates, department with default type and scope, stock, goods,
                ' supplier, and pnlJNomoney.
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlDeptScope, True)
                cmbDeptScope.SelectedIndex = 0
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJSupplierID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)
                PSingleDisplay(pnlJNomoney, True)

            ' Goods ladder report: grbLadder is shown only here.
            Case 61230
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(pnlJGoodsName, True)
                PSingleDisplay(pnlJSupClientID, True)
                PSingleDisplay(grbLadder, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsCode, True)
                PSingleDisplay(pnlJModel, True)

            Case 61316
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                ' PAddSaleType fills the sale type list before its panel is shown; 61317 and 61322
                ' use the same order.
                PAddSaleType()
                PSingleDisplay(pnlJSaleType, True)

            Case 61317
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJCustomID, True)
                PSingleDisplay(pnlJHandleID, True)
                PAddSaleType()
                PSingleDisplay(pnlJSaleType, True)

                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJHandleID, True)
                PSingleDisplay(rdbJCustomID, True)
                PSingleDisplay(rdbJGoodsID, True)
                ' In this report the goods radio reads 明细 and the customer radio 按会员, and 按会员 is
                ' the default grouping.
                rdbJGoodsID.Text = "明细"
                lblJCustomID.Text = "会员编号："
                rdbJCustomID.Text = "按会员"
                rdbJCustomID.Checked = True


            ' Dates and department only.
            Case 61318
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)

            Case 61319
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJClassID, True)
                PSingleDisplay(rdbJMaxClassID, True)  '最大类
                ' The largest-class grouping is the default for 61319; 61321 defaults to goods.
                rdbJMaxClassID.Checked = True
            ' rdbJClassID2 and rdbJClassID3 are shown by no other case.
            Case 61320
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJGoodsID, True)
                ' The goods radio is recaptioned 服务项目 and stays the default grouping.
                rdbJGoodsID.Text = "服务项目"
                PSingleDisplay(rdbJClassID2, True)
                PSingleDisplay(rdbJClassID3, True)
                rdbJGoodsID.Checked = True

            ' Stock goods grouping: department with default type, stock and goods, with three
            ' radios and goods as the default.
            Case 61321
                PSingleDisplay(pnlJDeptID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJStockID, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(grbGroupBy, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(rdbJClassID, True)
                PSingleDisplay(rdbJMaxClassID, True)  '最大类
                rdbJGoodsID.Checked = True

            ' Sales list by date-time, with bill code, sale type, member number and handler.
            Case 61322
                PSingleDisplay(pnlJBillDateTime, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJBillCode, True)

                PAddSaleType()
                PSingleDisplay(pnlJSaleType, True)
                PSingleDisplay(pnlJCustomID, True)
                PSingleDisplay(pnlJHandleID, True)
                lblJCustomID.Text = "会员编号："
            ' Annual card distribution: issuing and receiving departments, in/out type, out method
            ' and card code.
            Case 61919  '年卡分发发放明细表   20090803
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJBillCode, True)
                PSingleDisplay(pnlJInOutTypeName, True)
                PSingleDisplay(pnlJOutMethod, True)
                PSingleDisplay(pnlJDeptID, True)
                lblJDeptID.Text = "发放机构："
                PSingleDisplay(pnlJSecondDeptID, True)
                lblJSecondDeptID.Text = "领用机构："


                PSingleDisplay(pnlJDeptType, False)
                PSingleDisplay(pnlJCardCode, True)


            Case 61203
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)

                lblJDeptID.Text = "所属机构："
                PSingleDisplay(pnlJInputrID, True)
                lblJInputrID.Text = "操 作 员："

                PSingleDisplay(pnlJCardClassID, True)

                PSingleDisplay(pnlJCustomID, True)
                PSingleDisplay(pnlEmpName, True)
                PSingleDisplay(pnlJDeptType, True)
                ' The four department types are appended to cmbJDeptType, and setting Text to 全部
                ' then selects the entry with that text.
                cmbJDeptType.Items.Add("全部")
                cmbJDeptType.Items.Add("自营机构")
                cmbJDeptType.Items.Add("加盟分销商")
                cmbJDeptType.Items.Add("加盟供应商")
                cmbJDeptType.Text = "全部"

            ' Member optical and recharge detail: customer and a year-month range, with no
            ' department panel.
            Case 61922, 61923   '会员验光配镜明细表,会员点卡充值明细表   20090313
                PSingleDisplay(pnlJDeptType, False)
                PSingleDisplay(pnlJCustomID, True)
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)

                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth


            ' Vehicle alarm: pnlJToDeptID appears only here. rdbJGoodsID is shown, but grbGroupBy
            ' is not.
            Case 61924  '车辆报警记录
                PSingleDisplay(pnlJDeptType, False)
                PSingleDisplay(pnlJBillDate1, True)
                PSingleDisplay(pnlJBillDate2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJToDeptID, True)
                PSingleDisplay(pnlJClassID, True)
                PSingleDisplay(pnlGoodsFreeze, True)
                PSingleDisplay(pnlJGoodsID, True)
                PSingleDisplay(rdbJGoodsID, True)
                PSingleDisplay(pnlJModel, True)

            ' Birthday detail: customer, a year-month range, department and card class.
            Case 61925  '生日明细表
                PSingleDisplay(pnlJDeptType, False)
                PSingleDisplay(pnlJCustomID, True)
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJCardClassID, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
            ' Income/expense cost detail: the item panel is captioned 收支项目. Here
            ' PDispDefaultDeptType runs before pnlJDeptID is shown.
            Case 61780 '收支成本明细表 20100821
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                lblJInExID.Text = "收支项目："
                PSingleDisplay(pnlJInExID, True)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJDeptType, False)
                PSingleDisplay(pnlIncludeNoMarkBill, False)
                lblJDeptID.Text = "记账机构："
                PSingleDisplay(pnlJAuxDeptID, True)
                lblJAuxDeptID.Text = "核算部门："
            ' Income/expense journal by account: a year-month range, department, account and the
            ' 核算部门 field.
            Case 61781  '收支日记帐（按账户）
                PSingleDisplay(pnlJYearMonth1, True)
                PSingleDisplay(pnlJYearMonth2, True)
                txtJYear1.Text = iCurrentYear
                txtJYear2.Text = iCurrentYear
                txtJMonth1.Text = iCurrentMonth
                txtJMonth2.Text = iCurrentMonth
                PSingleDisplay(pnlJDeptID, True)
                PSingleDisplay(pnlJDeptType, False)
                PSingleDisplay(pnlJAccountID, True)
                PSingleDisplay(pnlIncludeNoMarkBill, False)
                PDispDefaultDeptType(ClientDataManage.ClientPara.iDeptID)
                lblJDeptID.Text = "记账机构："
                PSingleDisplay(pnlJAuxDeptID, True)
                lblJAuxDeptID.Text = "核算部门："
            Case Else

        End Select


        ' The colour filter is added on top of the case setup, but only when SystemPara.iVerID is
        ' 40 and only for the five listed reports.
        If SystemPara.iVerID = 40 Then
            Select Case iReportJID
                Case 61209, 61214, 61324, 61215, 61302
                    ' pnlJColor is shown nowhere else in this method.
                    PSingleDisplay(pnlJColor, True)
            End Select

        End If



        ' Runs after every report case and after the version check above. Anything it sets on
        ' these controls therefore takes precedence over what the cases chose.
        PDispControlByPos()

        ' The default department is filled only when pnlJDeptID ended up visible and the report is
        ' not 61914. The 61914 case shows pnlJDeptID itself, so it is the one report that shows
        ' the field yet gets no default here. Visible is read through the parent chain, so it is
        ' True only when pnlJDeptID and every container around it are visible at this moment.
        ' 'And' evaluates both operands, and neither has side effects.
        If pnlJDeptID.Visible And Not iReportJID = 61914 Then
            ' PDispDefaultDept runs after PDispControlByPos, so it sees the panel state that call
            ' left.
            PDispDefaultDept()
        End If

    End Sub

#End Region

End Class
