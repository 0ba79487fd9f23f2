' Turns the English field keys used as grid column keys into Chinese captions and builds a merged
' header of one or more rows in a C1FlexGrid. PHeaderCenterEtoC reads each column's key from row 0
' and calls HeaderEToC once per header row. It writes the captions from the bottom row upward, so
' row 0 is overwritten last and equal neighbouring captions can merge into group headings.
' HeaderEToC picks a caption by level: 0 gives the single-row or lowest caption, 1 the group
' caption above it, and 2 the captions of a separate two-row layout; keys it does not know come
' back unchanged. PGetHeaderFromBody separately adds to one data set's first table a column for
' every field name listed in another data set's first table. A few captions depend on SystemPara
' and ClientPara values read at the moment of the call.
Imports SystemShare
Imports ClientDataManage

''' <summary>
''' 列头、操作相关函数
''' </summary>
Public Class Header

    ''' <summary>
    ''' Scratch storage for captions built from a key pattern in the Case Else branches of
    ''' HeaderEToC. It is written and returned straight away, and nothing else in this class reads
    ''' it. Each call that reaches a pattern branch overwrites it.
    ''' </summary>
    Private sSpecialHeader As String

    ''' <summary>
    ''' 通过英文列头获取中文的列头名称
    ''' </summary>
    ''' <param name="sEHeader">英文的列头名称</param>
    ''' <param name="iFixed">表体的列头通常有一列头（默认值：iFixed=0），表头订货单列头有四行（默认值：iFixed=4）,成倍订货单的列头有2行（默认值：iFixed=2）</param>
    ''' <returns>返回中文列头名称</returns>
    Public Function HeaderEToC(ByVal sEHeader As String, ByVal iFixed As Integer) As String

        ' In VB, Select Case stops at the first label that matches. When a key is listed more than
        ' once inside one level's block, only its earliest Case decides the caption. When changing
        ' a caption, edit that first occurrence, or the change will have no effect.
        Select Case iFixed
            ' Level 1 supplies the upper caption that sits above a level-0 caption. Related keys
            ' are given the same text here so that the merged row 0 shows one group heading over
            ' them. For example, JOpenQty and JOpenAmt both return "期初" here, while level 0 gives
            ' them "数量" and "金额".
            Case 1  '2行的列头

                Select Case sEHeader
                    Case "JColorName" : Return "物料属性" '此物料属性已经更改为颜色
                    ' JFixAssetID gets an empty string at this level, so the cell above its
                    ' level-0 caption "固定资产ID" stays blank.
                    Case "JFixAssetID" : Return ""
                    Case "JFixAssetName" : Return "固定资产名称"
                    Case "JFixAssetCode" : Return "固定资产编号"
                    Case "JFixAssetClass", "JFixAssetClassName" : Return "固定资产类别"
                    ' The fixed-asset amount columns all return "固定资产" here. At level 0 they
                    ' return 期初余额, 本期增加/增加, 本期减少/减少, 期末余额 or 余额. Side by side in a two-row header,
                    ' they therefore show one merged "固定资产" heading over their individual
                    ' captions.
                    Case "JFixAssetOpenAmt" : Return "固定资产"
                    Case "JInstruction" : Return "说明"
                    Case "JSummary" : Return "摘要"
                    Case "JFixAssetCurrentInAmt", "JFixAssetInAmt" : Return "固定资产"
                    Case "JFixAssetCurrentOutAmt", "JFixAssetOutAmt" : Return "固定资产"
                    Case "JFixAssetEndAmt" : Return "固定资产"
                    Case "JFixAssetEnd" : Return "固定资产" '第一行
                    ' The depreciation columns follow the same grouping under "累计折旧".
                    ' JDepreciationAmt and JDepreciation sit below it as 计提折旧金额 and 计提折旧 at level
                    ' 0.
                    Case "JDeprecOpenAmt" : Return "累计折旧"
                    Case "JDeprecCurrentInAmt", "JDeprecInAmt" : Return "累计折旧"
                    Case "JDeprecCurrentOutAmt", "JDeprecOutAmt" : Return "累计折旧"
                    Case "JDeprecEndAmt" : Return "累计折旧"
                    Case "JDeprecEnd" : Return "累计折旧" '第一行
                    Case "JDepreciationAmt", "JDepreciation" : Return "累计折旧" '第一行
                    ' JNetOpenAmt and JNetEndAmt sit under "净值" as 期初 and 期末. JNetAmt returns "净值"
                    ' at both levels, so its two header cells hold equal text and can merge
                    ' vertically into one.
                    Case "JNetOpenAmt" : Return "净值"
                    Case "JNetEndAmt", "JNetAmt" : Return "净值"
                    Case "JPriceAttName" : Return "促销方式"
                    Case "JCustomBillCode" : Return "自定义编号"
                    Case "JMemo2" : Return "备注2"
                    ' All the alternative price columns share "合计" as their upper caption. Because
                    ' Select Case takes the first match, JWholesalePrice, JSale3Price,
                    ' JSale4Price, JSale5Price, JRefCostPrice and JMaxInPrice get "合计" here, even
                    ' though they appear again further down this branch. Their specific names come
                    ' from level 0.
                    Case "JWholesalePrice", "JSale3Price", "JSale4Price", "JSale5Price", _
                         "JSale6Price", "JSale7Price", "JRefCostPrice", "JMaxInPrice" : Return "合计"
                    ' The stock-amount counterparts of the price columns are grouped under "合计" in
                    ' the same way. At level 0 each has its own caption, such as 批发金额 or 会员金额.
                    Case "JStockWholesalePriceAmt", "JStockSale3PriceAmt", _
                         "JStockSale4PriceAmt", "JStockSale5PriceAmt", "JStockSale6PriceAmt", "JStockSale7PriceAmt", _
                         "JStockRefCostPriceAmt", "JStockMaxInPriceAmt" : Return "合计"
                    Case "JAccItem" : Return "会计科目"
                    Case "JMonthAmt" : Return "本月数"
                    Case "JYearAmt" : Return "本年累计数"
                    Case "JGoodsClass" : Return "货品分类"
                    Case "JGoodsCode" : Return "货品编码"
                    Case "JGoodsName" : Return "货品名称"
                    Case "JPreStockQty" : Return "上存"
                    ' JInCostQty and JInCostAmt form a "进货成本" group over 数量 and 金额 from level 0.
                    ' JChangeAmt and JChangePrice on the next lines form "变动成本" over 运费 and 均价.
                    Case "JInCostQty" : Return "进货成本"
                    Case "JInCostAmt" : Return "进货成本"
                    Case "JChangeAmt" : Return "变动成本"
                    Case "JChangePrice" : Return "变动成本"
                    Case "JSaleQty" : Return "数量"
                    Case "JSalePrice" : Return "售价"
                    Case "JSaleAmt" : Return "金额"
                    ' The embedded line break makes the caption show as two text lines inside one
                    ' cell. Levels 0 and 1 return the identical string for these four keys, so in
                    ' a two-row header the two cells match and can merge vertically.
                    Case "JDayQty" : Return "当天" & System.Environment.NewLine & "数量"
                    Case "JMonthQty" : Return "当月" & System.Environment.NewLine & "数量"
                    Case "JPandLQty" : Return "当天" & System.Environment.NewLine & "数量"
                    Case "JPandLTotalQty" : Return "当月" & System.Environment.NewLine & "数量"
                    Case "JCurStockQty" : Return "库存"
                    Case "JPandLAmt" : Return "当天损益"
                    Case "JPrePandLAmt" : Return "前日累计损益"
                    Case "JMonthPandLAmt" : Return "本月损益"
                    Case "JAuxAttCode2", "JAuxAttCode1" : Return "编码"
                    Case "JUserCode" : Return "收款员编号"
                    Case "JYear" : Return "年"
                    Case "JMonth" : Return "月"
                    Case "JGoodsCode" : Return "货品编码"
                    Case "JGoodsName" : Return "货品名称"
                    Case "JBrandCode" : Return "品牌编码"
                    Case "JBrandName" : Return "品牌名称"
                    Case "JModel"
                        ' Int truncates the quotient, so any iVerID from 90 to 99 yields 9 and the
                        ' caption "配件". For example, iVerID 93 gives 9.3, then 9, then 配件, while
                        ' 105 gives 10 and "规格". The level-0 table repeats this test, but level 2
                        ' returns "规格" without it.
                        If Int(SystemPara.iVerID / 10) = 9 Then Return "配件"
                        Return "规格"
                    Case "JUnit" : Return "单位"
                    Case "JMainProductsMark" : Return "主推商品"
                    ' The stock-movement columns pair up as 期初, 收入, 发出 and 结存 over quantity and
                    ' amount. For example, JCurrentInQty and JCurrentInAmt show "收入" above "数量"
                    ' and "金额". The matching price columns JOpenPrice, JCurrentInPrice,
                    ' JCurrentOutPrice and JStockPrice join the same groups further down.
                    Case "JOpenQty" : Return "期初"
                    Case "JOpenAmt" : Return "期初"
                    Case "JCurrentInQty" : Return "收入"
                    Case "JCurrentInAmt" : Return "收入"
                    Case "JCurrentOutQty" : Return "发出"
                    Case "JCurrentOutAmt" : Return "发出"
                    Case "JStockQty" : Return "结存"
                    Case "JStockAmt" : Return "结存"
                    Case "JStockCode" : Return "仓库编号"
                    Case "JStockName" : Return "仓库名称"
                    Case "JAddress" : Return "地址"
                    Case "JArtPerson" : Return "法人代表"
                    Case "JAskType" : Return "申请类型"
                    Case "JBank" : Return "开户行"
                    Case "JBankAccount" : Return "银行帐号"
                    Case "JBarCode" : Return "条形码"
                    Case "JBillAmt" : Return "单据金额"
                    Case "JBillCode" : Return "单据编号"
                    Case "JBillDate" : Return "开单日期"
                    Case "JBillToStockMark" : Return "先开单后出库"
                    Case "JBillType" : Return "单据类型"
                    Case "JChkrID" : Return "末级审核人"
                    Case "JClrClass" : Return "结算类型"
                    Case "JClrDate" : Return "结算日期"
                    Case "JContact" : Return "联系人"
                    Case "JCredAmt" : Return "赊销额"
                    Case "JCredDaten" : Return "有效期"
                    Case "JCreditType" : Return "信用类型"
                    Case "JCredUseMark" : Return "不使用信用管理"
                    Case "JCurClrAmt" : Return "结算金额"
                    Case "JCurClrQty" : Return "结算数量"
                    Case "JCurrentClrAmt" : Return "本期结算金额"
                    Case "JCurrentClrQty" : Return "本期结算数量"
                    Case "JCurrentSaleAmt" : Return "本期销售金额"
                    Case "JCurrentSaleQty" : Return "本期销售数量"
                    Case "JDays" : Return "天数"
                    Case "JDeliveryAdd" : Return "交货地址"
                    Case "JDeliveryDaten" : Return "交货日期"
                    Case "JDeliveryPeriod" : Return "交货间隔时间"
                    Case "JDeptType" : Return "是否公司机构"
                    Case "JDiscAmt" : Return "折扣额"
                    Case "JDiscRate" : Return "折扣率"
                    Case "JEmail" : Return "电子邮箱"
                    Case "JEmpCode" : Return "职员编号"
                    Case "JEmpName" : Return "职员名称"
                    Case "JEndAmt" : Return "期末金额"
                    Case "JEndRemAmt" : Return "期末未结算金额"
                    Case "JEndRemQty" : Return "期末未结算数量"
                    Case "JFax" : Return "传真"
                    Case "JGridType" : Return "票据类型"
                    Case "JHandleID" : Return "经办人"
                    Case "JInputrID" : Return "制单人"
                    Case "JInventType" : Return "存货属性"
                    Case "JLowestPrice" : Return "最低单价"
                    Case "JMaxInPrice" : Return "最高进价"
                    Case "JMaxStockQty" : Return "最高库存"
                    Case "JMemo" : Return "备注"
                    Case "JMinInPrice" : Return "最低进价"
                    Case "JMinStockQty" : Return "最低库存"
                    Case "JMoveInDeptID" : Return "调入机构"
                    Case "JMoveInStockID" : Return "调入仓库"
                    Case "JMoveType" : Return "调拔类型"
                    Case "JNewAmt" : Return "新金额"
                    Case "JNewPrice" : Return "新单价"
                    Case "JNoUse" : Return "停用标记"
                    Case "JOldPrice" : Return "原价"
                    Case "JOpenRemAmt" : Return "期初未结算金额"
                    Case "JOpenRemQty" : Return "期初未结算数量"
                    Case "JOperateBillID" : Return "关联单据号"
                    Case "JOperateType" : Return "操作类型"
                    Case "JOperDate" : Return "业务日期"
                    Case "JOperType" : Return "业务类型"
                    Case "JParentID" : Return "上级分类ID"
                    Case "JPayOrCollect" : Return "收付标记"
                    Case "JPointSalePrice" : Return "零售价"
                    Case "JPostCode" : Return "邮编"
                    Case "JProductCode" : Return "产品序列号"
                    Case "JPurchSaleMethod" : Return "采购/销售方式"
                    Case "JReceiveDaten" : Return "收款日期"
                    Case "JRefCostPrice" : Return "参考成本"
                    Case "JRelationBillID" : Return "关联单据号"
                    Case "JSale3Price" : Return "单价3"
                    Case "JSale4Price" : Return "单价4"
                    Case "JSale5Price" : Return "单价5"

                    Case "JSettlementName" : Return "结算方式"
                    Case "JShareAmt" : Return "分配金额"
                    Case "JSheetNumber" : Return "票据号"
                    Case "JSimpName" : Return "简称"
                    Case "JStockID" : Return "仓库"
                    Case "JStockToBill" : Return "开票是否根据库存单生成"
                    Case "JSupClientCode" : Return "单位编码"
                    Case "JSupClientName" : Return "单位名称"
                    Case "JTaxCode" : Return "税号"
                    Case "JTaxRate" : Return "税率"
                    Case "JTele" : Return "电话"
                    Case "JToAddress" : Return "发往地址"
                    Case "JTranStation" : Return "货运站"
                    Case "JWebSite" : Return "网站"
                    Case "JWholesalePrice" : Return "批发价"
                    Case "JWriteToAcc" : Return "是否记入应付帐"
                    Case "JAreaID" : Return "所属地区ID"
                    Case "JBillID" : Return "单据ID"
                    Case "JByQtyOrAmt" : Return "按数量/金额"
                    Case "JClassCode" : Return "分类编码"
                    Case "JClassID" : Return "分类ID"
                    Case "JClassName" : Return "分类名称"
                    Case "JDeptID" : Return "机构ID"
                    Case "JGoodsID" : Return "货品ID"
                    Case "JFunctionID" : Return "内部ID"
                    Case "JGridAmt" : Return "金额"
                    Case "JGridPrice" : Return "单价"
                    Case "JGridQty" : Return "数量"
                    Case "JMaster" : Return "管理员"
                    Case "JSettlementCode" : Return "结算方式编码"
                    Case "JSettlementID" : Return "结算方式ID"
                    Case "JStartDaten" : Return "发展日期"
                    Case "JSupClientID" : Return "供应商/客户ID"
                    Case "JID" : Return "JID"
                    Case "JMInStockOrSupClient" : Return "发仓库/客户"
                    Case "JSecondDeptID" : Return "第二机构ID"
                    Case "JSummary" : Return "摘要"
                    ' These price keys reuse the group captions of their quantity and amount
                    ' neighbours, so a three-column block of quantity, price and amount merges
                    ' under one heading. At level 0 each one reads "单价".
                    Case "JCurrentInPrice" : Return "收入"
                    Case "JCurrentOutPrice" : Return "发出"
                    Case "JStockPrice" : Return "结存"
                    Case "JQty" : Return "合计" '第二行为“数量”
                    Case "JAmt" : Return "合计" '第二行为“金额”
                    Case "JClrAmt" : Return "结算金额"
                    Case "JHandleName" : Return "经办人"
                    Case "JHandleCode" : Return "经办人编号"
                    Case "JDeptCode" : Return "机构编号"
                    Case "JDeptName" : Return "机构"
                    Case "JAreaCode" : Return "地区编号"
                    Case "JAreaName" : Return "地区"
                    Case "JClrCode" : Return "结算情况" '2008-11-07 modify客户财务里的结算情况要求显示单据号，以便客户可以查找到单据并提交发票号
                    Case "JBalanceAmt" : Return "余额"
                    Case "JSaleQty" : Return "销售量"
                    Case "JSaleQuantityPercent" : Return "销售量"
                    Case "JSaleAmt" : Return "销售额"
                    Case "JSaleAmountPercent" : Return "销售额"
                    ' JGPAmt, JGPPercent and JSingleGPPercent share "毛利" as their heading, over
                    ' 毛利额, 百分比 and 毛利率 at level 0.
                    Case "JGPAmt" : Return "毛利"
                    Case "JGPPercent" : Return "毛利"
                    Case "JSingleGPPercent" : Return "毛利"
                    Case "JCostAmt" : Return "成本"
                    Case "JPurchaseQty" : Return "采购数量"
                    Case "JPurchaseAmt" : Return "采购金额"
                    ' The three delivery columns are grouped under "提货", with 数量, 单价 and 金额 below
                    ' them at level 0.
                    Case "JGoodsQty" : Return "提货"
                    Case "JGoodsPrice" : Return "提货"
                    Case "JGoodsAmt" : Return "提货"
                    Case "JPayAmt" : Return "付款"
                    Case "JCollectAmt" : Return "收款"
                    Case "JCode" : Return "编号"
                    Case "JName" : Return "名称"
                    Case "JItem" : Return "项目"
                    Case "JCurrentTermAmt" : Return "本期数"
                    Case "JAddUpAmt" : Return "累计数"
                    Case "JClrBillType" : Return "结算情况"
                    Case "JClrID" : Return "结算情况"
                    Case "JSequenceID" : Return "流水号"
                    Case "JCustomID" : Return "会员卡"
                    Case "JPrice" : Return "单价"
                    Case "JUserName" : Return "收款员"
                    Case "JYearMonth" : Return "月份"
                    Case "JCustomCode" : Return "会员编号"
                    Case "JCustomName" : Return "会员名称"
                    Case "JInExName" : Return "项目"
                    Case "JInExCode" : Return "项目编码"
                    Case "JDebAmt" : Return "借方金额"
                    Case "JCreAmt" : Return "贷方金额"
                    Case "JBankName" : Return "账户"
                    Case "JSecondDeptName" : Return "去向机构"
                    Case "JBankState" : Return "资金状态"
                    Case "JBillName" : Return "单据名称"
                    Case "JInputrName" : Return "制单人"
                    Case "JChkrName" : Return "末级审核人"
                    Case "JIsSelected" : Return "选择"
                    Case "JSumAmt" : Return "合计"
                    Case "JAccCode" : Return "编码"
                    Case "JAccName" : Return "名称"
                    Case "JDebItem" : Return "资产"
                    Case "JDebEndAmt" : Return "资产余额"
                    Case "JCreItem" : Return "负债和所有者权益"
                    Case "JCreEndAmt" : Return "负债权益余额"
                    Case "JOpenPrice" : Return "期初"
                    Case "JClredAmt" : Return "已收金额"
                    Case "JAccRecAmt" : Return "未收金额"
                    Case "JSumQty" : Return "合计"
                    ' The colour and size captions are not fixed text. They come from ClientPara
                    ' when this method runs, so they follow that setting. At level 1, JSizeName
                    ' also uses ClientPara.sSize, but at level 0 it always reads "尺码".
                    Case "JAuxAttName1" : Return ClientPara.sColor
                    Case "JAuxAttName2" : Return ClientPara.sSize
                    Case "JBalanceQty" : Return "偏差数量"
                    Case "JDiscName" : Return "优惠方式"
                    Case "JCardClassName" : Return "类别"
                    Case "JUseState" : Return "状态"
                    Case "JInSupName" : Return "加盟供应商"
                    Case "JInClientName" : Return "加盟分销商"
                    Case "JConfirmQty" : Return "确认数量"
                    Case "JBillStatus" : Return "单据状态"
                    Case "JNowQty" : Return "现存量"
                    Case "JEnsendQty" : Return "可发量"
                    Case "JQuotePrice" : Return "供货价"
                    Case "JBeginDate" : Return "开始日期"
                    Case "JEndDate" : Return "结束日期"
                    ' The four execution columns share "执行情况". JCarryOutStatusTxt is listed only
                    ' at this level. At level 0 it matches no Case and no pattern, so the key
                    ' "JCarryOutStatusTxt" itself comes back there.
                    Case "JCarryOutQty" : Return "执行情况"
                    Case "JCarryOutAmt" : Return "执行情况"
                    Case "JCarryOutStatus" : Return "执行情况"
                    Case "JCarryOutStatusTxt" : Return "执行情况"
                    Case "JSupplierCode" : Return "供应商编码"
                    Case "JSupplierName" : Return "供应商名称"
                    Case "JMachineID" : Return "台号"
                    Case "JDiscountRate" : Return "佣金率"
                    Case "JDiscountAmt" : Return "佣金"
                    Case "JSizeName" : Return ClientPara.sSize
                    Case "JCount" : Return "数量"
                    Case "JCreditCardNO" : Return "信用卡号"
                    Case "JSaveCardCode" : Return "储值卡号"
                    Case "JSaveCardName" : Return "用户名称"
                    Case "JCheckCount" : Return "核销数量"
                    Case "JBatchCode" : Return "批次"
                    Case "JExpirationDaten" : Return "失效日期"
                    Case "JDCName" : Return "方向"
                    ' The period debit and credit columns form "本期借方" and "本期贷方" groups over 数量
                    ' and 金额 at level 0.
                    Case "JDebitQty" : Return "本期借方"
                    Case "JDebitAmt" : Return "本期借方"
                    Case "JCreditQty" : Return "本期贷方"
                    Case "JCreditAmt" : Return "本期贷方"
                    Case "JGridTypeName" : Return "票据类型"
                    Case "JChkStatus" : Return "审核状态"
                    Case "JKeepQty" : Return "预留量"
                    Case "JKeepStatus" : Return "预留状态"
                    Case "JAuxQty" : Return "数量"
                    Case "JItemName" : Return "项目类型"
                    Case "JActualAmt" : Return "实收金额"
                    Case "JCommissionAmt" : Return "回扣金额"
                    Case "JTeamCode" : Return "团购号"
                    Case "JSeasonName" : Return "季度"
                    Case "JSaveCardID" : Return "储值卡"
                    Case "JCreditCardNo" : Return "储值卡"
                    Case "JPosOperatorCode" : Return "编码"
                    Case "JPosOperatorName" : Return "名称"
                    Case "JLongAmt" : Return "长款"
                    Case "JShortAmt" : Return "短款"
                    Case "JSettleAmt" : Return "应交金额"
                    Case "JTaxAmt" : Return "税额"
                    Case "JOrderPayAmt" : Return "销售订单预收款"
                    Case "JStockIOPayAmt" : Return "销售出库预收款"
                    Case "JYearDay" : Return "开单日期"
                    Case "JEndStockQty" : Return "结存数量"
                    Case "JEndStockAmt" : Return "结存金额"
                    Case "JPreDescPrice" : Return "折前单价"
                    Case "JOrderQty" : Return "订货数量"
                    Case "JOrderPrice" : Return "单价"
                    Case "JTaxOrderPrice" : Return "含税单价"
                    Case "JPerQty" : Return "人次"
                    Case "JPosSettleName" : Return "收款方式"
                    Case "JPosSettleAmt" : Return "收款金额"
                    Case "JCostPrice" : Return "成本单价"
                    Case "JMaxClassCode" : Return "大类编码"
                    Case "JMaxClassName" : Return "大类名称"
                    Case "JCardTypeName" : Return "卡类型"
                    Case "JCardCode" : Return "卡编码"
                    Case "JCardName" : Return "卡名称"
                    Case "JServiceCode" : Return "项目编码"
                    Case "JServiceName" : Return "项目名称"
                    Case "JClassCode2" : Return "功能编码"
                    Case "JClassName2" : Return "功能名称"
                    Case "JClassCode3" : Return "部位编码"
                    Case "JClassName3" : Return "部位名称"
                    Case "JNowDate" : Return "当日时间"
                    Case "JLastDate" : Return "最近消费时间"
                    Case "JSaleTypeName" : Return "营业种类"
                    Case "JSex" : Return "性别"
                    Case "JAge" : Return "年龄"
                    Case "JPosition" : Return "职位"
                    Case "JEducation" : Return "学历"
                    Case "JWeather" : Return "天气状况"
                    Case "JHighestTemp" : Return "最高温度"
                    Case "JLowestTemp" : Return "最低温度"
                    Case "JCardSubAmt" : Return "扣卡金额"
                    Case "JDiscedPrice" : Return "折让单价"
                    Case "JPointSaleAmt" : Return "零售金额"
                    Case "JOldPriceAmt" : Return "原金额"
                    Case "JChkrQty" : Return "审批数量"
                    Case "JChkrAmt" : Return "审批金额"
                    Case "JMultiUnit" : Return "辅助单位"
                    Case "JAuxStockText" : Return "辅助数量"
                    Case "JMoveInPrice" : Return "调入均价"
                    Case "JMoveOutPrice" : Return "调出均价"
                    Case "JOutGridAmt" : Return "调出金额"
                    Case "JDeferenceAmt" : Return "调拨差额"
                    Case "JCarryOut1Amt" : Return "完成金额"
                    Case "JMultiQty" : Return "辅助数量"
                    Case "JMultiPrice" : Return "辅助单价"
                    Case "JOpenDCName" : Return "方向"
                    Case "JEndDCName" : Return "方向"
                    ' JMoveInQty and JMoveOutQty show 调入 and 调出 here, and both return "机构" at
                    ' level 0. In a two-row header, two distinct headings therefore sit over equal
                    ' lower captions.
                    Case "JMoveInQty" : Return "调入"
                    Case "JMoveOutQty" : Return "调出"
                    Case "JSecondDeptCode" : Return "去向机构编号"
                    Case "JPreDiscAmt" : Return "折前金额"
                    Case "JGoodsAttribute" : Return "物料属性"
                    Case "JBusinessQty" : Return "数量"
                    Case "JBusinessAmt" : Return "金额"
                    Case "JProductGoodsCode" : Return "成品编码"
                    Case "JProductGoodsName" : Return "成品名称"
                    Case "JProductModel" : Return "成品规格"
                    Case "JProductUnit" : Return "成品单位"
                    Case "JProductGoodsQty" : Return "成品数量"

                    ' Keys not listed above are tried against Like patterns, where * matches any
                    ' remaining characters. Plain "JQty", "JAmt" and "JGridPrice" are already
                    ' caught by their own Case labels. If no pattern matches, control leaves the
                    ' Select and the key is returned unchanged.
                    Case Else
                        ' The length of the whole key decides the suffix. Up to 10 characters, the
                        ' last two characters plus "月" are used; longer keys use the last two
                        ' characters plus "日". For example, "JQty_AB" (7 characters) gives "AB月",
                        ' and "JQty_ABCD_EF" (12 characters) gives "EF日". At level 0 the same keys
                        ' read "数量".
                        If sEHeader Like "JQty*" Then
                            If Len(sEHeader) <= 10 Then
                                sSpecialHeader = Microsoft.VisualBasic.Right(sEHeader, 2) & "月"
                            Else
                                sSpecialHeader = Microsoft.VisualBasic.Right(sEHeader, 2) & "日"
                            End If
                            Return sSpecialHeader
                        ElseIf sEHeader Like "JAmt*" Then
                            If Len(sEHeader) <= 10 Then
                                sSpecialHeader = Microsoft.VisualBasic.Right(sEHeader, 2) & "月"
                            Else
                                sSpecialHeader = Microsoft.VisualBasic.Right(sEHeader, 2) & "日"
                            End If
                            Return sSpecialHeader
                        ElseIf sEHeader Like "JGridPrice_*" Then
                            ' "JGridPrice_" is 11 characters long, so Mid starts at character 12
                            ' and takes up to four characters after the underscore. For example,
                            ' "JGridPrice_ABCDEF" gives "ABCD年" here, while level 0 gives "EF月"
                            ' for the same key. A shorter suffix yields just the characters that
                            ' exist.
                            sSpecialHeader = Mid(sEHeader, 12, 4) & "年"
                            Return sSpecialHeader
                        End If
                End Select

            ' Level 0 is the caption of a single-row header, and the bottom row of a multi-row
            ' header. Group keys therefore get their specific part here, such as 数量, 金额 or 单价,
            ' while the shared heading comes from level 1.
            Case 0  '一行的列头

                Select Case sEHeader
                    ' The colour column reads "颜色" at this level and "物料属性" at level 1.
                    Case "JColorName" : Return "颜色"
                    Case "JCustomBillCode" : Return "自定义编号"
                    Case "JMemo2" : Return "备注2"
                    Case "JWholesalePrice" : Return "批发价"
                    ' By the first-match rule, JSale3Price reads "会员价" here and JWholesalePrice
                    ' reads "批发价". Their later duplicates in this block do not change what is
                    ' shown.
                    Case "JSale3Price" : Return "会员价"
                    Case "JSale4Price" : Return "单价4"
                    Case "JSale5Price" : Return "单价5"
                    Case "JSale6Price" : Return "单价6"
                    Case "JSale7Price" : Return "单价7"
                    Case "JRefCostPrice" : Return "参考成本"
                    Case "JMaxInPrice" : Return "最高进价"
                    Case "JPriceAttName" : Return "促销方式"
                    Case "JStockWholesalePriceAmt" : Return "批发金额"
                    Case "JStockSale3PriceAmt" : Return "会员金额"
                    Case "JStockSale4PriceAmt" : Return "单价4金额"
                    Case "JStockSale5PriceAmt" : Return "单价5金额"
                    Case "JStockSale6PriceAmt" : Return "单价6金额"
                    Case "JStockSale7PriceAmt" : Return "单价7金额"
                    Case "JStockRefCostPriceAmt" : Return "参考成本金额"
                    Case "JStockMaxInPriceAmt" : Return "最高进价金额"
                    Case "JAccItem" : Return "会计科目"
                    Case "JMonthAmt" : Return "本月数"
                    Case "JYearAmt" : Return "本年累计数"
                    Case "JGoodsClass" : Return "货品分类"
                    Case "JGoodsCode" : Return "货品编码"
                    Case "JGoodsName" : Return "货品名称"
                    Case "JPreStockQty" : Return "上存"
                    ' These cost captions are the lower half of two different groupings. Paired
                    ' with level 1, JInCostQty sits under "进货成本". Level 2 instead puts it under
                    ' "销售成本".
                    Case "JInCostQty" : Return "数量"
                    Case "JInCostAmt" : Return "金额"
                    Case "JChangeAmt" : Return "运费"
                    Case "JChangePrice" : Return "均价"
                    Case "JSaleQty" : Return "数量"
                    Case "JSalePrice" : Return "售价"
                    Case "JSaleAmt" : Return "金额"
                    Case "JDayQty" : Return "当天" & System.Environment.NewLine & "数量"
                    Case "JMonthQty" : Return "当月" & System.Environment.NewLine & "数量"
                    Case "JPandLQty" : Return "当天" & System.Environment.NewLine & "数量"
                    Case "JPandLTotalQty" : Return "当月" & System.Environment.NewLine & "数量"
                    Case "JCurStockQty" : Return "库存"
                    Case "JPandLAmt" : Return "当天损益"
                    Case "JPrePandLAmt" : Return "前日累计损益"
                    Case "JMonthPandLAmt" : Return "本月损益"
                    Case "JAuxAttCode2", "JAuxAttCode1" : Return "编码"
                    Case "JUserCode" : Return "收款员编号"
                    Case "JYear" : Return "年"
                    Case "JMonth" : Return "月"

                    ' JFixAssetID has a real caption only at this level; level 1 returns an empty
                    ' string for it.
                    Case "JFixAssetID" : Return "固定资产ID"
                    Case "JFixAssetName" : Return "固定资产名称"
                    Case "JFixAssetCode" : Return "固定资产编号"
                    Case "JFixAssetClass", "JFixAssetClassName" : Return "固定资产类别"
                    Case "JInstruction" : Return "说明"
                    Case "JSummary" : Return "摘要"
                    Case "JFixAssetOpenAmt" : Return "期初余额"
                    Case "JFixAssetCurrentInAmt" : Return "本期增加"
                    Case "JFixAssetInAmt" : Return "增加"
                    Case "JFixAssetCurrentOutAmt" : Return "本期减少"
                    Case "JFixAssetOutAmt" : Return "减少"
                    Case "JFixAssetEndAmt" : Return "期末余额"
                    Case "JFixAssetEnd" : Return "余额"
                    Case "JDeprecOpenAmt" : Return "期初余额"
                    Case "JDeprecCurrentInAmt" : Return "本期增加"
                    Case "JDeprecInAmt" : Return "增加"
                    Case "JDeprecCurrentOutAmt" : Return "本期减少"
                    Case "JDeprecOutAmt" : Return "减少"
                    Case "JDeprecEndAmt" : Return "期末余额"
                    Case "JDeprecEnd" : Return "余额"
                    Case "JDepreciationAmt" : Return "计提折旧金额"
                    Case "JDepreciation" : Return "计提折旧"
                    Case "JNetOpenAmt" : Return "期初"
                    Case "JNetEndAmt" : Return "期末"
                    Case "JNetAmt" : Return "净值"
                    Case "JGoodsCode" : Return "货品编码"
                    Case "JGoodsName" : Return "货品名称"
                    Case "JBrandCode" : Return "品牌编码"
                    Case "JBrandName" : Return "品牌名称"
                    Case "JModel"
                        If Int(SystemPara.iVerID / 10) = 9 Then Return "配件"
                        Return "规格"
                    Case "JUnit" : Return "单位"
                    Case "JMainProductsMark" : Return "主推商品"
                    ' The period columns reduce to plain 数量 and 金额 here, because the period name
                    ' (期初, 收入, 发出, 结存) comes from level 1.
                    Case "JOpenQty" : Return "数量"
                    Case "JOpenAmt" : Return "金额"
                    Case "JCurrentInQty" : Return "数量"
                    Case "JCurrentInAmt" : Return "金额"
                    Case "JCurrentOutQty" : Return "数量"
                    Case "JCurrentOutAmt" : Return "金额"
                    Case "JStockQty" : Return "数量"
                    Case "JStockAmt" : Return "金额"
                    Case "JStockCode" : Return "仓库编号"
                    Case "JStockName" : Return "仓库名称"
                    Case "JAddress" : Return "地址"
                    Case "JArtPerson" : Return "法人代表"
                    Case "JAskType" : Return "申请类型"
                    Case "JBank" : Return "开户行"
                    Case "JBankAccount" : Return "银行帐号"
                    Case "JBarCode" : Return "条形码"
                    Case "JBillAmt" : Return "单据金额"
                    Case "JBillCode" : Return "单据编号"
                    Case "JBillDate" : Return "开单日期"
                    Case "JBillToStockMark" : Return "先开单后出库"
                    Case "JBillType" : Return "单据类型"
                    Case "JChkrID" : Return "末级审核人"
                    Case "JClrClass" : Return "结算类型"
                    Case "JClrDate" : Return "结算日期"
                    Case "JContact" : Return "联系人"
                    Case "JCredAmt" : Return "赊销额"
                    Case "JCredDaten" : Return "有效期"
                    Case "JCreditType" : Return "信用类型"
                    Case "JCredUseMark" : Return "不使用信用管理"
                    Case "JCurClrAmt" : Return "结算金额"
                    Case "JCurClrQty" : Return "结算数量"
                    Case "JCurrentClrAmt" : Return "本期结算金额"
                    Case "JCurrentClrQty" : Return "本期结算数量"
                    Case "JCurrentSaleAmt" : Return "本期销售金额"
                    Case "JCurrentSaleQty" : Return "本期销售数量"
                    Case "JDays" : Return "天数"
                    Case "JDeliveryAdd" : Return "交货地址"
                    Case "JDeliveryDaten" : Return "交货日期"
                    Case "JDeliveryPeriod" : Return "交货间隔时间"
                    Case "JDeptType" : Return "是否公司机构"
                    Case "JDiscAmt" : Return "折扣额"
                    Case "JDiscRate" : Return "折扣率"
                    Case "JEmail" : Return "电子邮箱"
                    Case "JEmpCode" : Return "职员编号"
                    Case "JEmpName" : Return "职员名称"
                    Case "JEndAmt" : Return "期末金额"
                    Case "JEndRemAmt" : Return "期末未结算金额"
                    Case "JEndRemQty" : Return "期末未结算数量"
                    Case "JFax" : Return "传真"
                    Case "JGridType" : Return "票据类型"
                    Case "JHandleID" : Return "经办人"
                    Case "JInputrID" : Return "制单人"
                    Case "JInventType" : Return "存货属性"
                    Case "JLowestPrice" : Return "最低单价"
                    Case "JMaxInPrice" : Return "最高进价"
                    Case "JMaxStockQty" : Return "最高库存"
                    Case "JMemo" : Return "备注"
                    Case "JMinInPrice" : Return "最低进价"
                    Case "JMinStockQty" : Return "最低库存"
                    Case "JMoveInDeptID" : Return "调入机构"
                    Case "JMoveInStockID" : Return "调入仓库"
                    Case "JMoveType" : Return "调拔类型"
                    Case "JNewAmt" : Return "新金额"
                    Case "JNewPrice" : Return "新单价"
                    Case "JNoUse" : Return "停用标记"
                    Case "JOldPrice" : Return "原价"
                    Case "JOpenRemAmt" : Return "期初未结算金额"
                    Case "JOpenRemQty" : Return "期初未结算数量"
                    Case "JOperateBillID" : Return "关联单据号"
                    Case "JOperateType" : Return "操作类型"
                    Case "JOperDate" : Return "业务日期"
                    Case "JOperType" : Return "业务类型"
                    Case "JParentID" : Return "上级分类ID"
                    Case "JPayOrCollect" : Return "收付标记"
                    Case "JPointSalePrice" : Return "零售价"
                    Case "JPostCode" : Return "邮编"
                    Case "JProductCode" : Return "产品序列号"
                    Case "JPurchSaleMethod" : Return "采购/销售方式"
                    Case "JReceiveDaten" : Return "收款日期"
                    Case "JRefCostPrice" : Return "参考成本"
                    Case "JRelationBillID" : Return "关联单据号"
                    Case "JSale3Price" : Return "单价3"
                    Case "JSale4Price" : Return "单价4"
                    Case "JSale5Price" : Return "单价5"
                    Case "JSettlementName" : Return "结算方式"
                    Case "JShareAmt" : Return "分配金额"
                    Case "JSheetNumber" : Return "票据号"
                    Case "JSimpName" : Return "简称"
                    Case "JStockID" : Return "仓库"
                    Case "JStockToBill" : Return "开票是否根据库存单生成"
                    Case "JSupClientCode" : Return "单位编码"
                    Case "JSupClientName" : Return "单位名称"
                    Case "JTaxCode" : Return "税号"
                    Case "JTaxRate" : Return "税率"
                    Case "JTele" : Return "电话"
                    Case "JToAddress" : Return "发往地址"
                    Case "JTranStation" : Return "货运站"
                    Case "JWebSite" : Return "网站"
                    Case "JWholesalePrice" : Return "批发价"
                    Case "JWriteToAcc" : Return "是否记入应付帐"
                    Case "JAreaID" : Return "所属地区ID"
                    Case "JBillID" : Return "单据ID"
                    Case "JByQtyOrAmt" : Return "按数量/金额"
                    Case "JClassCode" : Return "分类编码"
                    Case "JClassID" : Return "分类ID"
                    Case "JClassName" : Return "分类名称"
                    Case "JDeptID" : Return "机构ID"
                    Case "JGoodsID" : Return "货品ID"
                    Case "JFunctionID" : Return "内部ID"
                    Case "JGridAmt" : Return "金额"
                    Case "JGridPrice" : Return "单价"
                    Case "JGridQty" : Return "数量"
                    Case "JMaster" : Return "管理员"
                    Case "JSettlementCode" : Return "结算方式编码"
                    Case "JSettlementID" : Return "结算方式ID"
                    Case "JStartDaten" : Return "发展日期"
                    Case "JSupClientID" : Return "供应商/客户ID"
                    Case "JID" : Return "JID"
                    Case "JMInStockOrSupClient" : Return "发仓库/客户"
                    Case "JSecondDeptID" : Return "第二机构ID"
                    Case "JSummary" : Return "摘要"
                    Case "JCurrentInPrice" : Return "单价"
                    Case "JCurrentOutPrice" : Return "单价"
                    Case "JStockPrice" : Return "单价"
                    Case "JQty" : Return "数量"
                    Case "JAmt" : Return "金额"
                    Case "JClrAmt" : Return "结算金额"
                    Case "JHandleName" : Return "经办人"
                    Case "JHandleCode" : Return "经办人编号"
                    Case "JDeptCode" : Return "机构编号"
                    Case "JDeptName" : Return "机构"
                    Case "JAreaCode" : Return "地区编号"
                    Case "JAreaName" : Return "地区"
                    Case "JClrCode" : Return "单据号" '2008-11-07 modify客户财务里的结算情况要求显示单据号，以便客户可以查找到单据并提交发票号
                    Case "JBalanceAmt" : Return "余额"
                    Case "JSaleQty" : Return "数量"
                    Case "JSaleQuantityPercent" : Return "百分比"
                    Case "JSaleAmt" : Return "金额"
                    Case "JSaleAmountPercent" : Return "百分比"
                    Case "JGPAmt" : Return "毛利额"
                    Case "JGPPercent" : Return "百分比"
                    Case "JSingleGPPercent" : Return "毛利率"
                    Case "JCostAmt" : Return "成本"
                    Case "JPurchaseQty" : Return "采购数量"
                    Case "JPurchaseAmt" : Return "采购金额"
                    Case "JGoodsQty" : Return "数量"
                    Case "JGoodsPrice" : Return "单价"
                    Case "JGoodsAmt" : Return "金额"
                    Case "JPayAmt" : Return "付款"
                    Case "JCollectAmt" : Return "收款"
                    Case "JCode" : Return "编号"
                    Case "JName" : Return "名称"
                    Case "JItem" : Return "项目"
                    Case "JCurrentTermAmt" : Return "本期数"
                    Case "JAddUpAmt" : Return "累计数"
                    Case "JClrBillType" : Return "单据类型"
                    ' JClrID returns its own key as the caption at this level, while level 1 gives
                    ' "结算情况".
                    Case "JClrID" : Return "JClrID"
                    Case "JSequenceID" : Return "流水号"
                    Case "JCustomID" : Return "会员卡"
                    Case "JPrice" : Return "单价"
                    Case "JUserName" : Return "收款员"
                    Case "JYearMonth" : Return "月份"
                    Case "JCustomCode" : Return "会员编号"
                    Case "JCustomName" : Return "会员名称"
                    Case "JInExName" : Return "项目"
                    Case "JInExCode" : Return "项目编码"
                    Case "JDebAmt" : Return "借方金额"
                    Case "JCreAmt" : Return "贷方金额"
                    Case "JBankName" : Return "账户"
                    Case "JSecondDeptName" : Return "去向机构"
                    Case "JBankState" : Return "资金状态"
                    Case "JBillName" : Return "单据名称"
                    Case "JInputrName" : Return "制单人"
                    Case "JChkrName" : Return "末级审核人"
                    Case "JIsSelected" : Return "选择"
                    Case "JSumAmt" : Return "合计"
                    Case "JAccCode" : Return "编码"
                    Case "JAccName" : Return "名称"
                    Case "JDebItem" : Return "资产"
                    Case "JDebEndAmt" : Return "资产余额"
                    Case "JCreItem" : Return "负债和所有者权益"
                    Case "JCreEndAmt" : Return "负债权益余额"
                    Case "JOpenPrice" : Return "单价"
                    Case "JClredAmt" : Return "已收金额"
                    Case "JAccRecAmt" : Return "未收金额"
                    Case "JSumQty" : Return "合计"
                    Case "JAuxAttName1" : Return ClientPara.sColor
                    Case "JAuxAttName2" : Return ClientPara.sSize
                    Case "JBalanceQty" : Return "偏差数量"
                    Case "JDiscName" : Return "优惠方式"
                    Case "JCardClassName" : Return "类别"
                    Case "JUseState" : Return "状态"
                    Case "JInSupName" : Return "加盟供应商"
                    Case "JInClientName" : Return "加盟分销商"
                    Case "JConfirmQty" : Return "确认数量"
                    Case "JBillStatus" : Return "单据状态"
                    Case "JNowQty" : Return "现存量"
                    Case "JEnsendQty" : Return "可发量"
                    Case "JQuotePrice" : Return "供货价"
                    Case "JBeginDate" : Return "开始日期"
                    Case "JEndDate" : Return "结束日期"
                    Case "JCarryOutQty" : Return "数量"
                    Case "JCarryOutAmt" : Return "金额"
                    Case "JCarryOutStatus" : Return "执行情况"
                    Case "JSupplierCode" : Return "供应商编码"
                    Case "JSupplierName" : Return "供应商名称"
                    Case "JMachineID" : Return "台号"
                    Case "JDiscountRate" : Return "佣金率"
                    Case "JDiscountAmt" : Return "佣金"
                    Case "JSizeName" : Return "尺码"
                    Case "JCount" : Return "数量"
                    Case "JCreditCardNO" : Return "信用卡号"
                    Case "JSaveCardCode" : Return "储值卡号"
                    Case "JSaveCardName" : Return "用户名称"
                    Case "JCheckCount" : Return "核销数量"
                    Case "JBatchCode" : Return "批次"
                    Case "JExpirationDaten" : Return "失效日期"
                    Case "JDCName" : Return "方向"
                    Case "JDebitQty" : Return "数量"
                    Case "JDebitAmt" : Return "金额"
                    Case "JCreditQty" : Return "数量"
                    Case "JCreditAmt" : Return "金额"
                    Case "JGridTypeName" : Return "票据类型"
                    Case "JChkStatus" : Return "审核状态"
                    Case "JKeepQty" : Return "预留量"
                    Case "JKeepStatus" : Return "预留状态"
                    Case "JAuxQty" : Return "数量"
                    Case "JItemName" : Return "项目类型"
                    Case "JActualAmt" : Return "实收金额"
                    Case "JCommissionAmt" : Return "回扣金额"
                    Case "JTeamCode" : Return "团购号"
                    Case "JSeasonName" : Return "季度"
                    Case "JSaveCardID" : Return "储值卡"
                    Case "JCreditCardNo" : Return "储值卡"
                    Case "JPosOperatorCode" : Return "编码"
                    Case "JPosOperatorName" : Return "名称"
                    Case "JLongAmt" : Return "长款"
                    Case "JShortAmt" : Return "短款"
                    Case "JSettleAmt" : Return "应交金额"
                    Case "JTaxAmt" : Return "税额"
                    Case "JOrderPayAmt" : Return "销售订单预收款"
                    Case "JStockIOPayAmt" : Return "销售出库预收款"
                    Case "JYearDay" : Return "开单日期"
                    Case "JEndStockQty" : Return "结存数量"
                    Case "JEndStockAmt" : Return "结存金额"
                    Case "JPreDescPrice" : Return "折前单价"
                    Case "JOrderQty" : Return "订货数量"
                    Case "JOrderPrice" : Return "单价"
                    Case "JTaxOrderPrice" : Return "含税单价"
                    Case "JPerQty" : Return "人次"
                    Case "JPosSettleName" : Return "收款方式"
                    Case "JPosSettleAmt" : Return "收款金额"
                    Case "JCostPrice" : Return "成本单价"
                    Case "JMaxClassCode" : Return "大类编码"
                    Case "JMaxClassName" : Return "大类名称"
                    Case "JCardTypeName" : Return "卡类型"
                    Case "JCardCode" : Return "卡编码"
                    Case "JCardName" : Return "卡名称"
                    Case "JServiceCode" : Return "项目编码"
                    Case "JServiceName" : Return "项目名称"
                    Case "JClassCode2" : Return "功能编码"
                    Case "JClassName2" : Return "功能名称"
                    Case "JClassCode3" : Return "部位编码"
                    Case "JClassName3" : Return "部位名称"
                    Case "JNowDate" : Return "当日时间"
                    Case "JLastDate" : Return "最近消费时间"
                    Case "JSaleTypeName" : Return "营业种类"
                    Case "JSex" : Return "性别"
                    Case "JAge" : Return "年龄"
                    Case "JPosition" : Return "职位"
                    Case "JEducation" : Return "学历"
                    Case "JWeather" : Return "天气状况"
                    Case "JHighestTemp" : Return "最高温度"
                    Case "JLowestTemp" : Return "最低温度"
                    Case "JCardSubAmt" : Return "扣卡金额"
                    Case "JDiscedPrice" : Return "折让单价"
                    Case "JPointSaleAmt" : Return "零售金额"
                    Case "JOldPriceAmt" : Return "原金额"
                    Case "JChkrQty" : Return "审批数量"
                    Case "JChkrAmt" : Return "审批金额"
                    Case "JMultiUnit" : Return "辅助单位"
                    Case "JAuxStockText" : Return "辅助数量"
                    Case "JMoveInPrice" : Return "调入均价"
                    Case "JMoveOutPrice" : Return "调出均价"
                    Case "JOutGridAmt" : Return "调出金额"
                    Case "JDeferenceAmt" : Return "调拨差额"
                    Case "JCarryOut1Amt" : Return "完成金额"
                    Case "JMultiQty" : Return "辅助数量"
                    Case "JMultiPrice" : Return "辅助单价"
                    Case "JOpenDCName" : Return "方向"
                    Case "JEndDCName" : Return "方向"
                    ' Both transfer quantity columns read "机构" here. At levels 1 and 2 they read
                    ' 调入 and 调出.
                    Case "JMoveInQty" : Return "机构"
                    Case "JMoveOutQty" : Return "机构"
                    Case "JSecondDeptCode" : Return "去向机构编号"
                    Case "JPreDiscAmt" : Return "折前金额"
                    Case "JGoodsAttribute" : Return "物料属性"
                    Case "JBusinessQty" : Return "数量"
                    Case "JBusinessAmt" : Return "金额"

                    Case "JProductGoodsCode" : Return "成品编码"
                    Case "JProductGoodsName" : Return "成品名称"
                    Case "JProductModel" : Return "成品规格"
                    Case "JProductUnit" : Return "成品单位"
                    Case "JProductGoodsQty" : Return "成品数量"

                    ' Any other JQty or JAmt key reads "数量" or "金额", whatever its length. A
                    ' JGridPrice_ key uses its last two characters plus "月". For example,
                    ' "JGridPrice_ABCDEF" gives "EF月", which pairs with "ABCD年" from level 1.
                    Case Else
                        If sEHeader Like "JQty*" Then
                            Return "数量"
                        ElseIf sEHeader Like "JAmt*" Then
                            Return "金额"
                        ElseIf sEHeader Like "JGridPrice_*" Then
                            sSpecialHeader = Microsoft.VisualBasic.Right(sEHeader, 2) & "月"
                            Return sSpecialHeader
                        End If
                End Select

            ' Level 2 has a short table and its own patterns. Keys not listed here and not
            ' matching a pattern come back unchanged. PHeaderCenterEtoC uses this level only when
            ' iFixedCount is 3 or more, and then writes it into row 0.
            Case 2  '2行的列头，目前主要用于完全成倍订单

                Select Case sEHeader
                    Case "JCustomBillCode" : Return "自定义编号"
                    Case "JMemo2" : Return "备注2"

                    Case "JGoodsAttribute" : Return "物料属性"
                    Case "JGoodsClass" : Return "货品分类"
                    Case "JGoodsCode" : Return "货品编码"
                    Case "JGoodsName" : Return "货品名称"
                    ' At this level JModel always reads "规格", with no SystemPara.iVerID test.
                    Case "JModel" : Return "规格"
                    Case "JUnit" : Return "单位"
                    ' Here the cost and sales columns are grouped differently from level 1.
                    ' JInCostQty, JInCostAmt, JChangeAmt and JChangePrice share "销售成本", and
                    ' JSaleQty, JSalePrice and JSaleAmt share "销售收入". JDayQty and JMonthQty are
                    ' grouped as "报损", and JPandLQty and JPandLTotalQty as "盘盈亏".
                    Case "JPreStockQty" : Return "上存"
                    Case "JInCostQty" : Return "销售成本"
                    Case "JInCostAmt" : Return "销售成本"
                    Case "JChangeAmt" : Return "销售成本"
                    Case "JChangePrice" : Return "销售成本"
                    Case "JSaleQty" : Return "销售收入"
                    Case "JSalePrice" : Return "销售收入"
                    Case "JSaleAmt" : Return "销售收入"
                    Case "JDayQty" : Return "报损"
                    Case "JMonthQty" : Return "报损"
                    Case "JPandLQty" : Return "盘盈亏"
                    Case "JPandLTotalQty" : Return "盘盈亏"
                    Case "JCurStockQty" : Return "库存"
                    Case "JPandLAmt" : Return "当天损益"
                    Case "JPrePandLAmt" : Return "前日累计损益"
                    Case "JMonthPandLAmt" : Return "本月损益"
                    Case "JMoveInQty" : Return "调入"
                    Case "JMoveOutQty" : Return "调出"
                    Case "JStockQty" : Return "结存"

                    ' Short JQty and JAmt keys (10 characters or fewer) read "数量" or "金额". Longer
                    ' ones read their last two characters plus "日", so "JQty_ABCD_EF" gives "EF日".
                    ' JGridPrice_ keys give their last two characters plus "月", as at level 0.
                    Case Else
                        If sEHeader Like "JQty*" Then
                            If Len(sEHeader) <= 10 Then
                                sSpecialHeader = "数量"
                            Else
                                sSpecialHeader = Microsoft.VisualBasic.Right(sEHeader, 2) & "日"
                            End If
                            Return sSpecialHeader
                        ElseIf sEHeader Like "JAmt*" Then
                            If Len(sEHeader) <= 10 Then
                                sSpecialHeader = "金额"
                            Else
                                sSpecialHeader = Microsoft.VisualBasic.Right(sEHeader, 2) & "日"
                            End If
                            Return sSpecialHeader
                        ElseIf sEHeader Like "JGridPrice_*" Then
                            sSpecialHeader = Microsoft.VisualBasic.Right(sEHeader, 2) & "月"
                            Return sSpecialHeader
                        End If

                End Select

        End Select

        ' This is reached for levels other than 0, 1 and 2, and whenever a Case Else finds no
        ' matching pattern. Because the key itself is returned, untranslated columns still show
        ' their field name.
        Return sEHeader

    End Function

    ''' <summary>
    ''' 日期型格式化控件列头居中显示
    ''' </summary>
    ''' <param name="oFlexGrid">需要格式化的日期型控件</param>
    Public Sub PHeaderCenter(ByVal oFlexGrid As C1.Win.C1FlexGrid.C1FlexGrid)


        Dim i As Integer
        With oFlexGrid
            ' On a grid with no columns, Cols.Count - 1 is -1 and the loop body never runs.
            For i = 0 To .Cols.Count - 1
                .Cols(i).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter  '列头单元格水平、垂直都居中
            Next i

        End With

    End Sub

    ''' <summary>
    ''' 在此将控件的英文列头替换为中文
    ''' </summary>
    ''' <param name="oFlexGrid"></param>
    Public Sub PHeaderCenterEtoC(ByVal oFlexGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal iFixedCount As Integer, ByVal iColumnCount As Integer)
        Dim i As Integer
        Dim j As Integer

        ' Int truncates 39.38… to 39, so the first column, which holds the row headers, is 39
        ' wide.
        oFlexGrid.Cols.Item(0).Width = Int(39.38095238095238)
        '开始把英语单词变为汉语

        oFlexGrid.Cols.Fixed = 1
        ' The number of fixed rows equals the number of header levels. Level 0 ends up in the
        ' lowest fixed row and higher levels in the rows above it.
        oFlexGrid.Rows.Fixed = iFixedCount

        ' FixedOnly limits merging to header cells, so equal values in data rows are never merged.
        oFlexGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        ' Row 0 holds the group captions from the highest level used. Letting it merge is what
        ' joins neighbours such as "期初" over JOpenQty and JOpenAmt into one heading cell.
        oFlexGrid.Rows(0).AllowMerging = True '设置第0行的列头合并效果

        ' Only a three-row header also merges row 1, which holds the level-1 group captions. With
        ' two rows, row 1 is the bottom row, so repeated captions like "数量" next to each other
        ' stay separate cells.
        If iFixedCount = 3 Then oFlexGrid.Rows(1).AllowMerging = True  '设置第1行的列头合并效果

        ' The loop starts at 1 because column 0 is the fixed row-header column. If iColumnCount is
        ' 0, nothing is translated or aligned.
        For i = 1 To iColumnCount
            ' Column merging lets equal captions stacked in one column join vertically. For
            ' example, JGoodsCode reads "货品编码" at both level 0 and level 1, so in a two-row header
            ' it becomes one tall cell.
            oFlexGrid.Cols(i).AllowMerging = True '设置第i列的合并效果

            ' j runs from the lowest level upward while the target row runs from the bottom row
            ' upward. Row 0 is therefore written last, on the final j. Every earlier pass still
            ' reads the English key from row 0; reversing the loop would overwrite the key before
            ' the lower rows are filled.
            For j = 0 To iFixedCount - 1
                ' Trace with iFixedCount = 2 and key "JOpenQty": j = 0 writes HeaderEToC(key, 0) =
                ' "数量" into row 1, then j = 1 writes HeaderEToC(key, 1) = "期初" into row 0. With
                ' iFixedCount = 3, row 0 gets level 2, row 1 gets level 1 and row 2 gets level 0.
                oFlexGrid(iFixedCount - 1 - j, i) = HeaderEToC(CStr(oFlexGrid(0, i)), j) '列头必须为字符串类型，否则返回为空
            Next j

            oFlexGrid.Cols(i).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter  '调整列头居中

        Next i
    End Sub
    ''' <summary>
    ''' 将英文字段添加到各个DataGrid的DateSet中
    ''' </summary>
    ''' <param name="oBodyDataset">转入dataset</param>
    ''' <param name="oDataSet">转出Dataset</param>
    Public Sub PGetHeaderFromBody(ByVal oBodyDataset As System.Data.DataSet, ByVal oDataSet As System.Data.DataSet)
        Dim i As Integer

        Dim sHeader As String

        With oBodyDataset
            ' An empty first table in oBodyDataset means no columns are added.
            For i = 0 To .Tables(0).Rows.Count - 1
                ' Every row must have a JFieldName column holding text. A DBNull value cannot be
                ' converted to String and stops the loop with an exception.
                sHeader = .Tables(0).Rows(i).Item("JFieldName")
                ' The Nothing check sits inside the loop, so a missing target data set only makes
                ' every pass do nothing. The body rows are still read.
                If Not oDataSet Is Nothing Then
                    ' The Contains test keeps a name listed twice, or already present, from being
                    ' added again; DataColumnCollection.Add throws on a duplicate name. Columns
                    ' added this way by name alone are of type String.
                    If Not oDataSet.Tables(0).Columns.Contains(sHeader) Then oDataSet.Tables(0).Columns.Add(sHeader) 'True则表示存在；False表示不存在
                End If

            Next i
        End With
    End Sub

End Class
