Partial Public Class TSBillQueryConditionForm
    Inherits UISupportForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TSBillQueryConditionForm))
        Me.grbBillQuery = New System.Windows.Forms.GroupBox
        Me.pnlJAuxDeptID = New System.Windows.Forms.Panel
        Me.btnJAuxDeptID = New System.Windows.Forms.Button
        Me.idxJAuxDeptID = New System.Windows.Forms.TextBox
        Me.lblJAuxDeptID = New System.Windows.Forms.Label
        Me.pnlJMoveType = New System.Windows.Forms.Panel
        Me.btnJMoveType = New System.Windows.Forms.Button
        Me.idxJMoveType = New System.Windows.Forms.TextBox
        Me.lblJMoveType = New System.Windows.Forms.Label
        Me.pnlJMemParentID = New System.Windows.Forms.Panel
        Me.btnJMemParentID = New System.Windows.Forms.Button
        Me.txtJMemParentID = New System.Windows.Forms.TextBox
        Me.lblJMemParentID = New System.Windows.Forms.Label
        Me.pnlJPayType = New System.Windows.Forms.Panel
        Me.cmbJPayType = New System.Windows.Forms.ComboBox
        Me.lblJPayType = New System.Windows.Forms.Label
        Me.pnlJBillDate1 = New System.Windows.Forms.Panel
        Me.dtpJBillDate1 = New System.Windows.Forms.DateTimePicker
        Me.lblJBillDate1 = New System.Windows.Forms.Label
        Me.pnlJBillDate2 = New System.Windows.Forms.Panel
        Me.dtpJBillDate2 = New System.Windows.Forms.DateTimePicker
        Me.lblJBillDate2 = New System.Windows.Forms.Label
        Me.pnlJBillDateTime = New System.Windows.Forms.Panel
        Me.dtpJBillDateTime2 = New System.Windows.Forms.DateTimePicker
        Me.lblJBillDateTime2 = New System.Windows.Forms.Label
        Me.dtpJBillDateTime1 = New System.Windows.Forms.DateTimePicker
        Me.lblJBillDateTime1 = New System.Windows.Forms.Label
        Me.pnlJDeptType = New System.Windows.Forms.Panel
        Me.cmbJDeptType = New System.Windows.Forms.ComboBox
        Me.lblJDeptType = New System.Windows.Forms.Label
        Me.pnlJOutMethod = New System.Windows.Forms.Panel
        Me.cmbJOutMethod = New System.Windows.Forms.ComboBox
        Me.lblJOutMethod = New System.Windows.Forms.Label
        Me.pnlJInOutTypeName = New System.Windows.Forms.Panel
        Me.cmbJInOutType = New System.Windows.Forms.ComboBox
        Me.lblJInOutType = New System.Windows.Forms.Label
        Me.pnlJSaleType = New System.Windows.Forms.Panel
        Me.pnlJClientAddr = New System.Windows.Forms.Panel
        Me.txtJClientAddr = New System.Windows.Forms.TextBox
        Me.lblJClientAddr = New System.Windows.Forms.Label
        Me.cmbJSaleType = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlPreDay = New System.Windows.Forms.Panel
        Me.txtPreDay = New System.Windows.Forms.TextBox
        Me.lblPreDay = New System.Windows.Forms.Label
        Me.pnlJGridType2 = New System.Windows.Forms.Panel
        Me.cmbJGridType = New System.Windows.Forms.ComboBox
        Me.lblJGridType2 = New System.Windows.Forms.Label
        Me.pnlJBankClassID = New System.Windows.Forms.Panel
        Me.btnJBankClassID = New System.Windows.Forms.Button
        Me.idxJBankClassID = New System.Windows.Forms.TextBox
        Me.lblJBankClassID = New System.Windows.Forms.Label
        Me.pnlJAuxAttID2 = New System.Windows.Forms.Panel
        Me.btnJAuxAttID2 = New System.Windows.Forms.Button
        Me.idxJAuxAttID2 = New System.Windows.Forms.TextBox
        Me.lblJAuxAttID2 = New System.Windows.Forms.Label
        Me.pnlJDeptID = New System.Windows.Forms.Panel
        Me.btnJDeptID = New System.Windows.Forms.Button
        Me.idxJDeptID = New System.Windows.Forms.TextBox
        Me.lblJDeptID = New System.Windows.Forms.Label
        Me.pnlJGoodsName = New System.Windows.Forms.Panel
        Me.txtJGoodsName = New System.Windows.Forms.TextBox
        Me.lblJGoodsName = New System.Windows.Forms.Label
        Me.pnlJGoodsCode = New System.Windows.Forms.Panel
        Me.txtJGoodsCode = New System.Windows.Forms.TextBox
        Me.lblJGoodsCode = New System.Windows.Forms.Label
        Me.pnlSalePromDate = New System.Windows.Forms.Panel
        Me.dtpJEndDate = New System.Windows.Forms.DateTimePicker
        Me.lblSalePromDate = New System.Windows.Forms.Label
        Me.pnlJMachineID = New System.Windows.Forms.Panel
        Me.cmbJMachineID = New System.Windows.Forms.ComboBox
        Me.lblMachine = New System.Windows.Forms.Label
        Me.pnlJAccID = New System.Windows.Forms.Panel
        Me.btnJAccID = New System.Windows.Forms.Button
        Me.idxJAccID = New System.Windows.Forms.TextBox
        Me.lblJAccID = New System.Windows.Forms.Label
        Me.pnlJStockID = New System.Windows.Forms.Panel
        Me.btnJStockID = New System.Windows.Forms.Button
        Me.idxJStockID = New System.Windows.Forms.TextBox
        Me.lblJStockID = New System.Windows.Forms.Label
        Me.pnlJHandleID = New System.Windows.Forms.Panel
        Me.btnJHandleID = New System.Windows.Forms.Button
        Me.idxJHandleID = New System.Windows.Forms.TextBox
        Me.lblJHandleID = New System.Windows.Forms.Label
        Me.pnlJSupClientType = New System.Windows.Forms.Panel
        Me.cmbJSupClientType = New System.Windows.Forms.ComboBox
        Me.lblJSupClientType = New System.Windows.Forms.Label
        Me.pnlJSupClientClassID = New System.Windows.Forms.Panel
        Me.btnJSupClientClassID = New System.Windows.Forms.Button
        Me.idxJSupClientClassID = New System.Windows.Forms.TextBox
        Me.lblJSupClientClassID = New System.Windows.Forms.Label
        Me.pnlJSupClientID = New System.Windows.Forms.Panel
        Me.btnJSupClientID = New System.Windows.Forms.Button
        Me.idxJSupClientID = New System.Windows.Forms.TextBox
        Me.lblJSupClientID = New System.Windows.Forms.Label
        Me.pnlJSeasonID = New System.Windows.Forms.Panel
        Me.btnJSeasonID = New System.Windows.Forms.Button
        Me.idxJSeasonID = New System.Windows.Forms.TextBox
        Me.lblJSeasonID = New System.Windows.Forms.Label
        Me.pnlJBillCode = New System.Windows.Forms.Panel
        Me.txtJBillCode = New System.Windows.Forms.TextBox
        Me.lblJBillCode = New System.Windows.Forms.Label
        Me.pnlJSex = New System.Windows.Forms.Panel
        Me.cmbJSex = New System.Windows.Forms.ComboBox
        Me.lblJSex = New System.Windows.Forms.Label
        Me.pnlJBrandID = New System.Windows.Forms.Panel
        Me.btnJBrandID = New System.Windows.Forms.Button
        Me.idxJBrandID = New System.Windows.Forms.TextBox
        Me.lblJBrandID = New System.Windows.Forms.Label
        Me.pnlJPlace = New System.Windows.Forms.Panel
        Me.txtJPlace = New System.Windows.Forms.TextBox
        Me.lblJPlace = New System.Windows.Forms.Label
        Me.pnlJTitle = New System.Windows.Forms.Panel
        Me.txtJTitle = New System.Windows.Forms.TextBox
        Me.lblJTitle = New System.Windows.Forms.Label
        Me.pnlJHandleName = New System.Windows.Forms.Panel
        Me.txtJHandleName = New System.Windows.Forms.TextBox
        Me.lblJHandleName = New System.Windows.Forms.Label
        Me.pnlJArea = New System.Windows.Forms.Panel
        Me.txtJArea = New System.Windows.Forms.TextBox
        Me.lblJArea = New System.Windows.Forms.Label
        Me.pnlJDescribe1 = New System.Windows.Forms.Panel
        Me.txtJDescribe1 = New System.Windows.Forms.TextBox
        Me.lblJDescribe1 = New System.Windows.Forms.Label
        Me.pnlJDescribe2 = New System.Windows.Forms.Panel
        Me.txtJDescribe2 = New System.Windows.Forms.TextBox
        Me.lblJDescribe2 = New System.Windows.Forms.Label
        Me.pnlJBrand = New System.Windows.Forms.Panel
        Me.txtJBrand = New System.Windows.Forms.TextBox
        Me.lblJBrand = New System.Windows.Forms.Label
        Me.pnlJAgency = New System.Windows.Forms.Panel
        Me.txtJAgency = New System.Windows.Forms.TextBox
        Me.lblJAgency = New System.Windows.Forms.Label
        Me.pnlJDescribe = New System.Windows.Forms.Panel
        Me.txtJDescribe = New System.Windows.Forms.TextBox
        Me.lblJDescribe = New System.Windows.Forms.Label
        Me.pnlJOperationType = New System.Windows.Forms.Panel
        Me.cmbJOperationType = New System.Windows.Forms.ComboBox
        Me.lblJOperationType = New System.Windows.Forms.Label
        Me.pnlJBankID = New System.Windows.Forms.Panel
        Me.btnJBankID = New System.Windows.Forms.Button
        Me.idxJBankID = New System.Windows.Forms.TextBox
        Me.lblJBankID = New System.Windows.Forms.Label
        Me.pnlJPayBankID = New System.Windows.Forms.Panel
        Me.btnJPayBankID = New System.Windows.Forms.Button
        Me.idxJPayBankID = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlJCollectBankID = New System.Windows.Forms.Panel
        Me.btnJCollectBankID = New System.Windows.Forms.Button
        Me.idxJCollectBankID = New System.Windows.Forms.TextBox
        Me.lblJCollectBankID = New System.Windows.Forms.Label
        Me.pnlJInputrID = New System.Windows.Forms.Panel
        Me.btnJInputrID = New System.Windows.Forms.Button
        Me.idxJInputrID = New System.Windows.Forms.TextBox
        Me.lblJInputrID = New System.Windows.Forms.Label
        Me.pnlJChkrID = New System.Windows.Forms.Panel
        Me.btnJChkrID = New System.Windows.Forms.Button
        Me.idxJChkrID = New System.Windows.Forms.TextBox
        Me.lblJChkrID = New System.Windows.Forms.Label
        Me.pnlJAskType = New System.Windows.Forms.Panel
        Me.btnJAskType = New System.Windows.Forms.Button
        Me.idxJAskType = New System.Windows.Forms.TextBox
        Me.lblJAskType = New System.Windows.Forms.Label
        Me.pnlJPurchSaleMethod = New System.Windows.Forms.Panel
        Me.btnJPurchSaleMethod = New System.Windows.Forms.Button
        Me.idxJPurchSaleMethod = New System.Windows.Forms.TextBox
        Me.lblJPurchSaleMethod = New System.Windows.Forms.Label
        Me.pnlJGridType = New System.Windows.Forms.Panel
        Me.btnJGridType = New System.Windows.Forms.Button
        Me.idxJGridType = New System.Windows.Forms.TextBox
        Me.lblJGridType = New System.Windows.Forms.Label
        Me.pnlJSecondDeptID = New System.Windows.Forms.Panel
        Me.btnJSecondDeptID = New System.Windows.Forms.Button
        Me.idxJSecondDeptID = New System.Windows.Forms.TextBox
        Me.lblJSecondDeptID = New System.Windows.Forms.Label
        Me.pnlJOperType = New System.Windows.Forms.Panel
        Me.btnJOperType = New System.Windows.Forms.Button
        Me.idxJOperType = New System.Windows.Forms.TextBox
        Me.lblJOperType = New System.Windows.Forms.Label
        Me.pnlJSettlementID = New System.Windows.Forms.Panel
        Me.btnJSettlementID = New System.Windows.Forms.Button
        Me.idxJSettlementID = New System.Windows.Forms.TextBox
        Me.lblJSettlementID = New System.Windows.Forms.Label
        Me.pnlJSheetNumber = New System.Windows.Forms.Panel
        Me.txtJSheetNumber = New System.Windows.Forms.TextBox
        Me.lblJSheetNumber = New System.Windows.Forms.Label
        Me.pnlJMaster = New System.Windows.Forms.Panel
        Me.txtJMaster = New System.Windows.Forms.TextBox
        Me.lblJMaster = New System.Windows.Forms.Label
        Me.pnlJHandleID2 = New System.Windows.Forms.Panel
        Me.btnJHandleID2 = New System.Windows.Forms.Button
        Me.idxJHandleID2 = New System.Windows.Forms.TextBox
        Me.lblJHandleID2 = New System.Windows.Forms.Label
        Me.pnlJMemo = New System.Windows.Forms.Panel
        Me.txtJMemo = New System.Windows.Forms.TextBox
        Me.lblJMemo = New System.Windows.Forms.Label
        Me.pnlJProductCode = New System.Windows.Forms.Panel
        Me.txtJProductCode = New System.Windows.Forms.TextBox
        Me.lblJProductCode = New System.Windows.Forms.Label
        Me.pnlInCludeCanBill = New System.Windows.Forms.Panel
        Me.chkInCludeCanBill = New System.Windows.Forms.CheckBox
        Me.lblInCludeCanBill = New System.Windows.Forms.Label
        Me.pnlJBillName = New System.Windows.Forms.Panel
        Me.cmbJBillName = New System.Windows.Forms.ComboBox
        Me.lblJBillName = New System.Windows.Forms.Label
        Me.pnlSettState = New System.Windows.Forms.Panel
        Me.cmbSettState = New System.Windows.Forms.ComboBox
        Me.lblSettState = New System.Windows.Forms.Label
        Me.pnlChkLevel = New System.Windows.Forms.Panel
        Me.cmbChkLevel = New System.Windows.Forms.ComboBox
        Me.lblChkLevel = New System.Windows.Forms.Label
        Me.pnlJBillAmt = New System.Windows.Forms.Panel
        Me.txtJbillAmt = New System.Windows.Forms.TextBox
        Me.lblJbillAmt = New System.Windows.Forms.Label
        Me.pnlJBillType = New System.Windows.Forms.Panel
        Me.btnJBillType = New System.Windows.Forms.Button
        Me.idxJBillType = New System.Windows.Forms.TextBox
        Me.lblJBillType = New System.Windows.Forms.Label
        Me.pnlJMoveInStockID = New System.Windows.Forms.Panel
        Me.btnJMoveInStockID = New System.Windows.Forms.Button
        Me.idxJMoveInStockID = New System.Windows.Forms.TextBox
        Me.lblJMoveInStockID = New System.Windows.Forms.Label
        Me.pnlJSupplierID = New System.Windows.Forms.Panel
        Me.btnJSupplierID = New System.Windows.Forms.Button
        Me.idxJSupplierID = New System.Windows.Forms.TextBox
        Me.lblJSupplierID = New System.Windows.Forms.Label
        Me.pnlJRedkey = New System.Windows.Forms.Panel
        Me.chkJRedkey = New System.Windows.Forms.CheckBox
        Me.lblJRedkey = New System.Windows.Forms.Label
        Me.pnlJSaveCardID = New System.Windows.Forms.Panel
        Me.txtJSaveCardID = New System.Windows.Forms.TextBox
        Me.lblJSaveCardID = New System.Windows.Forms.Label
        Me.pnlJAccClassID = New System.Windows.Forms.Panel
        Me.cmbJAccClassID = New System.Windows.Forms.ComboBox
        Me.lblJAccClassID = New System.Windows.Forms.Label
        Me.pnlJKeepID = New System.Windows.Forms.Panel
        Me.cmbJKeepID = New System.Windows.Forms.ComboBox
        Me.lblJKeepID = New System.Windows.Forms.Label
        Me.pnlJPropertiesID = New System.Windows.Forms.Panel
        Me.cmbJPropertiesID = New System.Windows.Forms.ComboBox
        Me.lblJPropertiesID = New System.Windows.Forms.Label
        Me.pnlJContractBillID = New System.Windows.Forms.Panel
        Me.btnJContractBillID = New System.Windows.Forms.Button
        Me.idxJContractBillID = New System.Windows.Forms.TextBox
        Me.lblJContractBillID = New System.Windows.Forms.Label
        Me.pnlJCardCode = New System.Windows.Forms.Panel
        Me.txtJCardCode = New System.Windows.Forms.TextBox
        Me.lblJCardCode = New System.Windows.Forms.Label
        Me.pnlJMemberCosum = New System.Windows.Forms.Panel
        Me.txtJMemberCosum = New System.Windows.Forms.TextBox
        Me.lblJMemberCosum = New System.Windows.Forms.Label
        Me.pnlJCardType = New System.Windows.Forms.Panel
        Me.cmbJCardType = New System.Windows.Forms.ComboBox
        Me.lblJCardType = New System.Windows.Forms.Label
        Me.pnlJToDeptID = New System.Windows.Forms.Panel
        Me.btnJToDeptID = New System.Windows.Forms.Button
        Me.idxJToDeptID = New System.Windows.Forms.TextBox
        Me.lblJToDeptID = New System.Windows.Forms.Label
        Me.pnlClientName = New System.Windows.Forms.Panel
        Me.txtClientName = New System.Windows.Forms.TextBox
        Me.lblClientName = New System.Windows.Forms.Label
        Me.pnlJPayCollID = New System.Windows.Forms.Panel
        Me.cmbJPayCollID = New System.Windows.Forms.ComboBox
        Me.lblJPayCollID = New System.Windows.Forms.Label
        Me.pnlJPayDate = New System.Windows.Forms.Panel
        Me.dtpJPayDate = New System.Windows.Forms.DateTimePicker
        Me.lblJPayDate = New System.Windows.Forms.Label
        Me.pnlJPayDate1 = New System.Windows.Forms.Panel
        Me.dtpJPayDate1 = New System.Windows.Forms.DateTimePicker
        Me.lblJPayDate1 = New System.Windows.Forms.Label
        Me.pnlJChkState = New System.Windows.Forms.Panel
        Me.lblJChkState = New System.Windows.Forms.Label
        Me.cmbJChkState = New System.Windows.Forms.ComboBox
        Me.pnlIncludePDA = New System.Windows.Forms.Panel
        Me.chkIncludePDA = New System.Windows.Forms.CheckBox
        Me.pnlJPriceAttID = New System.Windows.Forms.Panel
        Me.cmbJPriceAttID = New System.Windows.Forms.ComboBox
        Me.lblJPriceAttID = New System.Windows.Forms.Label
        Me.pnlJModel = New System.Windows.Forms.Panel
        Me.txtJModel = New System.Windows.Forms.TextBox
        Me.lblJModel = New System.Windows.Forms.Label
        Me.pnlJClientID = New System.Windows.Forms.Panel
        Me.btnJClientID = New System.Windows.Forms.Button
        Me.idxJClientID = New System.Windows.Forms.TextBox
        Me.lblJClientID = New System.Windows.Forms.Label
        Me.pnlJFillInID = New System.Windows.Forms.Panel
        Me.pnlJReply = New System.Windows.Forms.Panel
        Me.cmbJReply = New System.Windows.Forms.ComboBox
        Me.lblJReply = New System.Windows.Forms.Label
        Me.cmbJFillInID = New System.Windows.Forms.ComboBox
        Me.lblJFillInID = New System.Windows.Forms.Label
        Me.pnlJGoodsConfirmID = New System.Windows.Forms.Panel
        Me.cmbJGoodsConfirmID = New System.Windows.Forms.ComboBox
        Me.lblJGoodsConfirmID = New System.Windows.Forms.Label
        Me.pnlJBuildState = New System.Windows.Forms.Panel
        Me.cmbJBuildState = New System.Windows.Forms.ComboBox
        Me.lblJBuildState = New System.Windows.Forms.Label
        Me.pnlAccLevel = New System.Windows.Forms.Panel
        Me.lblTo = New System.Windows.Forms.Label
        Me.nudMax = New System.Windows.Forms.NumericUpDown
        Me.nudMin = New System.Windows.Forms.NumericUpDown
        Me.lblAccLevel = New System.Windows.Forms.Label
        Me.pnlIncludeNoMarkBill = New System.Windows.Forms.Panel
        Me.chkIncludeNoMarkBill = New System.Windows.Forms.CheckBox
        Me.pnlJNomoney = New System.Windows.Forms.Panel
        Me.chkJNomoney = New System.Windows.Forms.CheckBox
        Me.pnlJAccountID = New System.Windows.Forms.Panel
        Me.btnJAccountID = New System.Windows.Forms.Button
        Me.idxJAccountID = New System.Windows.Forms.TextBox
        Me.lblJAccountID = New System.Windows.Forms.Label
        Me.pnlJLastAccount = New System.Windows.Forms.Panel
        Me.btnJLastAcountID = New System.Windows.Forms.Button
        Me.idxJLastAccountID = New System.Windows.Forms.TextBox
        Me.lblJLastAccoutID = New System.Windows.Forms.Label
        Me.pnlJExcelModel = New System.Windows.Forms.Panel
        Me.btnJExcelModel = New System.Windows.Forms.Button
        Me.idxJExcelModel = New System.Windows.Forms.TextBox
        Me.lblJExcelModel = New System.Windows.Forms.Label
        Me.pnlJReceipt = New System.Windows.Forms.Panel
        Me.cmbJReceipt = New System.Windows.Forms.ComboBox
        Me.lblJReceipt = New System.Windows.Forms.Label
        Me.pnlJAccJID = New System.Windows.Forms.Panel
        Me.cmbJAccJID = New System.Windows.Forms.ComboBox
        Me.lblJAccJID = New System.Windows.Forms.Label
        Me.pnlJGoodsID2 = New System.Windows.Forms.Panel
        Me.btnJGoodsID2 = New System.Windows.Forms.Button
        Me.idxJGoodsID2 = New System.Windows.Forms.TextBox
        Me.lblJGoodsID2 = New System.Windows.Forms.Label
        Me.btnPOk = New System.Windows.Forms.Button
        Me.btnPCancel = New System.Windows.Forms.Button
        Me.pnlOkAndCancel = New System.Windows.Forms.Panel
        Me.grbBillQuery.SuspendLayout()
        Me.pnlJAuxDeptID.SuspendLayout()
        Me.pnlJMoveType.SuspendLayout()
        Me.pnlJMemParentID.SuspendLayout()
        Me.pnlJPayType.SuspendLayout()
        Me.pnlJBillDate1.SuspendLayout()
        Me.pnlJBillDate2.SuspendLayout()
        Me.pnlJBillDateTime.SuspendLayout()
        Me.pnlJDeptType.SuspendLayout()
        Me.pnlJOutMethod.SuspendLayout()
        Me.pnlJInOutTypeName.SuspendLayout()
        Me.pnlJSaleType.SuspendLayout()
        Me.pnlJClientAddr.SuspendLayout()
        Me.pnlPreDay.SuspendLayout()
        Me.pnlJGridType2.SuspendLayout()
        Me.pnlJBankClassID.SuspendLayout()
        Me.pnlJAuxAttID2.SuspendLayout()
        Me.pnlJDeptID.SuspendLayout()
        Me.pnlJGoodsName.SuspendLayout()
        Me.pnlJGoodsCode.SuspendLayout()
        Me.pnlSalePromDate.SuspendLayout()
        Me.pnlJMachineID.SuspendLayout()
        Me.pnlJAccID.SuspendLayout()
        Me.pnlJStockID.SuspendLayout()
        Me.pnlJHandleID.SuspendLayout()
        Me.pnlJSupClientType.SuspendLayout()
        Me.pnlJSupClientClassID.SuspendLayout()
        Me.pnlJSupClientID.SuspendLayout()
        Me.pnlJSeasonID.SuspendLayout()
        Me.pnlJBillCode.SuspendLayout()
        Me.pnlJSex.SuspendLayout()
        Me.pnlJBrandID.SuspendLayout()
        Me.pnlJPlace.SuspendLayout()
        Me.pnlJTitle.SuspendLayout()
        Me.pnlJHandleName.SuspendLayout()
        Me.pnlJArea.SuspendLayout()
        Me.pnlJDescribe1.SuspendLayout()
        Me.pnlJDescribe2.SuspendLayout()
        Me.pnlJBrand.SuspendLayout()
        Me.pnlJAgency.SuspendLayout()
        Me.pnlJDescribe.SuspendLayout()
        Me.pnlJOperationType.SuspendLayout()
        Me.pnlJBankID.SuspendLayout()
        Me.pnlJPayBankID.SuspendLayout()
        Me.pnlJCollectBankID.SuspendLayout()
        Me.pnlJInputrID.SuspendLayout()
        Me.pnlJChkrID.SuspendLayout()
        Me.pnlJAskType.SuspendLayout()
        Me.pnlJPurchSaleMethod.SuspendLayout()
        Me.pnlJGridType.SuspendLayout()
        Me.pnlJSecondDeptID.SuspendLayout()
        Me.pnlJOperType.SuspendLayout()
        Me.pnlJSettlementID.SuspendLayout()
        Me.pnlJSheetNumber.SuspendLayout()
        Me.pnlJMaster.SuspendLayout()
        Me.pnlJHandleID2.SuspendLayout()
        Me.pnlJMemo.SuspendLayout()
        Me.pnlJProductCode.SuspendLayout()
        Me.pnlInCludeCanBill.SuspendLayout()
        Me.pnlJBillName.SuspendLayout()
        Me.pnlSettState.SuspendLayout()
        Me.pnlChkLevel.SuspendLayout()
        Me.pnlJBillAmt.SuspendLayout()
        Me.pnlJBillType.SuspendLayout()
        Me.pnlJMoveInStockID.SuspendLayout()
        Me.pnlJSupplierID.SuspendLayout()
        Me.pnlJRedkey.SuspendLayout()
        Me.pnlJSaveCardID.SuspendLayout()
        Me.pnlJAccClassID.SuspendLayout()
        Me.pnlJKeepID.SuspendLayout()
        Me.pnlJPropertiesID.SuspendLayout()
        Me.pnlJContractBillID.SuspendLayout()
        Me.pnlJCardCode.SuspendLayout()
        Me.pnlJMemberCosum.SuspendLayout()
        Me.pnlJCardType.SuspendLayout()
        Me.pnlJToDeptID.SuspendLayout()
        Me.pnlClientName.SuspendLayout()
        Me.pnlJPayCollID.SuspendLayout()
        Me.pnlJPayDate.SuspendLayout()
        Me.pnlJPayDate1.SuspendLayout()
        Me.pnlJChkState.SuspendLayout()
        Me.pnlIncludePDA.SuspendLayout()
        Me.pnlJPriceAttID.SuspendLayout()
        Me.pnlJModel.SuspendLayout()
        Me.pnlJClientID.SuspendLayout()
        Me.pnlJFillInID.SuspendLayout()
        Me.pnlJReply.SuspendLayout()
        Me.pnlJGoodsConfirmID.SuspendLayout()
        Me.pnlJBuildState.SuspendLayout()
        Me.pnlAccLevel.SuspendLayout()
        CType(Me.nudMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlIncludeNoMarkBill.SuspendLayout()
        Me.pnlJNomoney.SuspendLayout()
        Me.pnlJAccountID.SuspendLayout()
        Me.pnlJLastAccount.SuspendLayout()
        Me.pnlJExcelModel.SuspendLayout()
        Me.pnlJReceipt.SuspendLayout()
        Me.pnlJAccJID.SuspendLayout()
        Me.pnlJGoodsID2.SuspendLayout()
        Me.pnlOkAndCancel.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgSupport
        '
        Me.imgSupport.ImageStream = CType(resources.GetObject("imgSupport.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgSupport.Images.SetKeyName(0, "")
        Me.imgSupport.Images.SetKeyName(1, "")
        Me.imgSupport.Images.SetKeyName(2, "")
        Me.imgSupport.Images.SetKeyName(3, "")
        Me.imgSupport.Images.SetKeyName(4, "")
        Me.imgSupport.Images.SetKeyName(5, "")
        Me.imgSupport.Images.SetKeyName(6, "")
        Me.imgSupport.Images.SetKeyName(7, "")
        Me.imgSupport.Images.SetKeyName(8, "")
        Me.imgSupport.Images.SetKeyName(9, "")
        Me.imgSupport.Images.SetKeyName(10, "")
        Me.imgSupport.Images.SetKeyName(11, "")
        Me.imgSupport.Images.SetKeyName(12, "")
        Me.imgSupport.Images.SetKeyName(13, "")
        Me.imgSupport.Images.SetKeyName(14, "")
        Me.imgSupport.Images.SetKeyName(15, "")
        Me.imgSupport.Images.SetKeyName(16, "")
        Me.imgSupport.Images.SetKeyName(17, "")
        Me.imgSupport.Images.SetKeyName(18, "")
        Me.imgSupport.Images.SetKeyName(19, "")
        Me.imgSupport.Images.SetKeyName(20, "")
        Me.imgSupport.Images.SetKeyName(21, "")
        Me.imgSupport.Images.SetKeyName(22, "")
        Me.imgSupport.Images.SetKeyName(23, "")
        Me.imgSupport.Images.SetKeyName(24, "")
        Me.imgSupport.Images.SetKeyName(25, "")
        Me.imgSupport.Images.SetKeyName(26, "")
        '
        'tlbUISupport
        '
        Me.tlbUISupport.Dock = System.Windows.Forms.DockStyle.None
        Me.tlbUISupport.Size = New System.Drawing.Size(1, 47)
        Me.tlbUISupport.Visible = False
        '
        'grbBillQuery
        '
        Me.grbBillQuery.BackColor = System.Drawing.Color.Transparent
        Me.grbBillQuery.Controls.Add(Me.pnlJAuxDeptID)
        Me.grbBillQuery.Controls.Add(Me.pnlJMoveType)
        Me.grbBillQuery.Controls.Add(Me.pnlJMemParentID)
        Me.grbBillQuery.Controls.Add(Me.pnlJPayType)
        Me.grbBillQuery.Controls.Add(Me.pnlJBillDate1)
        Me.grbBillQuery.Controls.Add(Me.pnlJBillDate2)
        Me.grbBillQuery.Controls.Add(Me.pnlJBillDateTime)
        Me.grbBillQuery.Controls.Add(Me.pnlJDeptType)
        Me.grbBillQuery.Controls.Add(Me.pnlJOutMethod)
        Me.grbBillQuery.Controls.Add(Me.pnlJInOutTypeName)
        Me.grbBillQuery.Controls.Add(Me.pnlJSaleType)
        Me.grbBillQuery.Controls.Add(Me.pnlPreDay)
        Me.grbBillQuery.Controls.Add(Me.pnlJGridType2)
        Me.grbBillQuery.Controls.Add(Me.pnlJBankClassID)
        Me.grbBillQuery.Controls.Add(Me.pnlJAuxAttID2)
        Me.grbBillQuery.Controls.Add(Me.pnlJDeptID)
        Me.grbBillQuery.Controls.Add(Me.pnlJGoodsName)
        Me.grbBillQuery.Controls.Add(Me.pnlJGoodsCode)
        Me.grbBillQuery.Controls.Add(Me.pnlSalePromDate)
        Me.grbBillQuery.Controls.Add(Me.pnlJMachineID)
        Me.grbBillQuery.Controls.Add(Me.pnlJAccID)
        Me.grbBillQuery.Controls.Add(Me.pnlJStockID)
        Me.grbBillQuery.Controls.Add(Me.pnlJHandleID)
        Me.grbBillQuery.Controls.Add(Me.pnlJSupClientType)
        Me.grbBillQuery.Controls.Add(Me.pnlJSupClientClassID)
        Me.grbBillQuery.Controls.Add(Me.pnlJSupClientID)
        Me.grbBillQuery.Controls.Add(Me.pnlJSeasonID)
        Me.grbBillQuery.Controls.Add(Me.pnlJBillCode)
        Me.grbBillQuery.Controls.Add(Me.pnlJSex)
        Me.grbBillQuery.Controls.Add(Me.pnlJBrandID)
        Me.grbBillQuery.Controls.Add(Me.pnlJPlace)
        Me.grbBillQuery.Controls.Add(Me.pnlJTitle)
        Me.grbBillQuery.Controls.Add(Me.pnlJHandleName)
        Me.grbBillQuery.Controls.Add(Me.pnlJArea)
        Me.grbBillQuery.Controls.Add(Me.pnlJDescribe1)
        Me.grbBillQuery.Controls.Add(Me.pnlJDescribe2)
        Me.grbBillQuery.Controls.Add(Me.pnlJBrand)
        Me.grbBillQuery.Controls.Add(Me.pnlJAgency)
        Me.grbBillQuery.Controls.Add(Me.pnlJDescribe)
        Me.grbBillQuery.Controls.Add(Me.pnlJOperationType)
        Me.grbBillQuery.Controls.Add(Me.pnlJBankID)
        Me.grbBillQuery.Controls.Add(Me.pnlJPayBankID)
        Me.grbBillQuery.Controls.Add(Me.pnlJCollectBankID)
        Me.grbBillQuery.Controls.Add(Me.pnlJInputrID)
        Me.grbBillQuery.Controls.Add(Me.pnlJChkrID)
        Me.grbBillQuery.Controls.Add(Me.pnlJAskType)
        Me.grbBillQuery.Controls.Add(Me.pnlJPurchSaleMethod)
        Me.grbBillQuery.Controls.Add(Me.pnlJGridType)
        Me.grbBillQuery.Controls.Add(Me.pnlJSecondDeptID)
        Me.grbBillQuery.Controls.Add(Me.pnlJOperType)
        Me.grbBillQuery.Controls.Add(Me.pnlJSettlementID)
        Me.grbBillQuery.Controls.Add(Me.pnlJSheetNumber)
        Me.grbBillQuery.Controls.Add(Me.pnlJMaster)
        Me.grbBillQuery.Controls.Add(Me.pnlJHandleID2)
        Me.grbBillQuery.Controls.Add(Me.pnlJMemo)
        Me.grbBillQuery.Controls.Add(Me.pnlJProductCode)
        Me.grbBillQuery.Controls.Add(Me.pnlInCludeCanBill)
        Me.grbBillQuery.Controls.Add(Me.pnlJBillName)
        Me.grbBillQuery.Controls.Add(Me.pnlSettState)
        Me.grbBillQuery.Controls.Add(Me.pnlChkLevel)
        Me.grbBillQuery.Controls.Add(Me.pnlJBillAmt)
        Me.grbBillQuery.Controls.Add(Me.pnlJBillType)
        Me.grbBillQuery.Controls.Add(Me.pnlJMoveInStockID)
        Me.grbBillQuery.Controls.Add(Me.pnlJSupplierID)
        Me.grbBillQuery.Controls.Add(Me.pnlJRedkey)
        Me.grbBillQuery.Controls.Add(Me.pnlJSaveCardID)
        Me.grbBillQuery.Controls.Add(Me.pnlJAccClassID)
        Me.grbBillQuery.Controls.Add(Me.pnlJKeepID)
        Me.grbBillQuery.Controls.Add(Me.pnlJContractBillID)
        Me.grbBillQuery.Controls.Add(Me.pnlJCardCode)
        Me.grbBillQuery.Controls.Add(Me.pnlJMemberCosum)
        Me.grbBillQuery.Controls.Add(Me.pnlJCardType)
        Me.grbBillQuery.Controls.Add(Me.pnlJToDeptID)
        Me.grbBillQuery.Controls.Add(Me.pnlClientName)
        Me.grbBillQuery.Controls.Add(Me.pnlJPayCollID)
        Me.grbBillQuery.Controls.Add(Me.pnlJPayDate)
        Me.grbBillQuery.Controls.Add(Me.pnlJPayDate1)
        Me.grbBillQuery.Controls.Add(Me.pnlJChkState)
        Me.grbBillQuery.Controls.Add(Me.pnlIncludePDA)
        Me.grbBillQuery.Controls.Add(Me.pnlJPriceAttID)
        Me.grbBillQuery.Controls.Add(Me.pnlJModel)
        Me.grbBillQuery.Controls.Add(Me.pnlJClientID)
        Me.grbBillQuery.Controls.Add(Me.pnlJFillInID)
        Me.grbBillQuery.Controls.Add(Me.pnlJGoodsConfirmID)
        Me.grbBillQuery.Controls.Add(Me.pnlJBuildState)
        Me.grbBillQuery.Controls.Add(Me.pnlAccLevel)
        Me.grbBillQuery.Controls.Add(Me.pnlIncludeNoMarkBill)
        Me.grbBillQuery.Controls.Add(Me.pnlJNomoney)
        Me.grbBillQuery.Controls.Add(Me.pnlJAccountID)
        Me.grbBillQuery.Controls.Add(Me.pnlJLastAccount)
        Me.grbBillQuery.Controls.Add(Me.pnlJExcelModel)
        Me.grbBillQuery.Controls.Add(Me.pnlJReceipt)
        Me.grbBillQuery.Controls.Add(Me.pnlJAccJID)
        Me.grbBillQuery.Controls.Add(Me.pnlJGoodsID2)
        Me.grbBillQuery.Location = New System.Drawing.Point(12, 12)
        Me.grbBillQuery.Name = "grbBillQuery"
        Me.grbBillQuery.Size = New System.Drawing.Size(451, 790)
        Me.grbBillQuery.TabIndex = 0
        Me.grbBillQuery.TabStop = False
        '
        'pnlJAuxDeptID
        '
        Me.pnlJAuxDeptID.Controls.Add(Me.btnJAuxDeptID)
        Me.pnlJAuxDeptID.Controls.Add(Me.idxJAuxDeptID)
        Me.pnlJAuxDeptID.Controls.Add(Me.lblJAuxDeptID)
        Me.pnlJAuxDeptID.Location = New System.Drawing.Point(253, 384)
        Me.pnlJAuxDeptID.Name = "pnlJAuxDeptID"
        Me.pnlJAuxDeptID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJAuxDeptID.TabIndex = 238
        Me.pnlJAuxDeptID.Visible = False
        '
        'btnJAuxDeptID
        '
        Me.btnJAuxDeptID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJAuxDeptID.Image = CType(resources.GetObject("btnJAuxDeptID.Image"), System.Drawing.Image)
        Me.btnJAuxDeptID.Location = New System.Drawing.Point(160, 0)
        Me.btnJAuxDeptID.Name = "btnJAuxDeptID"
        Me.btnJAuxDeptID.Size = New System.Drawing.Size(20, 20)
        Me.btnJAuxDeptID.TabIndex = 22
        Me.btnJAuxDeptID.TabStop = False
        '
        'idxJAuxDeptID
        '
        Me.idxJAuxDeptID.BackColor = System.Drawing.SystemColors.Window
        Me.idxJAuxDeptID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJAuxDeptID.Location = New System.Drawing.Point(70, 0)
        Me.idxJAuxDeptID.Name = "idxJAuxDeptID"
        Me.idxJAuxDeptID.Size = New System.Drawing.Size(110, 21)
        Me.idxJAuxDeptID.TabIndex = 21
        Me.tipUISupport.SetToolTip(Me.idxJAuxDeptID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJAuxDeptID.WordWrap = False
        '
        'lblJAuxDeptID
        '
        Me.lblJAuxDeptID.AutoSize = True
        Me.lblJAuxDeptID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJAuxDeptID.Location = New System.Drawing.Point(0, 4)
        Me.lblJAuxDeptID.Name = "lblJAuxDeptID"
        Me.lblJAuxDeptID.Size = New System.Drawing.Size(65, 12)
        Me.lblJAuxDeptID.TabIndex = 0
        Me.lblJAuxDeptID.Text = "核算部门："
        '
        'pnlJMoveType
        '
        Me.pnlJMoveType.Controls.Add(Me.btnJMoveType)
        Me.pnlJMoveType.Controls.Add(Me.idxJMoveType)
        Me.pnlJMoveType.Controls.Add(Me.lblJMoveType)
        Me.pnlJMoveType.Location = New System.Drawing.Point(211, 454)
        Me.pnlJMoveType.Name = "pnlJMoveType"
        Me.pnlJMoveType.Size = New System.Drawing.Size(180, 22)
        Me.pnlJMoveType.TabIndex = 237
        Me.pnlJMoveType.Visible = False
        '
        'btnJMoveType
        '
        Me.btnJMoveType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJMoveType.Image = CType(resources.GetObject("btnJMoveType.Image"), System.Drawing.Image)
        Me.btnJMoveType.Location = New System.Drawing.Point(160, 0)
        Me.btnJMoveType.Name = "btnJMoveType"
        Me.btnJMoveType.Size = New System.Drawing.Size(20, 20)
        Me.btnJMoveType.TabIndex = 25
        Me.btnJMoveType.TabStop = False
        '
        'idxJMoveType
        '
        Me.idxJMoveType.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJMoveType.Location = New System.Drawing.Point(70, 0)
        Me.idxJMoveType.Name = "idxJMoveType"
        Me.idxJMoveType.Size = New System.Drawing.Size(110, 21)
        Me.idxJMoveType.TabIndex = 24
        Me.tipUISupport.SetToolTip(Me.idxJMoveType, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJMoveType.WordWrap = False
        '
        'lblJMoveType
        '
        Me.lblJMoveType.AutoSize = True
        Me.lblJMoveType.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJMoveType.Location = New System.Drawing.Point(0, 4)
        Me.lblJMoveType.Name = "lblJMoveType"
        Me.lblJMoveType.Size = New System.Drawing.Size(65, 12)
        Me.lblJMoveType.TabIndex = 0
        Me.lblJMoveType.Text = "调拨类型："
        '
        'pnlJMemParentID
        '
        Me.pnlJMemParentID.Controls.Add(Me.btnJMemParentID)
        Me.pnlJMemParentID.Controls.Add(Me.txtJMemParentID)
        Me.pnlJMemParentID.Controls.Add(Me.lblJMemParentID)
        Me.pnlJMemParentID.Location = New System.Drawing.Point(205, 762)
        Me.pnlJMemParentID.Name = "pnlJMemParentID"
        Me.pnlJMemParentID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJMemParentID.TabIndex = 236
        Me.pnlJMemParentID.Visible = False
        '
        'btnJMemParentID
        '
        Me.btnJMemParentID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJMemParentID.Image = CType(resources.GetObject("btnJMemParentID.Image"), System.Drawing.Image)
        Me.btnJMemParentID.Location = New System.Drawing.Point(160, 1)
        Me.btnJMemParentID.Name = "btnJMemParentID"
        Me.btnJMemParentID.Size = New System.Drawing.Size(20, 20)
        Me.btnJMemParentID.TabIndex = 9
        Me.btnJMemParentID.TabStop = False
        '
        'txtJMemParentID
        '
        Me.txtJMemParentID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJMemParentID.Location = New System.Drawing.Point(70, 0)
        Me.txtJMemParentID.Name = "txtJMemParentID"
        Me.txtJMemParentID.Size = New System.Drawing.Size(110, 21)
        Me.txtJMemParentID.TabIndex = 8
        Me.tipUISupport.SetToolTip(Me.txtJMemParentID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.txtJMemParentID.WordWrap = False
        '
        'lblJMemParentID
        '
        Me.lblJMemParentID.AutoSize = True
        Me.lblJMemParentID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJMemParentID.Location = New System.Drawing.Point(0, 4)
        Me.lblJMemParentID.Name = "lblJMemParentID"
        Me.lblJMemParentID.Size = New System.Drawing.Size(53, 12)
        Me.lblJMemParentID.TabIndex = 0
        Me.lblJMemParentID.Text = "推荐人："
        '
        'pnlJPayType
        '
        Me.pnlJPayType.Controls.Add(Me.cmbJPayType)
        Me.pnlJPayType.Controls.Add(Me.lblJPayType)
        Me.pnlJPayType.Location = New System.Drawing.Point(15, 305)
        Me.pnlJPayType.Name = "pnlJPayType"
        Me.pnlJPayType.Size = New System.Drawing.Size(180, 22)
        Me.pnlJPayType.TabIndex = 233
        '
        'cmbJPayType
        '
        Me.cmbJPayType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbJPayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJPayType.Items.AddRange(New Object() {"", "卡内余额", "现金", "卡内积分"})
        Me.cmbJPayType.Location = New System.Drawing.Point(70, 0)
        Me.cmbJPayType.Name = "cmbJPayType"
        Me.cmbJPayType.Size = New System.Drawing.Size(110, 19)
        Me.cmbJPayType.TabIndex = 42
        '
        'lblJPayType
        '
        Me.lblJPayType.AutoSize = True
        Me.lblJPayType.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJPayType.Location = New System.Drawing.Point(0, 4)
        Me.lblJPayType.Name = "lblJPayType"
        Me.lblJPayType.Size = New System.Drawing.Size(65, 12)
        Me.lblJPayType.TabIndex = 43
        Me.lblJPayType.Text = "支付类型："
        '
        'pnlJBillDate1
        '
        Me.pnlJBillDate1.Controls.Add(Me.dtpJBillDate1)
        Me.pnlJBillDate1.Controls.Add(Me.lblJBillDate1)
        Me.pnlJBillDate1.Location = New System.Drawing.Point(20, 18)
        Me.pnlJBillDate1.Name = "pnlJBillDate1"
        Me.pnlJBillDate1.Size = New System.Drawing.Size(180, 22)
        Me.pnlJBillDate1.TabIndex = 1
        '
        'dtpJBillDate1
        '
        Me.dtpJBillDate1.CalendarFont = New System.Drawing.Font("宋体", 9.0!)
        Me.dtpJBillDate1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.dtpJBillDate1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpJBillDate1.Location = New System.Drawing.Point(70, 1)
        Me.dtpJBillDate1.Name = "dtpJBillDate1"
        Me.dtpJBillDate1.Size = New System.Drawing.Size(110, 21)
        Me.dtpJBillDate1.TabIndex = 1
        '
        'lblJBillDate1
        '
        Me.lblJBillDate1.AutoSize = True
        Me.lblJBillDate1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJBillDate1.Location = New System.Drawing.Point(0, 4)
        Me.lblJBillDate1.Name = "lblJBillDate1"
        Me.lblJBillDate1.Size = New System.Drawing.Size(65, 12)
        Me.lblJBillDate1.TabIndex = 0
        Me.lblJBillDate1.Text = "日    期："
        '
        'pnlJBillDate2
        '
        Me.pnlJBillDate2.Controls.Add(Me.dtpJBillDate2)
        Me.pnlJBillDate2.Controls.Add(Me.lblJBillDate2)
        Me.pnlJBillDate2.Location = New System.Drawing.Point(226, 18)
        Me.pnlJBillDate2.Name = "pnlJBillDate2"
        Me.pnlJBillDate2.Size = New System.Drawing.Size(180, 22)
        Me.pnlJBillDate2.TabIndex = 2
        '
        'dtpJBillDate2
        '
        Me.dtpJBillDate2.CalendarFont = New System.Drawing.Font("宋体", 9.0!)
        Me.dtpJBillDate2.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtpJBillDate2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.dtpJBillDate2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpJBillDate2.Location = New System.Drawing.Point(70, 1)
        Me.dtpJBillDate2.Name = "dtpJBillDate2"
        Me.dtpJBillDate2.Size = New System.Drawing.Size(110, 21)
        Me.dtpJBillDate2.TabIndex = 1
        '
        'lblJBillDate2
        '
        Me.lblJBillDate2.AutoSize = True
        Me.lblJBillDate2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJBillDate2.Location = New System.Drawing.Point(0, 4)
        Me.lblJBillDate2.Name = "lblJBillDate2"
        Me.lblJBillDate2.Size = New System.Drawing.Size(29, 12)
        Me.lblJBillDate2.TabIndex = 0
        Me.lblJBillDate2.Text = "　至"
        '
        'pnlJBillDateTime
        '
        Me.pnlJBillDateTime.Controls.Add(Me.dtpJBillDateTime2)
        Me.pnlJBillDateTime.Controls.Add(Me.lblJBillDateTime2)
        Me.pnlJBillDateTime.Controls.Add(Me.dtpJBillDateTime1)
        Me.pnlJBillDateTime.Controls.Add(Me.lblJBillDateTime1)
        Me.pnlJBillDateTime.Location = New System.Drawing.Point(16, 520)
        Me.pnlJBillDateTime.Name = "pnlJBillDateTime"
        Me.pnlJBillDateTime.Size = New System.Drawing.Size(388, 22)
        Me.pnlJBillDateTime.TabIndex = 1
        Me.pnlJBillDateTime.Visible = False
        '
        'dtpJBillDateTime2
        '
        Me.dtpJBillDateTime2.CalendarFont = New System.Drawing.Font("宋体", 9.0!)
        Me.dtpJBillDateTime2.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpJBillDateTime2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.dtpJBillDateTime2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpJBillDateTime2.Location = New System.Drawing.Point(260, 0)
        Me.dtpJBillDateTime2.Name = "dtpJBillDateTime2"
        Me.dtpJBillDateTime2.Size = New System.Drawing.Size(128, 21)
        Me.dtpJBillDateTime2.TabIndex = 3
        '
        'lblJBillDateTime2
        '
        Me.lblJBillDateTime2.AutoSize = True
        Me.lblJBillDateTime2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJBillDateTime2.Location = New System.Drawing.Point(216, 4)
        Me.lblJBillDateTime2.Name = "lblJBillDateTime2"
        Me.lblJBillDateTime2.Size = New System.Drawing.Size(17, 12)
        Me.lblJBillDateTime2.TabIndex = 2
        Me.lblJBillDateTime2.Text = "至"
        '
        'dtpJBillDateTime1
        '
        Me.dtpJBillDateTime1.CalendarFont = New System.Drawing.Font("宋体", 9.0!)
        Me.dtpJBillDateTime1.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpJBillDateTime1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.dtpJBillDateTime1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpJBillDateTime1.Location = New System.Drawing.Point(70, 0)
        Me.dtpJBillDateTime1.Name = "dtpJBillDateTime1"
        Me.dtpJBillDateTime1.Size = New System.Drawing.Size(128, 21)
        Me.dtpJBillDateTime1.TabIndex = 1
        '
        'lblJBillDateTime1
        '
        Me.lblJBillDateTime1.AutoSize = True
        Me.lblJBillDateTime1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJBillDateTime1.Location = New System.Drawing.Point(0, 4)
        Me.lblJBillDateTime1.Name = "lblJBillDateTime1"
        Me.lblJBillDateTime1.Size = New System.Drawing.Size(65, 12)
        Me.lblJBillDateTime1.TabIndex = 0
        Me.lblJBillDateTime1.Text = "日    期："
        '
        'pnlJDeptType
        '
        Me.pnlJDeptType.Controls.Add(Me.cmbJDeptType)
        Me.pnlJDeptType.Controls.Add(Me.lblJDeptType)
        Me.pnlJDeptType.Location = New System.Drawing.Point(18, 224)
        Me.pnlJDeptType.Name = "pnlJDeptType"
        Me.pnlJDeptType.Size = New System.Drawing.Size(180, 22)
        Me.pnlJDeptType.TabIndex = 44
        '
        'cmbJDeptType
        '
        Me.cmbJDeptType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJDeptType.ItemHeight = 11
        Me.cmbJDeptType.Location = New System.Drawing.Point(70, 0)
        Me.cmbJDeptType.Name = "cmbJDeptType"
        Me.cmbJDeptType.Size = New System.Drawing.Size(110, 19)
        Me.cmbJDeptType.TabIndex = 42
        '
        'lblJDeptType
        '
        Me.lblJDeptType.AutoSize = True
        Me.lblJDeptType.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJDeptType.Location = New System.Drawing.Point(0, 4)
        Me.lblJDeptType.Name = "lblJDeptType"
        Me.lblJDeptType.Size = New System.Drawing.Size(65, 12)
        Me.lblJDeptType.TabIndex = 43
        Me.lblJDeptType.Text = "机构类型："
        '
        'pnlJOutMethod
        '
        Me.pnlJOutMethod.Controls.Add(Me.cmbJOutMethod)
        Me.pnlJOutMethod.Controls.Add(Me.lblJOutMethod)
        Me.pnlJOutMethod.Location = New System.Drawing.Point(204, 706)
        Me.pnlJOutMethod.Name = "pnlJOutMethod"
        Me.pnlJOutMethod.Size = New System.Drawing.Size(180, 22)
        Me.pnlJOutMethod.TabIndex = 82
        Me.pnlJOutMethod.Visible = False
        '
        'cmbJOutMethod
        '
        Me.cmbJOutMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJOutMethod.Items.AddRange(New Object() {"到机构", "到个人"})
        Me.cmbJOutMethod.Location = New System.Drawing.Point(70, 0)
        Me.cmbJOutMethod.Name = "cmbJOutMethod"
        Me.cmbJOutMethod.Size = New System.Drawing.Size(110, 19)
        Me.cmbJOutMethod.TabIndex = 42
        '
        'lblJOutMethod
        '
        Me.lblJOutMethod.AutoSize = True
        Me.lblJOutMethod.Location = New System.Drawing.Point(0, 4)
        Me.lblJOutMethod.Name = "lblJOutMethod"
        Me.lblJOutMethod.Size = New System.Drawing.Size(60, 11)
        Me.lblJOutMethod.TabIndex = 43
        Me.lblJOutMethod.Text = "发放类型："
        '
        'pnlJInOutTypeName
        '
        Me.pnlJInOutTypeName.Controls.Add(Me.cmbJInOutType)
        Me.pnlJInOutTypeName.Controls.Add(Me.lblJInOutType)
        Me.pnlJInOutTypeName.Location = New System.Drawing.Point(216, 693)
        Me.pnlJInOutTypeName.Name = "pnlJInOutTypeName"
        Me.pnlJInOutTypeName.Size = New System.Drawing.Size(180, 22)
        Me.pnlJInOutTypeName.TabIndex = 81
        Me.pnlJInOutTypeName.Visible = False
        '
        'cmbJInOutType
        '
        Me.cmbJInOutType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJInOutType.ItemHeight = 11
        Me.cmbJInOutType.Items.AddRange(New Object() {"发放", "返还"})
        Me.cmbJInOutType.Location = New System.Drawing.Point(80, 0)
        Me.cmbJInOutType.Name = "cmbJInOutType"
        Me.cmbJInOutType.Size = New System.Drawing.Size(100, 19)
        Me.cmbJInOutType.TabIndex = 42
        '
        'lblJInOutType
        '
        Me.lblJInOutType.AutoSize = True
        Me.lblJInOutType.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJInOutType.Location = New System.Drawing.Point(0, 4)
        Me.lblJInOutType.Name = "lblJInOutType"
        Me.lblJInOutType.Size = New System.Drawing.Size(77, 12)
        Me.lblJInOutType.TabIndex = 43
        Me.lblJInOutType.Text = "出入库类型："
        '
        'pnlJSaleType
        '
        Me.pnlJSaleType.Controls.Add(Me.pnlJClientAddr)
        Me.pnlJSaleType.Controls.Add(Me.cmbJSaleType)
        Me.pnlJSaleType.Controls.Add(Me.Label2)
        Me.pnlJSaleType.Location = New System.Drawing.Point(126, 371)
        Me.pnlJSaleType.Name = "pnlJSaleType"
        Me.pnlJSaleType.Size = New System.Drawing.Size(180, 22)
        Me.pnlJSaleType.TabIndex = 80
        Me.pnlJSaleType.Visible = False
        '
        'pnlJClientAddr
        '
        Me.pnlJClientAddr.Controls.Add(Me.txtJClientAddr)
        Me.pnlJClientAddr.Controls.Add(Me.lblJClientAddr)
        Me.pnlJClientAddr.Location = New System.Drawing.Point(78, 11)
        Me.pnlJClientAddr.Name = "pnlJClientAddr"
        Me.pnlJClientAddr.Size = New System.Drawing.Size(180, 22)
        Me.pnlJClientAddr.TabIndex = 220
        Me.pnlJClientAddr.Visible = False
        '
        'txtJClientAddr
        '
        Me.txtJClientAddr.Location = New System.Drawing.Point(70, 0)
        Me.txtJClientAddr.MaxLength = 50
        Me.txtJClientAddr.Name = "txtJClientAddr"
        Me.txtJClientAddr.Size = New System.Drawing.Size(110, 20)
        Me.txtJClientAddr.TabIndex = 1
        '
        'lblJClientAddr
        '
        Me.lblJClientAddr.AutoSize = True
        Me.lblJClientAddr.Location = New System.Drawing.Point(0, 4)
        Me.lblJClientAddr.Name = "lblJClientAddr"
        Me.lblJClientAddr.Size = New System.Drawing.Size(44, 11)
        Me.lblJClientAddr.TabIndex = 0
        Me.lblJClientAddr.Text = "备注2："
        Me.lblJClientAddr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbJSaleType
        '
        Me.cmbJSaleType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJSaleType.Items.AddRange(New Object() {"全部", "售卡/卡充值", "产品销售", "服务项目"})
        Me.cmbJSaleType.Location = New System.Drawing.Point(70, 0)
        Me.cmbJSaleType.Name = "cmbJSaleType"
        Me.cmbJSaleType.Size = New System.Drawing.Size(112, 19)
        Me.cmbJSaleType.TabIndex = 42
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(0, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 11)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "营业种类："
        '
        'pnlPreDay
        '
        Me.pnlPreDay.Controls.Add(Me.txtPreDay)
        Me.pnlPreDay.Controls.Add(Me.lblPreDay)
        Me.pnlPreDay.Location = New System.Drawing.Point(16, 696)
        Me.pnlPreDay.Name = "pnlPreDay"
        Me.pnlPreDay.Size = New System.Drawing.Size(180, 22)
        Me.pnlPreDay.TabIndex = 74
        Me.pnlPreDay.Visible = False
        '
        'txtPreDay
        '
        Me.txtPreDay.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtPreDay.Location = New System.Drawing.Point(70, 0)
        Me.txtPreDay.Name = "txtPreDay"
        Me.txtPreDay.Size = New System.Drawing.Size(110, 21)
        Me.txtPreDay.TabIndex = 1
        Me.txtPreDay.WordWrap = False
        '
        'lblPreDay
        '
        Me.lblPreDay.AutoSize = True
        Me.lblPreDay.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblPreDay.Location = New System.Drawing.Point(0, 4)
        Me.lblPreDay.Name = "lblPreDay"
        Me.lblPreDay.Size = New System.Drawing.Size(77, 12)
        Me.lblPreDay.TabIndex = 0
        Me.lblPreDay.Text = "提前期(天)："
        '
        'pnlJGridType2
        '
        Me.pnlJGridType2.Controls.Add(Me.cmbJGridType)
        Me.pnlJGridType2.Controls.Add(Me.lblJGridType2)
        Me.pnlJGridType2.Location = New System.Drawing.Point(232, 192)
        Me.pnlJGridType2.Name = "pnlJGridType2"
        Me.pnlJGridType2.Size = New System.Drawing.Size(180, 22)
        Me.pnlJGridType2.TabIndex = 73
        Me.pnlJGridType2.Visible = False
        '
        'cmbJGridType
        '
        Me.cmbJGridType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJGridType.Items.AddRange(New Object() {"全部", "收据", "发票"})
        Me.cmbJGridType.Location = New System.Drawing.Point(70, 0)
        Me.cmbJGridType.Name = "cmbJGridType"
        Me.cmbJGridType.Size = New System.Drawing.Size(110, 19)
        Me.cmbJGridType.TabIndex = 42
        '
        'lblJGridType2
        '
        Me.lblJGridType2.AutoSize = True
        Me.lblJGridType2.Location = New System.Drawing.Point(0, 4)
        Me.lblJGridType2.Name = "lblJGridType2"
        Me.lblJGridType2.Size = New System.Drawing.Size(60, 11)
        Me.lblJGridType2.TabIndex = 43
        Me.lblJGridType2.Text = "票据类型："
        '
        'pnlJBankClassID
        '
        Me.pnlJBankClassID.Controls.Add(Me.btnJBankClassID)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub
End Class
