'The codes the query-condition dialogs (TSBillQueryConditionForm, TSReportQueryConditionForm) use by name.

''' <summary>Slots of iJID()/sSelectCondition() of a query-condition field.</summary>
Public Enum JFieldCode
    cJDeptID = 1
    cJStockID = 2
    cJHandleID = 3
    cJSupClientID = 4
    cJClassID = 15
    cJGoodsID = 16
    cJInputrID = 17
    cJInExID = 21
    cJBankID = 23
    cJBankState = 24
    cJAccID = 27
    cJCarryOutID = 28
    cJClientClassID = 29
    cJCustomerID = 35
    cOnHandQuantity = 36
    cJBrandID = 42
    cJSaveCardID = 47
    cJDeptScope = 48
    cJAccLevelID = 49
    cJAccClassID = 50
End Enum

''' <summary>Function IDs of basic-data classes.</summary>
Public Enum FunctionConst
    SortFnID = 30600        '商品类别
End Enum

''' <summary>Function IDs the choose form and the reports take.</summary>
Public Enum FunctionCode
    tInOutlay = 30780                       '收支项目
    UserWithoutTySpStock = 80100            '操作员（身份非7）
    UserWithoutDept = 80101                 '某类型部门的操作员
    UserWithDept = 80102                    '某部门的操作员
    UserInputer = 80103                     '开单人（身份6、7）
    TPosStatisticsLedger = 61901            '销售单明细统计
    TPosDiscountStatisticsLedger = 61902    '销售明细查询[会员]
End Enum

''' <summary>Message IDs of MsgInfo.xml.</summary>
Public Enum MsgID
    Year = 60071
    Month = 60072
    Year_Month_Neccessary = 60901
    StartPeriodEndPeriodWrong = 60902
    LadderDayWrong = 60903
    AccLevelWrong = 60904
End Enum

''' <summary>TDepartment.JDeptType: 1 to 19 self-operated, 20 franchised distributor, 30 franchised supplier.</summary>
Public Enum DeptTypeCode
    iDeptRegion = 1
    iCenterDeptType = 19
    iSellDeptType = 20
    iBuyDeptType = 30
End Enum

''' <summary>Tables a typed code is looked up in.</summary>
Public NotInheritable Class JCodeTable
    Public Const UserAndGroup As String = "TUser"
    Public Const CardClass As String = "TCardClass"
End Class

''' <summary>Choose-form IDs of the code boxes.</summary>
Public Enum JCodeFnID
    CardClass = 30660       '会员卡类别
End Enum

''' <summary>Slot whose ID a stock or employee chooser takes as its department.</summary>
Public Enum iFunctionType
    ToDeptNo = 1            '部门
    FromStockNo = 8         '第二部门（调出方）
End Enum
