' Decides whether the query condition form holds enough input for the report picked by iReportJID,
' branching on that report ID in one large Select Case. Most reports pass outright. Others need
' certain boxes non-blank, such as idxJDeptID, idxJSupClientID, idxJGoodsID, idxJStockID, the
' account boxes or the year and month text boxes. A few checks show a numbered message through
' objMsg before failing, while the rest fail silently. Many branches also store the chosen
' group-by radio button name in sGroupByName, and reports 61833/61834 write a bill-type filter
' into slot 25 of iJID and sSelectCondition, so validation changes these fields as a side effect.
Imports ClientDataManage

Partial Public Class TSReportQueryConditionForm
    Inherits TSBillQueryConditionForm

    ''' <summary>
    ''' Returns True when the current report's inputs are acceptable. False comes back in two ways:
    ''' explicitly, after objMsg shows a message, or implicitly. The implicit case happens when an
    ''' If without Else is skipped or when iReportJID matches no Case. Control then leaves the
    ''' Select and the Function ends with no Return, which in VB yields the Boolean default False
    ''' and shows nothing to the user.
    ''' </summary>
    Private Function PChooseMustFillText() As Boolean
        Select Case iReportJID
            ' Cases whose body is only Return True need no field filled. They are listed so the ID
            ' does not fall through to the implicit False.
            Case 61846, 61839 '有效期多日库存,低于效期时长库存
                Return True
            Case 61847 '固定资产台帐
                ' Only this check reads uValue instead of a box's Text. A zero there is refused
                ' with message 60853.
                If idxJFixAssetID.uValue = 0 Then
                    objMsg.PMsgIDFromXml(60853)
                    Return False
                End If
                Return True
            Case 61780 '联查入库单
                Return True
            Case 61781 '联查出库单
                Return True
            Case 61844, 61845 '库存警告，库存超限
                ' Unlike most text checks below, a blank department here shows message 60630
                ' rather than failing silently.
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60630)
                    Return False
                Else
                    Return True
                End If
            Case 61835, 61940
                Return True
            Case 61406, 61407 '供应商费用给付明细
                ' When the department is blank this If is skipped and control drops out of the
                ' Select. The function then ends returning False with no message, and every
                ' If-only check below behaves the same way.
                If Trim(idxJDeptID.Text) <> "" Then
                    Return True
                End If
            Case 61525 '查询客户未开票情况
                Return True
            Case 61801 '产品状态明细报表
                ' All seven boxes must be non-blank after Trim. For example, a filled first year
                ' and month with an empty second month makes the whole And chain False.
                If Trim(txtJYear1.Text) <> "" And Trim(txtJMonth1.Text) <> "" And _
                    Trim(txtJYear2.Text) <> "" And Trim(txtJMonth2.Text) <> "" And _
                    Trim(idxJDeptID.Text) <> "" And Trim(idxJStockID.Text) <> "" And _
                    Trim(idxJGoodsID.Text) <> "" Then
                    Return True
                End If
            Case 61803 '滞销报表
                If Trim(txtJYear1.Text) <> "" And Trim(txtJMonth1.Text) <> "" And _
                    Trim(txtJYear2.Text) <> "" And Trim(txtJMonth2.Text) <> "" Then
                    Return True
                End If
            Case 61805, 61823 '产品出库数量分析表,联查业务员销售金额
                ' sGroupByName is assigned before any check, so it is updated even when this case
                ' goes on to return False.
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                ' The department requirement applies only when iDALPara(3) is 0 and the grouping
                ' is anything but rdbJAuxAttID2. Values 80008, 80009 and any other value skip it
                ' and reach Return True.
                Select Case BasicClientData.iDALPara(3)
                    Case 0
                        If sGroupByName <> "rdbJAuxAttID2" Then
                            If Trim(idxJDeptID.Text) = "" Then
                                objMsg.PMsgIDFromXml(60630)
                                Return False
                            End If
                        End If
                    Case 80008
                    Case 80009
                End Select
                Return True
            Case 61501, 61502 '入库工作量统计表,出库工作量统计表
                Return True
            Case 61909 '按年归集生产消耗老板表
                ' The <> comparison runs on the untrimmed text first. Trim then turns the Boolean
                ' into the text "True" or "False", and If converts that text back to a Boolean.
                If Trim(idxJDeptID.Text <> "") Then
                    Return True
                End If
            Case 64002 '生产能力负荷比例表
                Return True
            Case 61229 '按年统计收发货实时差异
                Return True
            Case 61504, 61503, 61512, 61511 '金额汇总表
                ' Group-by reports: the radio button name is captured and no field is required.
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                Return True
            Case 61505 '供应商金额汇总
                If Trim(idxJDeptID.Text) <> "" And Trim(idxJSupClientID.Text) <> "" Then
                    Return True
                End If
            Case 61515
                If Trim(idxJSupClientID.Text) <> "" Then
                    Return True
                End If
            Case 61103 '统计分析表
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                Return True
            Case 61204, 61205, 61211, 61105, 61213, 61227, 61228, 61315, 62301, 61836, 61931
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                ' This case is shared by eleven IDs, but only 61205 gets the price-range check.
                ' Grouping by rdbJPriceRange with both Prices(0,0) and Prices(0,1) equal to 0 is
                ' refused with message 609951. A range with either bound non-zero passes.
                If iReportJID = 61205 Then
                    If sGroupByName = "rdbJPriceRange" Then
                        If Prices(0, 0) = 0 And Prices(0, 1) = 0 Then
                            objMsg.PMsgIDFromXml(609951)
                            Return False
                        End If
                    End If
                End If
                Return True
            Case 61325 '序列号台帐
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                Return True
            Case 61225 '业务员销售毛利表
                If Trim(idxJDeptID.Text) <> "" And Trim(idxJSupClientID.Text) <> "" Then
                    Return True
                End If
            Case 61226 '业务员销售毛利表
                If Trim(idxJGoodsID.Text) <> "" Then
                    Return True
                End If
            Case 61506, 61516 '费用分类汇总表
                Return True
            Case 61518, 61520 '单个内部客户费用汇总表, 费用开支汇总表 
                If Trim(idxJDeptID.Text) <> "" Then
                    Return True
                End If
            Case 61507, 61517 '外部客户付款汇总表，费用与发票汇总表
                Return True
            Case 61509, 61609 '客户信誉等级参照表
                Return True
            Case 61519, 61521 '客户费用汇总表，供应商费用汇总表
                If Trim(idxJDeptID.Text) <> "" And Trim(idxJSupClientID.Text) <> "" Then
                    Return True
                End If
            Case 61601, 61602 '分部核算，主营业务核算
                If Trim(idxJSupClientID.Text) <> "" Then
                    Return True
                End If
            Case 62000, 62001 '收发货差异汇总表（金额），收发货差异明细表（金额）
                If Trim(txtJYear1.Text) <> "" And Trim(txtJMonth1.Text) <> "" Then
                    Return True
                End If
            Case 64001 '明细物料生产计划
                If Trim(txtJProductCode.Text) <> "" Then
                    Return True
                End If
            Case 64004 '仓库物料达成率
                Return True
            Case 61901, 61322, 61415, 61416
                Return True
            Case 61902, 61903, 61326 '兑现跟踪明细表，兑现跟踪报表，客户计划下单跟踪表
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                Return True
            Case 61904, 61917 '月度分析表，客户余额期限明细表
                Return True
            Case 80010
                Return True
            Case 31202, 31206
                Return True
            Case 61206, 61212, 61220, 61221
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                Return True
            Case 61703, 61704
                Return True
            Case 61701, 61702
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                Return True
            Case 61705
                If Trim(idxJDeptID.Text) <> "" Then
                    Return True
                End If
            Case 61706
                Return True
            Case 61707
                Return True
            Case 61207, 61216
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                Return True
            Case 61208, 61209, 61210, 61214, 61215, 61837
                Return True
            Case 61104
                Return True
            Case 61905, 61906 '客户订单跟踪，客户订单跟踪明细
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                Return True
            Case 61907
                Return True
            Case 20004
                Return True
            Case 20021
                If Trim(idxJSupClientID.Text) <> "" Then
                    Return True
                End If
            Case 61401, 61403
                Return True
            Case 61402, 61404
                ' Both the department and idxJAccID must be filled. Either one blank gives the
                ' silent False.
                If Trim(idxJDeptID.Text) <> "" And Trim(idxJAccID.Text) <> "" Then
                    Return True
                End If
            Case 61990
                Return True
            Case 61607, 61508, 61510, 61530
                Return True
            Case 61802, 61806
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                ' The grouping name is stored first. Then both year/month pairs and the department
                ' must all be non-blank.
                If Trim(txtJYear1.Text) <> "" And Trim(txtJMonth1.Text) <> "" And _
                    Trim(txtJYear2.Text) <> "" And Trim(txtJMonth2.Text) <> "" And _
                    Trim(idxJDeptID.Text) <> "" Then
                    Return True
                End If
            Case 61807
                If Trim(idxJDeptID.Text) <> "" Then
                    Return True
                End If
            Case 61809, 61810, 61811, 61812
                ' Only 61809 and 61810 capture the grouping. For 61811 and 61812, sGroupByName
                ' keeps whatever value it already held.
                If iReportJID = 61809 Or iReportJID = 61810 Then
                    sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                End If
                Return True
            Case 61813, 61814, 61815, 61816, 61323, 61324
                ' The grouping is read only when iTradeVer is 6 and the report is 61813 or 61814.
                ' All six IDs return True either way.
                If (iTradeVer = 6) And (iReportJID = 61813 Or iReportJID = 61814) Then
                    sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                End If
                Return True
            Case 61833, 61834
                ' The bill-name combo selects the bill type stored in slot 25. Index 0 gives 1104
                ' and " and JBillType = 1104"; index 1 gives 1204 and " and JBillType = 1204".
                Select Case cmbJBillName.SelectedIndex
                    Case 0
                        iJID(25) = 1104
                        sSelectCondition(25) = " and JBillType = " & iJID(25)
                    Case 1
                        iJID(25) = 1204
                        sSelectCondition(25) = " and JBillType = " & iJID(25)
                    ' Reached both when nothing is selected (SelectedIndex -1) and for any index
                    ' above 1. iJID(25) becomes 10000, and the condition matches both types
                    ' through the in(1104,1204) list.
                    Case Else
                        iJID(25) = 10000
                        sSelectCondition(25) = " and JBillType in(" & 1104 & "," & 1204 & ")"
                End Select
                Return True
            Case 61840
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                Return True
            Case 61908, 61980, 61982, 61930
                Return True
            Case 61817
                ' For 61817 the grouping is read only under iTradeVer 6, and the report always
                ' passes.
                If iTradeVer = 6 Then
                    sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                End If
                Return True
            Case 61818, 61825, 61826
                Return True
            Case 61304
                Return True
            Case 61851
                Return True
            Case 61305, 61306, 31210, 31215
                If Trim(idxJDeptID.Text) <> "" Then
                    Return True
                End If
            Case 61301, 61302
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                Return True
            Case 61309
                Return True
            Case 61308
                Return True
            Case 61307, 61311, 61783
                Return True
            Case 61314
                Return True
            Case 61303
                Return True
            Case 61819
                If Trim(idxJDeptID.Text) <> "" Then
                    Return True
                End If
            Case 61910
                Return True
            Case 61911, 61782
                Return True
            Case 61991
                Return True
            Case 31204
                If Trim(idxJDeptID.Text) <> "" Then
                    Return True
                End If
            Case 31207
                If Trim(idxJSupClientID.Text) <> "" Then
                    Return True
                End If
            Case 61523 '供应商付款汇总表
                If Trim(idxJSupClientID.Text) <> "" Then
                    Return True
                End If
            Case 61522
                If Trim(idxJSupClientID.Text) <> "" Then
                    Return True
                End If
            Case 61912
                Return True
            Case 61913
                Return True
            Case 61217, 61218
                Return True
            Case 61708
                Return True
            Case 61914 '月加工成本明细表
                Return True
            Case 61915 '月加工成本统计表
                Return True
            Case 61983
                Return True
            Case 61926, 61927
                Return True
            Case 61916
                Return True
            Case 61310 '有效期汇总表
                Return True
            Case 61219 '单个客户信誉等级明细表
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                Return True
            Case 61312 '有效期汇总表
                Return True
            Case 61222
                ' Or here, unlike the And checks elsewhere: either idxJSupClientID or idxJGoodsID
                ' being filled is enough.
                If Trim(idxJSupClientID.Text) <> "" Or Trim(idxJGoodsID.Text) <> "" Then
                    Return True
                End If
            Case 61821
                Return True
            Case 61822
                ' Both the department and the stock box are required.
                If Trim(idxJDeptID.Text) <> "" And Trim(idxJStockID.Text) <> "" Then
                    Return True
                End If
            Case 61751
                Return True
            Case 61754
                Return True
            Case 61223, 61224
                If Trim(idxJDeptID.Text) <> "" Then
                    Return True
                End If
            Case 61313
                Return True
            Case 61752 '按区域年度资金汇总帐
                ' The years are compared as trimmed text, so two identical years pass, and two
                ' blank year boxes also count as equal and pass. Unlike the other failures, the
                ' message here is a literal string, not an ID.
                If txtJYear1.Text.Trim <> txtJYear2.Text.Trim Then
                    objMsg.PMsgString("开始年份和结束年份必须相同！")
                    Return False
                End If
                Return True
            Case 61753, 61763 '承兑汇票,支票
                If Trim(idxJDeptID.Text) <> "" And Trim(idxJAccountID.Text) <> "" Then
                    Return True
                End If
            Case 61764 '融资到期提醒
                If Trim(idxJDeptID.Text) <> "" Then
                    ' SelectedIndex -1 means no item is chosen in the combo. Both a department and
                    ' a selection are needed, otherwise the result is the silent False.
                    If Me.cmbJMultiColName.SelectedIndex <> -1 Then
                        Return True
                    End If
                End If
            Case 61524
                Return True
            Case 61804, 61230
                Return True
            Case 61755
                Return True
            Case 61757, 61770
                If Trim(idxJDeptID.Text) <> "" Then
                    Return True
                End If
            Case 61759
                Return True
            Case 61760
                Return True
            Case 61765
                Return True
            Case 61775, 61777
                Return True
            Case 61771, 61772
                Return True
            Case 61766
                Return True
            Case 61776, 61778
                Return True
            Case 61767
                Return True
            Case 61768
                Return True
            Case 61918
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                Return True
            Case 61920
                Return True
            Case 61316, 61318
                Return True
            Case 61317
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                ' Grouping by rdbJGoodsID together with the first sale-type entry (index 0) is
                ' refused with message 60811. Any other combination passes.
                If sGroupByName = "rdbJGoodsID" And Me.cmbJSaleType.SelectedIndex = 0 Then
                    objMsg.PMsgIDFromXml(60811)
                    Return False
                End If
                Return True
            Case 61319, 61320, 61321
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                Return True
            Case 61919
                Return True
            Case 61203
                Return True
            Case 61327
                Return True
            Case 62002
                If Trim(idxJDeptID.Text) <> "" Then
                    Return True
                End If
            Case 61921
                Return True  '商品品牌对比表
            Case 61827
                sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                ' sGroupByName is set before the department check, so it changes even when the
                ' result is False.
                If Trim(idxJDeptID.Text) <> "" Then
                    Return True
                End If
            Case 170201
                ' The grouping is captured only for iReportType 3. Both year/month pairs are
                ' required for every report type.
                If iReportType = 3 Then '差异汇总
                    sGroupByName = oControlFix.PGetTrueRadioButtonName(grbGroupBy)
                End If
                If Trim(txtJYear1.Text) <> "" And Trim(txtJMonth1.Text) <> "" And _
                    Trim(txtJYear2.Text) <> "" And Trim(txtJMonth2.Text) <> "" Then
                    Return True
                End If
            Case 61922, 61923 '帐期结构占比表，帐期结构占比明细表
                ' These two reports need txtJCustomID filled in.
                If Trim(txtJCustomID.Text) <> "" Then
                    Return True
                End If
            Case 61925 '帐媒与年限期结构分析表
                Return True
            ' Any report ID not matched by a Case leaves the Select here and returns False without
            ' a message.
            Case 61924 '帐齢与年限期结构明细账
                Return True
        End Select
    End Function

End Class
