Partial Class TSReportQueryConditionForm
    Inherits TSBillQueryConditionForm

    'UI设置：窗体设计器所必需的。
    '可以使用窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TSReportQueryConditionForm))
        Me.pnlJYearMonth1 = New System.Windows.Forms.Panel
        Me.lblJMonth1 = New System.Windows.Forms.Label
        Me.txtJMonth1 = New System.Windows.Forms.TextBox
        Me.lblJYear1 = New System.Windows.Forms.Label
        Me.txtJYear1 = New System.Windows.Forms.TextBox
        Me.lblJYearMonth1 = New System.Windows.Forms.Label
        Me.pnlJClassID = New System.Windows.Forms.Panel
        Me.btnJClassID = New System.Windows.Forms.Button
        Me.idxJClassID = New System.Windows.Forms.TextBox
        Me.lblJClassID = New System.Windows.Forms.Label
        Me.pnlJGoodsID = New System.Windows.Forms.Panel
        Me.btnJGoodsID = New System.Windows.Forms.Button
        Me.idxJGoodsID = New System.Windows.Forms.TextBox
        Me.lblJGoodsID = New System.Windows.Forms.Label
        Me.rdbJGoodsID = New System.Windows.Forms.RadioButton
        Me.grbGroupBy = New System.Windows.Forms.GroupBox
        Me.rdbJBillID = New System.Windows.Forms.RadioButton
        Me.rdbJBrandID = New System.Windows.Forms.RadioButton
        Me.rdbJSupClientID = New System.Windows.Forms.RadioButton
        Me.rdbJHandleID = New System.Windows.Forms.RadioButton
        Me.rdbJDeptID = New System.Windows.Forms.RadioButton
        Me.rdbJMachineID = New System.Windows.Forms.RadioButton
        Me.rdbJClassID = New System.Windows.Forms.RadioButton
        Me.rdbJAreaID = New System.Windows.Forms.RadioButton
        Me.rdbJBillDate = New System.Windows.Forms.RadioButton
        Me.rdbJMonth = New System.Windows.Forms.RadioButton
        Me.rdbJSettlementID = New System.Windows.Forms.RadioButton
        Me.rdbJStockID = New System.Windows.Forms.RadioButton
        Me.rdbJCustomID = New System.Windows.Forms.RadioButton
        Me.rdbJInExID = New System.Windows.Forms.RadioButton
        Me.rdbJSupplierID = New System.Windows.Forms.RadioButton
        Me.rdbJItemType = New System.Windows.Forms.RadioButton
        Me.rdbJClassID2 = New System.Windows.Forms.RadioButton
        Me.rdbJClassID3 = New System.Windows.Forms.RadioButton
        Me.rdbJMaxClassID = New System.Windows.Forms.RadioButton
        Me.rdbJAuxAttID2 = New System.Windows.Forms.RadioButton
        Me.rdbJAuxAttID1 = New System.Windows.Forms.RadioButton
        Me.rdbJSupClientJGoodsID = New System.Windows.Forms.RadioButton
        Me.rdbJDeptAndSizeID = New System.Windows.Forms.RadioButton
        Me.rdbJSeasonID = New System.Windows.Forms.RadioButton
        Me.rdbJTeamCode = New System.Windows.Forms.RadioButton
        Me.rdbAtDetail = New System.Windows.Forms.RadioButton
        Me.rdbJMultiUnit = New System.Windows.Forms.RadioButton
        Me.rdbJPriceRange = New System.Windows.Forms.RadioButton
        Me.rdbJProductGoodsID = New System.Windows.Forms.RadioButton
        Me.pnlJYearMonth2 = New System.Windows.Forms.Panel
        Me.lblJMonth2 = New System.Windows.Forms.Label
        Me.txtJMonth2 = New System.Windows.Forms.TextBox
        Me.lblJYear2 = New System.Windows.Forms.Label
        Me.txtJYear2 = New System.Windows.Forms.TextBox
        Me.lblJYearMonth2 = New System.Windows.Forms.Label
        Me.pnlOnlyZero = New System.Windows.Forms.Panel
        Me.chkOnlyZero = New System.Windows.Forms.CheckBox
        Me.lblOnlyZero = New System.Windows.Forms.Label
        Me.pnlJInExID = New System.Windows.Forms.Panel
        Me.btnJInExID = New System.Windows.Forms.Button
        Me.idxJInExID = New System.Windows.Forms.TextBox
        Me.lblJInExID = New System.Windows.Forms.Label
        Me.pnlJBankState = New System.Windows.Forms.Panel
        Me.cmbJBankState = New System.Windows.Forms.ComboBox
        Me.lblJBankState = New System.Windows.Forms.Label
        Me.pnlYear = New System.Windows.Forms.Panel
        Me.cmbYear = New System.Windows.Forms.ComboBox
        Me.lblYear = New System.Windows.Forms.Label
        Me.pnlStatus = New System.Windows.Forms.Panel
        Me.cmbStatus = New System.Windows.Forms.ComboBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.pnlJCompetition = New System.Windows.Forms.Panel
        Me.cmbJCompetition = New System.Windows.Forms.ComboBox
        Me.lblJCompetition = New System.Windows.Forms.Label
        Me.pnlJCompetitionNumber = New System.Windows.Forms.Panel
        Me.txtJCompetitionNumber = New System.Windows.Forms.TextBox
        Me.lblJCompetitionNumber = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlJCardClassID = New System.Windows.Forms.Panel
        Me.btnJCardClassID = New System.Windows.Forms.Button
        Me.idxJCardClassID = New System.Windows.Forms.TextBox
        Me.lblJCardClassID = New System.Windows.Forms.Label
        Me.pnlJCustomID = New System.Windows.Forms.Panel
        Me.txtJCustomID = New System.Windows.Forms.TextBox
        Me.lblJCustomID = New System.Windows.Forms.Label
        Me.lblJMachineID = New System.Windows.Forms.Label
        Me.pnlPriceExtent = New System.Windows.Forms.Panel
        Me.txtPriceExtent2 = New System.Windows.Forms.TextBox
        Me.txtPriceExtent1 = New System.Windows.Forms.TextBox
        Me.lblPriceExtent = New System.Windows.Forms.Label
        Me.pnlJCarryOutStatus = New System.Windows.Forms.Panel
        Me.cmbJCarryOutStatus = New System.Windows.Forms.ComboBox
        Me.lblJCarryOutStatus = New System.Windows.Forms.Label
        Me.pnlJStockQty = New System.Windows.Forms.Panel
        Me.txtJStockQty = New System.Windows.Forms.TextBox
        Me.lblJStockQty = New System.Windows.Forms.Label
        Me.pnlJSaleRatio = New System.Windows.Forms.Panel
        Me.lblJSaleRatio = New System.Windows.Forms.Label
        Me.nudJSaleRatio = New System.Windows.Forms.NumericUpDown
        Me.pnlDeptScope = New System.Windows.Forms.Panel
        Me.cmbDeptScope = New System.Windows.Forms.ComboBox
        Me.lblDeptScope = New System.Windows.Forms.Label
        Me.pnlPurchSaleAim = New System.Windows.Forms.Panel
        Me.cmbPurchSaleAim = New System.Windows.Forms.ComboBox
        Me.lblPurchSaleAim = New System.Windows.Forms.Label
        Me.pnlJBatchCode = New System.Windows.Forms.Panel
        Me.txtJBatchCode = New System.Windows.Forms.TextBox
        Me.lblJBatchCode = New System.Windows.Forms.Label
        Me.pnlAccLevelID = New System.Windows.Forms.Panel
        Me.cmbAccLevelID = New System.Windows.Forms.ComboBox
        Me.lblAccLevelID = New System.Windows.Forms.Label
        Me.pnlJTeamCode = New System.Windows.Forms.Panel
        Me.txtJTeamCode = New System.Windows.Forms.TextBox
        Me.lblJTeamCode = New System.Windows.Forms.Label
        Me.pnlJCRCID = New System.Windows.Forms.Panel
        Me.cmbJCRCID = New System.Windows.Forms.ComboBox
        Me.lblJCRCID = New System.Windows.Forms.Label
        Me.pnlSaleMethod = New System.Windows.Forms.Panel
        Me.cmbSaleMethod = New System.Windows.Forms.ComboBox
        Me.lblSaleMethod = New System.Windows.Forms.Label
        Me.grbLadder = New System.Windows.Forms.GroupBox
        Me.pnlLadder1 = New System.Windows.Forms.Panel
        Me.txtLadder1_1 = New System.Windows.Forms.TextBox
        Me.txtLadder1_2 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.pnlLadder2 = New System.Windows.Forms.Panel
        Me.txtLadder2_1 = New System.Windows.Forms.TextBox
        Me.txtLadder2_2 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.pnlLadder3 = New System.Windows.Forms.Panel
        Me.txtLadder3_1 = New System.Windows.Forms.TextBox
        Me.txtLadder3_2 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.pnlLadder4 = New System.Windows.Forms.Panel
        Me.txtLadder4_1 = New System.Windows.Forms.TextBox
        Me.txtLadder4_2 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.pnlPayStat = New System.Windows.Forms.Panel
        Me.cmbPayStatID = New System.Windows.Forms.ComboBox
        Me.lblPayStat = New System.Windows.Forms.Label
        Me.pnlClientScope = New System.Windows.Forms.Panel
        Me.cmbClientScope = New System.Windows.Forms.ComboBox
        Me.lblClientScope = New System.Windows.Forms.Label
        Me.pnlAccDisStyle = New System.Windows.Forms.Panel
        Me.cmbAccDisStyle = New System.Windows.Forms.ComboBox
        Me.lblAccDisStyle = New System.Windows.Forms.Label
        Me.pnlEmpName = New System.Windows.Forms.Panel
        Me.txtEmpName = New System.Windows.Forms.TextBox
        Me.lblEmpName = New System.Windows.Forms.Label
        Me.chkStatPresent = New System.Windows.Forms.CheckBox
        Me.pnlStatPresent = New System.Windows.Forms.Panel
        Me.lblStatPresent = New System.Windows.Forms.Label
        Me.pnlJEndQty = New System.Windows.Forms.Panel
        Me.lblShow = New System.Windows.Forms.Label
        Me.txtJEndQty = New System.Windows.Forms.TextBox
        Me.cmbJEndQty = New System.Windows.Forms.ComboBox
        Me.lblJEndQty = New System.Windows.Forms.Label
        Me.pnlMemberStatus = New System.Windows.Forms.Panel
        Me.cmbMemberStatus = New System.Windows.Forms.ComboBox
        Me.lblMemberStatus = New System.Windows.Forms.Label
        Me.pnlGoodsFreeze = New System.Windows.Forms.Panel
        Me.txtGoodsFreeze = New System.Windows.Forms.TextBox
        Me.lblGoodsFreeze = New System.Windows.Forms.Label
        Me.pnlCredenceType = New System.Windows.Forms.Panel
        Me.btnCredenceType = New System.Windows.Forms.Button
        Me.idxCredenceType = New System.Windows.Forms.TextBox
        Me.lblCredenceType = New System.Windows.Forms.Label
        Me.pnlMemSort = New System.Windows.Forms.Panel
        Me.cmbMemSort = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.pnlNotIncludeGain = New System.Windows.Forms.Panel
        Me.chkNotIncludeGain = New System.Windows.Forms.CheckBox
        Me.pnlJMultiColName = New System.Windows.Forms.Panel
        Me.cmbJMultiColName = New System.Windows.Forms.ComboBox
        Me.lblJMultiColName = New System.Windows.Forms.Label
        Me.pnlServiceDate = New System.Windows.Forms.Panel
        Me.lblServiceMonth = New System.Windows.Forms.Label
        Me.nudServiceDate = New System.Windows.Forms.NumericUpDown
        Me.lblServiceDate = New System.Windows.Forms.Label
        Me.pnlJAux1 = New System.Windows.Forms.Panel
        Me.btnJAux1 = New System.Windows.Forms.Button
        Me.idxJAux1 = New System.Windows.Forms.TextBox
        Me.lblJAux1 = New System.Windows.Forms.Label
        Me.pnlOrientation = New System.Windows.Forms.Panel
        Me.lblOrientation = New System.Windows.Forms.Label
        Me.rdbAll = New System.Windows.Forms.RadioButton
        Me.rdbCredit = New System.Windows.Forms.RadioButton
        Me.rdbDebit = New System.Windows.Forms.RadioButton
        Me.pnlJUseStateID = New System.Windows.Forms.Panel
        Me.lblJUseStateID = New System.Windows.Forms.Label
        Me.idxJUseStateID = New UseControlLibrary.uscTextBox
        Me.pnlJFixClassID = New System.Windows.Forms.Panel
        Me.lblJFixClassID = New System.Windows.Forms.Label
        Me.idxJFixClassID = New UseControlLibrary.uscTextBox
        Me.pnlJDepreciationMethod = New System.Windows.Forms.Panel
        Me.cmbJDepreciationMethod = New System.Windows.Forms.ComboBox
        Me.lblJDepreciationMethod = New System.Windows.Forms.Label
        Me.pnlJFixAssetID = New System.Windows.Forms.Panel
        Me.lblJFixAssetID = New System.Windows.Forms.Label
        Me.idxJFixAssetID = New UseControlLibrary.uscTextBox
        Me.pnlJUseDept = New System.Windows.Forms.Panel
        Me.lblJUseDeptID = New System.Windows.Forms.Label
        Me.idxJUseDeptID = New UseControlLibrary.uscTextBox
        Me.pnlJColor = New System.Windows.Forms.Panel
        Me.lblJColor = New System.Windows.Forms.Label
        Me.idxJColor = New UseControlLibrary.uscTextBox
        Me.pnlJGoodsAttribute = New System.Windows.Forms.Panel
        Me.txtJGoodsAttribute = New System.Windows.Forms.TextBox
        Me.lblJGoodsAttribute = New System.Windows.Forms.Label
        Me.PnlJBarCode = New System.Windows.Forms.Panel
        Me.txtJBarCode = New System.Windows.Forms.TextBox
        Me.lblJBarCode = New System.Windows.Forms.Label
        Me.pnlJClearType = New System.Windows.Forms.Panel
        Me.cmbJClearType = New System.Windows.Forms.ComboBox
        Me.lbllJClearType = New System.Windows.Forms.Label
        Me.pnlJToDeptID.SuspendLayout()
        Me.pnlAccLevel.SuspendLayout()
        CType(Me.nudMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlJSupClientClassID.SuspendLayout()
        Me.pnlJMemberCosum.SuspendLayout()
        Me.pnlJGoodsCode.SuspendLayout()
        Me.pnlJPriceAttID.SuspendLayout()
        Me.pnlJModel.SuspendLayout()
        Me.pnlJMaster.SuspendLayout()
        Me.pnlJReply.SuspendLayout()
        Me.pnlJFillInID.SuspendLayout()
        Me.pnlJGoodsConfirmID.SuspendLayout()
        Me.pnlJBuildState.SuspendLayout()
        Me.pnlSettState.SuspendLayout()
        Me.pnlJExcelModel.SuspendLayout()
        Me.pnlJLastAccount.SuspendLayout()
        Me.pnlJHandleID2.SuspendLayout()
        Me.pnlJGoodsID2.SuspendLayout()
        Me.pnlJAccJID.SuspendLayout()
        Me.pnlJMemParentID.SuspendLayout()
        Me.pnlJMoveType.SuspendLayout()
        Me.pnlJAuxDeptID.SuspendLayout()
        Me.pnlChkLevel.SuspendLayout()
        Me.pnlJReceipt.SuspendLayout()
        Me.pnlJPayDate.SuspendLayout()
        Me.pnlJPayDate1.SuspendLayout()
        Me.pnlJInOutTypeName.SuspendLayout()
        Me.pnlJOutMethod.SuspendLayout()
        Me.pnlJCardCode.SuspendLayout()
        Me.grbBillQuery.SuspendLayout()
        Me.pnlJBillCode.SuspendLayout()
        Me.pnlJDeptID.SuspendLayout()
        Me.pnlJHandleID.SuspendLayout()
        Me.pnlJStockID.SuspendLayout()
        Me.pnlJMemo.SuspendLayout()
        Me.pnlJSupClientID.SuspendLayout()
        Me.pnlJAskType.SuspendLayout()
        Me.pnlJGridType.SuspendLayout()
        Me.pnlJOperType.SuspendLayout()
        Me.pnlJSecondDeptID.SuspendLayout()
        Me.pnlJSettlementID.SuspendLayout()
        Me.pnlJSheetNumber.SuspendLayout()
        Me.pnlOkAndCancel.SuspendLayout()
        Me.pnlJBillAmt.SuspendLayout()
        Me.pnlJBillDate1.SuspendLayout()
        Me.pnlJBillDate2.SuspendLayout()
        Me.pnlJPurchSaleMethod.SuspendLayout()
        Me.pnlJInputrID.SuspendLayout()
        Me.pnlJChkrID.SuspendLayout()
        Me.pnlJProductCode.SuspendLayout()
        Me.pnlJBillType.SuspendLayout()
        Me.pnlJBankID.SuspendLayout()
        Me.pnlJAccID.SuspendLayout()
        Me.pnlJMoveInStockID.SuspendLayout()
        Me.pnlJDeptType.SuspendLayout()
        Me.pnlJSupClientType.SuspendLayout()
        Me.pnlJBillName.SuspendLayout()
        Me.pnlJSupplierID.SuspendLayout()
        Me.pnlJRedkey.SuspendLayout()
        Me.pnlJPayBankID.SuspendLayout()
        Me.pnlJCollectBankID.SuspendLayout()
        Me.pnlJSeasonID.SuspendLayout()
        Me.pnlJBrandID.SuspendLayout()
        Me.pnlJSex.SuspendLayout()
        Me.pnlJPlace.SuspendLayout()
        Me.pnlJAuxAttID2.SuspendLayout()
        Me.pnlJBankClassID.SuspendLayout()
        Me.pnlJSaveCardID.SuspendLayout()
        Me.pnlJBillDateTime.SuspendLayout()
        Me.pnlJAccClassID.SuspendLayout()
        Me.pnlJAccountID.SuspendLayout()
        Me.pnlJChkState.SuspendLayout()
        Me.pnlJPropertiesID.SuspendLayout()
        Me.pnlJKeepID.SuspendLayout()
        Me.pnlIncludeNoMarkBill.SuspendLayout()
        Me.pnlJContractBillID.SuspendLayout()
        Me.pnlJTitle.SuspendLayout()
        Me.pnlJHandleName.SuspendLayout()
        Me.pnlJArea.SuspendLayout()
        Me.pnlJDescribe1.SuspendLayout()
        Me.pnlJDescribe2.SuspendLayout()
        Me.pnlJBrand.SuspendLayout()
        Me.pnlJAgency.SuspendLayout()
        Me.pnlJDescribe.SuspendLayout()
        Me.pnlJGridType2.SuspendLayout()
        Me.pnlPreDay.SuspendLayout()
        Me.pnlJGoodsName.SuspendLayout()
        Me.pnlJClientID.SuspendLayout()
        Me.pnlJCardType.SuspendLayout()
        Me.pnlJSaleType.SuspendLayout()
        Me.pnlJYearMonth1.SuspendLayout()
        Me.pnlJClassID.SuspendLayout()
        Me.pnlJGoodsID.SuspendLayout()
        Me.grbGroupBy.SuspendLayout()
        Me.pnlJYearMonth2.SuspendLayout()
        Me.pnlOnlyZero.SuspendLayout()
        Me.pnlJInExID.SuspendLayout()
        Me.pnlJBankState.SuspendLayout()
        Me.pnlYear.SuspendLayout()
        Me.pnlStatus.SuspendLayout()
        Me.pnlJCompetition.SuspendLayout()
        Me.pnlJCompetitionNumber.SuspendLayout()
        Me.pnlJCardClassID.SuspendLayout()
        Me.pnlJCustomID.SuspendLayout()
        Me.pnlPriceExtent.SuspendLayout()
        Me.pnlJCarryOutStatus.SuspendLayout()
        Me.pnlJStockQty.SuspendLayout()
        Me.pnlJSaleRatio.SuspendLayout()
        CType(Me.nudJSaleRatio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDeptScope.SuspendLayout()
        Me.pnlPurchSaleAim.SuspendLayout()
        Me.pnlJBatchCode.SuspendLayout()
        Me.pnlAccLevelID.SuspendLayout()
        Me.pnlJTeamCode.SuspendLayout()
        Me.pnlJCRCID.SuspendLayout()
        Me.pnlSaleMethod.SuspendLayout()
        Me.grbLadder.SuspendLayout()
        Me.pnlLadder1.SuspendLayout()
        Me.pnlLadder2.SuspendLayout()
        Me.pnlLadder3.SuspendLayout()
        Me.pnlLadder4.SuspendLayout()
        Me.pnlPayStat.SuspendLayout()
        Me.pnlClientScope.SuspendLayout()
        Me.pnlAccDisStyle.SuspendLayout()
        Me.pnlEmpName.SuspendLayout()
        Me.pnlStatPresent.SuspendLayout()
        Me.pnlJEndQty.SuspendLayout()
        Me.pnlMemberStatus.SuspendLayout()
        Me.pnlGoodsFreeze.SuspendLayout()
        Me.pnlCredenceType.SuspendLayout()
        Me.pnlMemSort.SuspendLayout()
        Me.pnlNotIncludeGain.SuspendLayout()
        Me.pnlJMultiColName.SuspendLayout()
        Me.pnlServiceDate.SuspendLayout()
        CType(Me.nudServiceDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlJAux1.SuspendLayout()
        Me.pnlOrientation.SuspendLayout()
        Me.pnlJUseStateID.SuspendLayout()
        Me.pnlJFixClassID.SuspendLayout()
        Me.pnlJDepreciationMethod.SuspendLayout()
        Me.pnlJFixAssetID.SuspendLayout()
        Me.pnlJUseDept.SuspendLayout()
        Me.pnlJColor.SuspendLayout()
        Me.pnlJGoodsAttribute.SuspendLayout()
        Me.PnlJBarCode.SuspendLayout()
        Me.pnlJClearType.SuspendLayout()
        Me.SuspendLayout()
        '
        'tipUISupport
        '
        Me.tipUISupport.SetToolTip(Me.idxJToDeptID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.tipUISupport.SetToolTip(Me.idxJSupClientClassID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.tipUISupport.SetToolTip(Me.txtJGoodsCode, "货品编码全模糊查找")
        Me.tipUISupport.SetToolTip(Me.pnlJModel, "规格全模糊查找")
        Me.tipUISupport.SetToolTip(Me.txtJModel, "规格全模糊查找")
        Me.lblJModel.Text = "规格模糊："
        Me.tipUISupport.SetToolTip(Me.idxJExcelModel, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.tipUISupport.SetToolTip(Me.idxJLastAccountID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.tipUISupport.SetToolTip(Me.idxJHandleID2, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.tipUISupport.SetToolTip(Me.idxJGoodsID2, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.tipUISupport.SetToolTip(Me.txtJMemParentID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.tipUISupport.SetToolTip(Me.idxJMoveType, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.tipUISupport.SetToolTip(Me.idxJAuxDeptID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.tipUISupport.SetToolTip(Me.idxJDeptID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.lblJDeptID.Location = New System.Drawing.Point(3, 4)
        Me.tipUISupport.SetToolTip(Me.idxJHandleID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.tipUISupport.SetToolTip(Me.idxJSupClientID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.tipUISupport.SetToolTip(Me.idxJStockID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.tipUISupport.SetToolTip(Me.idxJAskType, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.tipUISupport.SetToolTip(Me.idxJGridType, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.tipUISupport.SetToolTip(Me.idxJOperType, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.tipUISupport.SetToolTip(Me.idxJSecondDeptID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.tipUISupport.SetToolTip(Me.idxJSettlementID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'grbBillQuery
        '
        Me.grbBillQuery.Controls.Add(Me.pnlJYearMonth1)
        Me.grbBillQuery.Controls.Add(Me.pnlJYearMonth2)
        Me.grbBillQuery.Controls.Add(Me.pnlJMultiColName)
        Me.grbBillQuery.Controls.Add(Me.pnlNotIncludeGain)
        Me.grbBillQuery.Controls.Add(Me.pnlAccLevelID)
        Me.grbBillQuery.Controls.Add(Me.pnlJAux1)
        Me.grbBillQuery.Controls.Add(Me.pnlYear)
        Me.grbBillQuery.Controls.Add(Me.pnlDeptScope)
        Me.grbBillQuery.Controls.Add(Me.pnlPurchSaleAim)
        Me.grbBillQuery.Controls.Add(Me.lblJMachineID)
        Me.grbBillQuery.Controls.Add(Me.pnlClientScope)
        Me.grbBillQuery.Controls.Add(Me.pnlJClassID)
        Me.grbBillQuery.Controls.Add(Me.pnlJGoodsID)
        Me.grbBillQuery.Controls.Add(Me.pnlOnlyZero)
        Me.grbBillQuery.Controls.Add(Me.pnlJInExID)
        Me.grbBillQuery.Controls.Add(Me.pnlJClearType)
        Me.grbBillQuery.Controls.Add(Me.pnlJBankState)
        Me.grbBillQuery.Controls.Add(Me.pnlPayStat)
        Me.grbBillQuery.Controls.Add(Me.pnlStatus)
        Me.grbBillQuery.Controls.Add(Me.pnlJCarryOutStatus)
        Me.grbBillQuery.Controls.Add(Me.pnlJCompetition)
        Me.grbBillQuery.Controls.Add(Me.pnlJCompetitionNumber)
        Me.grbBillQuery.Controls.Add(Me.pnlJCardClassID)
        Me.grbBillQuery.Controls.Add(Me.pnlJCustomID)
        Me.grbBillQuery.Controls.Add(Me.pnlPriceExtent)
        Me.grbBillQuery.Controls.Add(Me.pnlJStockQty)
        Me.grbBillQuery.Controls.Add(Me.pnlJSaleRatio)
        Me.grbBillQuery.Controls.Add(Me.pnlJBatchCode)
        Me.grbBillQuery.Controls.Add(Me.pnlJTeamCode)
        Me.grbBillQuery.Controls.Add(Me.pnlJCRCID)
        Me.grbBillQuery.Controls.Add(Me.pnlSaleMethod)
        Me.grbBillQuery.Controls.Add(Me.pnlAccDisStyle)
        Me.grbBillQuery.Controls.Add(Me.pnlEmpName)
        Me.grbBillQuery.Controls.Add(Me.pnlJEndQty)
        Me.grbBillQuery.Controls.Add(Me.pnlStatPresent)
        Me.grbBillQuery.Controls.Add(Me.pnlMemberStatus)
        Me.grbBillQuery.Controls.Add(Me.pnlCredenceType)
        Me.grbBillQuery.Controls.Add(Me.pnlGoodsFreeze)
        Me.grbBillQuery.Controls.Add(Me.pnlMemSort)
        Me.grbBillQuery.Controls.Add(Me.pnlServiceDate)
        Me.grbBillQuery.Controls.Add(Me.pnlOrientation)
        Me.grbBillQuery.Controls.Add(Me.pnlJFixClassID)
        Me.grbBillQuery.Controls.Add(Me.pnlJFixAssetID)
        Me.grbBillQuery.Controls.Add(Me.pnlJUseDept)
        Me.grbBillQuery.Controls.Add(Me.pnlJDepreciationMethod)
        Me.grbBillQuery.Controls.Add(Me.pnlJUseStateID)
        Me.grbBillQuery.Controls.Add(Me.pnlJGoodsAttribute)
        Me.grbBillQuery.Controls.Add(Me.pnlJColor)
        Me.grbBillQuery.Controls.Add(Me.PnlJBarCode)
        Me.grbBillQuery.Location = New System.Drawing.Point(24, 12)
        Me.grbBillQuery.Size = New System.Drawing.Size(432, 788)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJPayDate1, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJPayDate, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJReceipt, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.PnlJBarCode, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlChkLevel, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJMoveType, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJAuxDeptID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJMemParentID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJAccJID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJNomoney, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJColor, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJGoodsAttribute, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJUseStateID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJDepreciationMethod, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJUseDept, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJFixAssetID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJFixClassID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlOrientation, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlServiceDate, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlMemSort, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlGoodsFreeze, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlCredenceType, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlMemberStatus, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlStatPresent, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJEndQty, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlEmpName, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlAccDisStyle, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlSaleMethod, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJCRCID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJTeamCode, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJBatchCode, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJSaleRatio, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJStockQty, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlPriceExtent, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJCustomID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJCardClassID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJCompetitionNumber, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJCompetition, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJCarryOutStatus, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlStatus, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlPayStat, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJBankState, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJClearType, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJInExID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlOnlyZero, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJGoodsID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJClassID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlClientScope, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.lblJMachineID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlPurchSaleAim, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlDeptScope, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlYear, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJAux1, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlAccLevelID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlNotIncludeGain, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJMultiColName, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJGoodsID2, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlIncludeNoMarkBill, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJHandleID2, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJExcelModel, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJGoodsCode, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJToDeptID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJBuildState, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlSettState, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJGoodsConfirmID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJFillInID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJModel, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJPriceAttID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJMemberCosum, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJMaster, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlIncludePDA, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJSupClientClassID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJInOutTypeName, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJOutMethod, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJSaleType, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJClientID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJGoodsName, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJGridType2, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlPreDay, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJDescribe, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJAgency, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJBrand, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJDescribe2, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJDescribe1, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJArea, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJHandleName, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJTitle, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJContractBillID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJKeepID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJChkState, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlAccLevel, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJAccountID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJLastAccount, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJAccClassID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJSaveCardID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJAuxAttID2, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJCollectBankID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJPayBankID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJRedkey, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJSupplierID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJBillName, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJCardType, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJBankID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJBankClassID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJBillType, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJProductCode, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlInCludeCanBill, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJMemo, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJBillAmt, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJSheetNumber, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJSettlementID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJOperType, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJGridType, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJPurchSaleMethod, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJAskType, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJChkrID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJInputrID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJPlace, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJBrandID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJSex, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJSeasonID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJBillCode, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJSupClientID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJSupClientType, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJHandleID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJMoveInStockID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJAccID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJSecondDeptID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJStockID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJDeptID, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJDeptType, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJCardCode, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJBillDate2, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJBillDate1, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJYearMonth2, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJYearMonth1, 0)
        Me.grbBillQuery.Controls.SetChildIndex(Me.pnlJBillDateTime, 0)
        '
        'lblJBillDate1
        '
        Me.lblJBillDate1.Location = New System.Drawing.Point(3, 4)
        '
        'idxJPurchSaleMethod
        '
        Me.tipUISupport.SetToolTip(Me.idxJPurchSaleMethod, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'pnlJBillCode
        '
        Me.pnlJBillCode.Location = New System.Drawing.Point(16, 55)
        Me.pnlJBillCode.TabIndex = 5
        '
        'pnlJDeptID
        '
        Me.pnlJDeptID.Location = New System.Drawing.Point(216, 55)
        Me.pnlJDeptID.TabIndex = 6
        '
        'pnlJHandleID
        '
        Me.pnlJHandleID.Location = New System.Drawing.Point(216, 75)
        Me.pnlJHandleID.TabIndex = 8
        '
        'pnlJStockID
        '
        Me.pnlJStockID.Location = New System.Drawing.Point(8, 75)
        Me.pnlJStockID.TabIndex = 7
        '
        'pnlJMemo
        '
        Me.pnlJMemo.Location = New System.Drawing.Point(216, 275)
        Me.pnlJMemo.TabIndex = 22
        '
        'pnlJSupClientID
        '
        Me.pnlJSupClientID.Location = New System.Drawing.Point(8, 95)
        Me.pnlJSupClientID.TabIndex = 9
        '
        'pnlJAskType
        '
        Me.pnlJAskType.Location = New System.Drawing.Point(216, 175)
        Me.pnlJAskType.TabIndex = 14
        '
        'pnlJGridType
        '
        Me.pnlJGridType.Location = New System.Drawing.Point(226, 155)
        Me.pnlJGridType.TabIndex = 16
        '
        'pnlJOperType
        '
        Me.pnlJOperType.Location = New System.Drawing.Point(216, 215)
        Me.pnlJOperType.TabIndex = 18
        '
        'pnlJSecondDeptID
        '
        Me.pnlJSecondDeptID.Location = New System.Drawing.Point(10, 175)
        Me.pnlJSecondDeptID.TabIndex = 7
        '
        'pnlJSettlementID
        '
        Me.pnlJSettlementID.Location = New System.Drawing.Point(10, 215)
        Me.pnlJSettlementID.TabIndex = 19
        '
        'pnlJSheetNumber
        '
        Me.pnlJSheetNumber.Location = New System.Drawing.Point(216, 235)
        Me.pnlJSheetNumber.TabIndex = 20
        '
        'pnlOkAndCancel
        '
        Me.pnlOkAndCancel.Location = New System.Drawing.Point(114, 720)
        '
        'pnlJBillAmt
        '
        Me.pnlJBillAmt.Location = New System.Drawing.Point(10, 255)
        Me.pnlJBillAmt.TabIndex = 21
        '
        'pnlJBillDate1
        '
        Me.pnlJBillDate1.Location = New System.Drawing.Point(18, 15)
        '
        'pnlJBillDate2
        '
        Me.pnlJBillDate2.Location = New System.Drawing.Point(226, 15)
        '
        'pnlJPurchSaleMethod
        '
        Me.pnlJPurchSaleMethod.Location = New System.Drawing.Point(20, 135)
        Me.pnlJPurchSaleMethod.TabIndex = 15
        '
        'dtpJBillDate1
        '
        Me.dtpJBillDate1.CustomFormat = "yyyy-MM-dd"
        '
        'dtpJBillDate2
        '
        Me.dtpJBillDate2.CustomFormat = "yyyy-MM-dd"
        '
        'pnlInCludeCanBill
        '
        Me.pnlInCludeCanBill.Location = New System.Drawing.Point(10, 315)
        Me.pnlInCludeCanBill.TabIndex = 24
        '
        'pnlJInputrID
        '
        Me.pnlJInputrID.Location = New System.Drawing.Point(216, 135)
        Me.pnlJInputrID.TabIndex = 12
        '
        'idxJInputrID
        '
        Me.tipUISupport.SetToolTip(Me.idxJInputrID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'pnlJChkrID
        '
        Me.pnlJChkrID.Location = New System.Drawing.Point(8, 155)
        Me.pnlJChkrID.TabIndex = 13
        '
        'idxJChkrID
        '
        Me.tipUISupport.SetToolTip(Me.idxJChkrID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'pnlJProductCode
        '
        Me.pnlJProductCode.Location = New System.Drawing.Point(216, 255)
        '
        'txtJProductCode
        '
        Me.txtJProductCode.MaxLength = 100
        '
        'pnlJBillType
        '
        Me.pnlJBillType.Location = New System.Drawing.Point(10, 235)
        '
        'idxJBillType
        '
        Me.tipUISupport.SetToolTip(Me.idxJBillType, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'pnlJBankID
        '
        Me.pnlJBankID.Location = New System.Drawing.Point(216, 295)
        '
        'idxJBankID
        '
        Me.tipUISupport.SetToolTip(Me.idxJBankID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'lblJBillName
        '
        Me.lblJBillName.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJBillName.Size = New System.Drawing.Size(65, 12)
        '
        'lblJChkState
        '
        Me.lblJChkState.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        '
        'idxJAccID
        '
        Me.tipUISupport.SetToolTip(Me.idxJAccID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'pnlJMoveInStockID
        '
        Me.pnlJMoveInStockID.Location = New System.Drawing.Point(226, 195)
        Me.pnlJMoveInStockID.TabIndex = 7
        '
        'idxJMoveInStockID
        '
        Me.tipUISupport.SetToolTip(Me.idxJMoveInStockID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'pnlJDeptType
        '
        Me.pnlJDeptType.Location = New System.Drawing.Point(10, 196)
        Me.pnlJDeptType.TabIndex = 6
        '
        'pnlJSupClientType
        '
        Me.pnlJSupClientType.Location = New System.Drawing.Point(18, 395)
        '
        'pnlJBillName
        '
        Me.pnlJBillName.Location = New System.Drawing.Point(16, 375)
        '
        'pnlJSupplierID
        '
        Me.pnlJSupplierID.TabIndex = 55
        '
        'idxJSupplierID
        '
        Me.tipUISupport.SetToolTip(Me.idxJSupplierID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'pnlJPayBankID
        '
        Me.pnlJPayBankID.Location = New System.Drawing.Point(18, 335)
        '
        'idxJPayBankID
        '
        Me.tipUISupport.SetToolTip(Me.idxJPayBankID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'pnlJCollectBankID
        '
        Me.pnlJCollectBankID.Location = New System.Drawing.Point(226, 375)
        '
        'idxJCollectBankID
        '
        Me.tipUISupport.SetToolTip(Me.idxJCollectBankID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'pnlJSeasonID
        '
        Me.pnlJSeasonID.TabIndex = 11
        '
        'idxJSeasonID
        '
        Me.tipUISupport.SetToolTip(Me.idxJSeasonID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'pnlJBrandID
        '
        Me.pnlJBrandID.TabIndex = 11
        '
        'idxJBrandID
        '
        Me.tipUISupport.SetToolTip(Me.idxJBrandID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'pnlJSex
        '
        Me.pnlJSex.Location = New System.Drawing.Point(16, 484)
        Me.pnlJSex.TabIndex = 11
        '
        'pnlJPlace
        '
        Me.pnlJPlace.TabIndex = 11
        '
        'idxJAuxAttID2
        '
        Me.tipUISupport.SetToolTip(Me.idxJAuxAttID2, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'pnlJBankClassID
        '
        Me.pnlJBankClassID.Location = New System.Drawing.Point(192, 315)
        Me.pnlJBankClassID.TabIndex = 7
        '
        'idxJBankClassID
        '
        Me.tipUISupport.SetToolTip(Me.idxJBankClassID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'pnlJBillDateTime
        '
        Me.pnlJBillDateTime.Location = New System.Drawing.Point(16, 500)
        '
        'pnlJAccClassID
        '
        Me.pnlJAccClassID.TabIndex = 62
        '
        'pnlJAccountID
        '
        Me.pnlJAccountID.TabIndex = 63
        '
        'idxJAccountID
        '
        Me.tipUISupport.SetToolTip(Me.idxJAccountID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'chkIncludeNoMarkBill
        '
        Me.chkIncludeNoMarkBill.Location = New System.Drawing.Point(5, -1)
        '
        'idxJContractBillID
        '
        Me.tipUISupport.SetToolTip(Me.idxJContractBillID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'idxJClientID
        '
        Me.tipUISupport.SetToolTip(Me.idxJClientID, "该文本框获得焦点时按F8键弹出选择窗口")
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
        Me.tlbUISupport.AutoSize = False
        Me.tlbUISupport.Size = New System.Drawing.Size(0, 0)
        '
        'pnlJYearMonth1
        '
        Me.pnlJYearMonth1.Controls.Add(Me.lblJMonth1)
        Me.pnlJYearMonth1.Controls.Add(Me.txtJMonth1)
        Me.pnlJYearMonth1.Controls.Add(Me.lblJYear1)
        Me.pnlJYearMonth1.Controls.Add(Me.txtJYear1)
        Me.pnlJYearMonth1.Controls.Add(Me.lblJYearMonth1)
        Me.pnlJYearMonth1.Location = New System.Drawing.Point(8, 35)
        Me.pnlJYearMonth1.Name = "pnlJYearMonth1"
        Me.pnlJYearMonth1.Size = New System.Drawing.Size(180, 22)
        Me.pnlJYearMonth1.TabIndex = 3
        '
        'lblJMonth1
        '
        Me.lblJMonth1.AutoSize = True
        Me.lblJMonth1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJMonth1.Location = New System.Drawing.Point(160, 3)
        Me.lblJMonth1.Name = "lblJMonth1"
        Me.lblJMonth1.Size = New System.Drawing.Size(17, 12)
        Me.lblJMonth1.TabIndex = 4
        Me.lblJMonth1.Text = "月"
        '
        'txtJMonth1
        '
        Me.txtJMonth1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJMonth1.ImeMode = System.Windows.Forms.ImeMode.Close
        Me.txtJMonth1.Location = New System.Drawing.Point(135, 0)
        Me.txtJMonth1.MaxLength = 2
        Me.txtJMonth1.Name = "txtJMonth1"
        Me.txtJMonth1.Size = New System.Drawing.Size(25, 21)
        Me.txtJMonth1.TabIndex = 3
        Me.txtJMonth1.WordWrap = False
        '
        'lblJYear1
        '
        Me.lblJYear1.AutoSize = True
        Me.lblJYear1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJYear1.Location = New System.Drawing.Point(115, 3)
        Me.lblJYear1.Name = "lblJYear1"
        Me.lblJYear1.Size = New System.Drawing.Size(17, 12)
        Me.lblJYear1.TabIndex = 2
        Me.lblJYear1.Text = "年"
        '
        'txtJYear1
        '
        Me.txtJYear1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJYear1.ImeMode = System.Windows.Forms.ImeMode.Close
        Me.txtJYear1.Location = New System.Drawing.Point(70, 0)
        Me.txtJYear1.MaxLength = 4
        Me.txtJYear1.Name = "txtJYear1"
        Me.txtJYear1.Size = New System.Drawing.Size(45, 21)
        Me.txtJYear1.TabIndex = 1
        Me.txtJYear1.WordWrap = False
        '
        'lblJYearMonth1
        '
        Me.lblJYearMonth1.AutoSize = True
        Me.lblJYearMonth1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJYearMonth1.Location = New System.Drawing.Point(0, 4)
        Me.lblJYearMonth1.Name = "lblJYearMonth1"
        Me.lblJYearMonth1.Size = New System.Drawing.Size(65, 12)
        Me.lblJYearMonth1.TabIndex = 0
        Me.lblJYearMonth1.Text = "月    份："
        '
        'pnlJClassID
        '
        Me.pnlJClassID.Controls.Add(Me.btnJClassID)
        Me.pnlJClassID.Controls.Add(Me.idxJClassID)
        Me.pnlJClassID.Controls.Add(Me.lblJClassID)
        Me.pnlJClassID.Location = New System.Drawing.Point(216, 115)
        Me.pnlJClassID.Name = "pnlJClassID"
        Me.pnlJClassID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJClassID.TabIndex = 10
        '
        'btnJClassID
        '
        Me.btnJClassID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJClassID.Image = CType(resources.GetObject("btnJClassID.Image"), System.Drawing.Image)
        Me.btnJClassID.Location = New System.Drawing.Point(160, 0)
        Me.btnJClassID.Name = "btnJClassID"
        Me.btnJClassID.Size = New System.Drawing.Size(20, 20)
        Me.btnJClassID.TabIndex = 9
        Me.btnJClassID.TabStop = False
        '
        'idxJClassID
        '
        Me.idxJClassID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJClassID.Location = New System.Drawing.Point(70, 0)
        Me.idxJClassID.Name = "idxJClassID"
        Me.idxJClassID.Size = New System.Drawing.Size(110, 21)
        Me.idxJClassID.TabIndex = 8
        Me.tipUISupport.SetToolTip(Me.idxJClassID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJClassID.WordWrap = False
        '
        'lblJClassID
        '
        Me.lblJClassID.AutoSize = True
        Me.lblJClassID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJClassID.Location = New System.Drawing.Point(0, 4)
        Me.lblJClassID.Name = "lblJClassID"
        Me.lblJClassID.Size = New System.Drawing.Size(65, 12)
        Me.lblJClassID.TabIndex = 0
        Me.lblJClassID.Text = "货品分类："
        '
        'pnlJGoodsID
        '
        Me.pnlJGoodsID.Controls.Add(Me.btnJGoodsID)
        Me.pnlJGoodsID.Controls.Add(Me.idxJGoodsID)
        Me.pnlJGoodsID.Controls.Add(Me.lblJGoodsID)
        Me.pnlJGoodsID.Location = New System.Drawing.Point(8, 115)
        Me.pnlJGoodsID.Name = "pnlJGoodsID"
        Me.pnlJGoodsID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJGoodsID.TabIndex = 11
        '
        'btnJGoodsID
        '
        Me.btnJGoodsID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJGoodsID.Image = CType(resources.GetObject("btnJGoodsID.Image"), System.Drawing.Image)
        Me.btnJGoodsID.Location = New System.Drawing.Point(160, 0)
        Me.btnJGoodsID.Name = "btnJGoodsID"
        Me.btnJGoodsID.Size = New System.Drawing.Size(20, 20)
        Me.btnJGoodsID.TabIndex = 9
        Me.btnJGoodsID.TabStop = False
        '
        'idxJGoodsID
        '
        Me.idxJGoodsID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJGoodsID.Location = New System.Drawing.Point(70, 0)
        Me.idxJGoodsID.Name = "idxJGoodsID"
        Me.idxJGoodsID.Size = New System.Drawing.Size(110, 21)
        Me.idxJGoodsID.TabIndex = 8
        Me.tipUISupport.SetToolTip(Me.idxJGoodsID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJGoodsID.WordWrap = False
        '
        'lblJGoodsID
        '
        Me.lblJGoodsID.AutoSize = True
        Me.lblJGoodsID.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJGoodsID.Location = New System.Drawing.Point(0, 4)
        Me.lblJGoodsID.Name = "lblJGoodsID"
        Me.lblJGoodsID.Size = New System.Drawing.Size(65, 12)
        Me.lblJGoodsID.TabIndex = 0
        Me.lblJGoodsID.Text = "货    品："
        '
        'rdbJGoodsID
        '
        Me.rdbJGoodsID.Location = New System.Drawing.Point(10, 16)
        Me.rdbJGoodsID.Name = "rdbJGoodsID"
        Me.rdbJGoodsID.Size = New System.Drawing.Size(85, 18)
        Me.rdbJGoodsID.TabIndex = 37
        Me.rdbJGoodsID.Text = "按货品"
        '
        'grbGroupBy
        '
        Me.grbGroupBy.BackColor = System.Drawing.Color.Transparent
        Me.grbGroupBy.Controls.Add(Me.rdbJGoodsID)
        Me.grbGroupBy.Controls.Add(Me.rdbJBillID)
        Me.grbGroupBy.Controls.Add(Me.rdbJBrandID)
        Me.grbGroupBy.Controls.Add(Me.rdbJSupClientID)
        Me.grbGroupBy.Controls.Add(Me.rdbJHandleID)
        Me.grbGroupBy.Controls.Add(Me.rdbJDeptID)
        Me.grbGroupBy.Controls.Add(Me.rdbJMachineID)
        Me.grbGroupBy.Controls.Add(Me.rdbJClassID)
        Me.grbGroupBy.Controls.Add(Me.rdbJAreaID)
        Me.grbGroupBy.Controls.Add(Me.rdbJBillDate)
        Me.grbGroupBy.Controls.Add(Me.rdbJMonth)
        Me.grbGroupBy.Controls.Add(Me.rdbJSettlementID)
        Me.grbGroupBy.Controls.Add(Me.rdbJStockID)
        Me.grbGroupBy.Controls.Add(Me.rdbJCustomID)
        Me.grbGroupBy.Controls.Add(Me.rdbJInExID)
        Me.grbGroupBy.Controls.Add(Me.rdbJSupplierID)
        Me.grbGroupBy.Controls.Add(Me.rdbJItemType)
        Me.grbGroupBy.Controls.Add(Me.rdbJClassID2)
        Me.grbGroupBy.Controls.Add(Me.rdbJClassID3)
        Me.grbGroupBy.Controls.Add(Me.rdbJMaxClassID)
        Me.grbGroupBy.Controls.Add(Me.rdbJAuxAttID2)
        Me.grbGroupBy.Controls.Add(Me.rdbJAuxAttID1)
        Me.grbGroupBy.Controls.Add(Me.rdbJSupClientJGoodsID)
        Me.grbGroupBy.Controls.Add(Me.rdbJDeptAndSizeID)
        Me.grbGroupBy.Controls.Add(Me.rdbJSeasonID)
        Me.grbGroupBy.Controls.Add(Me.rdbJTeamCode)
        Me.grbGroupBy.Controls.Add(Me.rdbAtDetail)
        Me.grbGroupBy.Controls.Add(Me.rdbJMultiUnit)
        Me.grbGroupBy.Controls.Add(Me.rdbJPriceRange)
        Me.grbGroupBy.Controls.Add(Me.rdbJProductGoodsID)
        Me.grbGroupBy.Location = New System.Drawing.Point(23, 589)
        Me.grbGroupBy.Name = "grbGroupBy"
        Me.grbGroupBy.Size = New System.Drawing.Size(434, 145)
        Me.grbGroupBy.TabIndex = 20
        Me.grbGroupBy.TabStop = False
        Me.grbGroupBy.Text = "汇总查询"
        '
        'rdbJBillID
        '
        Me.rdbJBillID.Location = New System.Drawing.Point(304, 40)
        Me.rdbJBillID.Name = "rdbJBillID"
        Me.rdbJBillID.Size = New System.Drawing.Size(72, 18)
        Me.rdbJBillID.TabIndex = 54
        Me.rdbJBillID.Text = "按单据"
        Me.rdbJBillID.Visible = False
        '
        'rdbJBrandID
        '
        Me.rdbJBrandID.Location = New System.Drawing.Point(205, 76)
        Me.rdbJBrandID.Name = "rdbJBrandID"
        Me.rdbJBrandID.Size = New System.Drawing.Size(85, 18)
        Me.rdbJBrandID.TabIndex = 51
        Me.rdbJBrandID.Text = "按品牌"
        '
        'rdbJSupClientID
        '
        Me.rdbJSupClientID.Location = New System.Drawing.Point(108, 16)
        Me.rdbJSupClientID.Name = "rdbJSupClientID"
        Me.rdbJSupClientID.Size = New System.Drawing.Size(85, 18)
        Me.rdbJSupClientID.TabIndex = 38
        Me.rdbJSupClientID.Text = "按单位"
        '
        'rdbJHandleID
        '
        Me.rdbJHandleID.Location = New System.Drawing.Point(205, 16)
        Me.rdbJHandleID.Name = "rdbJHandleID"
        Me.rdbJHandleID.Size = New System.Drawing.Size(85, 18)
        Me.rdbJHandleID.TabIndex = 39
        Me.rdbJHandleID.Text = "按经办人"
        '
        'rdbJDeptID
        '
        Me.rdbJDeptID.Location = New System.Drawing.Point(418, 16)
        Me.rdbJDeptID.Name = "rdbJDeptID"
        Me.rdbJDeptID.Size = New System.Drawing.Size(95, 18)
        Me.rdbJDeptID.TabIndex = 40
        Me.rdbJDeptID.Text = "按机构"
        '
        'rdbJMachineID
        '
        Me.rdbJMachineID.Location = New System.Drawing.Point(10, 96)
        Me.rdbJMachineID.Name = "rdbJMachineID"
        Me.rdbJMachineID.Size = New System.Drawing.Size(85, 18)
        Me.rdbJMachineID.TabIndex = 53
        Me.rdbJMachineID.Text = "按台号"
        '
        'rdbJClassID
        '
        Me.rdbJClassID.Location = New System.Drawing.Point(10, 36)
        Me.rdbJClassID.Name = "rdbJClassID"
        Me.rdbJClassID.Size = New System.Drawing.Size(94, 18)
        Me.rdbJClassID.TabIndex = 41
        Me.rdbJClassID.Text = "按货品类别"
        '
        'rdbJAreaID
        '
        Me.rdbJAreaID.Location = New System.Drawing.Point(108, 36)
        Me.rdbJAreaID.Name = "rdbJAreaID"
        Me.rdbJAreaID.Size = New System.Drawing.Size(85, 18)
        Me.rdbJAreaID.TabIndex = 42
        Me.rdbJAreaID.Text = "按地区"
        '
        'rdbJBillDate
        '
        Me.rdbJBillDate.Location = New System.Drawing.Point(205, 36)
        Me.rdbJBillDate.Name = "rdbJBillDate"
        Me.rdbJBillDate.Size = New System.Drawing.Size(85, 18)
        Me.rdbJBillDate.TabIndex = 43
        Me.rdbJBillDate.Text = "按日"
        '
        'rdbJMonth
        '
        Me.rdbJMonth.Location = New System.Drawing.Point(418, 36)
        Me.rdbJMonth.Name = "rdbJMonth"
        Me.rdbJMonth.Size = New System.Drawing.Size(85, 18)
        Me.rdbJMonth.TabIndex = 44
        Me.rdbJMonth.Text = "按月"
        '
        'rdbJSettlementID
        '
        Me.rdbJSettlementID.Location = New System.Drawing.Point(10, 56)
        Me.rdbJSettlementID.Name = "rdbJSettlementID"
        Me.rdbJSettlementID.Size = New System.Drawing.Size(94, 18)
        Me.rdbJSettlementID.TabIndex = 45
        Me.rdbJSettlementID.Text = "按结算方式"
        '
        'rdbJStockID
        '
        Me.rdbJStockID.Location = New System.Drawing.Point(108, 56)
        Me.rdbJStockID.Name = "rdbJStockID"
        Me.rdbJStockID.Size = New System.Drawing.Size(85, 18)
        Me.rdbJStockID.TabIndex = 46
        Me.rdbJStockID.Text = "按仓库"
        '
        'rdbJCustomID
        '
        Me.rdbJCustomID.Location = New System.Drawing.Point(205, 56)
        Me.rdbJCustomID.Name = "rdbJCustomID"
        Me.rdbJCustomID.Size = New System.Drawing.Size(85, 18)
        Me.rdbJCustomID.TabIndex = 47
        Me.rdbJCustomID.Text = "按会员卡"
        '
        'rdbJInExID
        '
        Me.rdbJInExID.Location = New System.Drawing.Point(418, 56)
        Me.rdbJInExID.Name = "rdbJInExID"
        Me.rdbJInExID.Size = New System.Drawing.Size(85, 18)
        Me.rdbJInExID.TabIndex = 48
        Me.rdbJInExID.Text = "按项目"
        '
        'rdbJSupplierID
        '
        Me.rdbJSupplierID.Location = New System.Drawing.Point(10, 76)
        Me.rdbJSupplierID.Name = "rdbJSupplierID"
        Me.rdbJSupplierID.Size = New System.Drawing.Size(94, 18)
        Me.rdbJSupplierID.TabIndex = 49
        Me.rdbJSupplierID.Text = "按主供应商"
        '
        'rdbJItemType
        '
        Me.rdbJItemType.Location = New System.Drawing.Point(108, 76)
        Me.rdbJItemType.Name = "rdbJItemType"
        Me.rdbJItemType.Size = New System.Drawing.Size(94, 18)
        Me.rdbJItemType.TabIndex = 50
        Me.rdbJItemType.Text = "按项目类型"
        '
        'rdbJClassID2
        '
        Me.rdbJClassID2.Location = New System.Drawing.Point(304, 56)
        Me.rdbJClassID2.Name = "rdbJClassID2"
        Me.rdbJClassID2.Size = New System.Drawing.Size(94, 18)
        Me.rdbJClassID2.TabIndex = 56
        Me.rdbJClassID2.Text = "按功能"
        '
        'rdbJClassID3
        '
        Me.rdbJClassID3.Location = New System.Drawing.Point(304, 73)
        Me.rdbJClassID3.Name = "rdbJClassID3"
        Me.rdbJClassID3.Size = New System.Drawing.Size(94, 18)
        Me.rdbJClassID3.TabIndex = 57
        Me.rdbJClassID3.Text = "按身体部位"
        '
        'rdbJMaxClassID
        '
        Me.rdbJMaxClassID.Location = New System.Drawing.Point(304, 21)
        Me.rdbJMaxClassID.Name = "rdbJMaxClassID"
        Me.rdbJMaxClassID.Size = New System.Drawing.Size(94, 18)
        Me.rdbJMaxClassID.TabIndex = 55
        Me.rdbJMaxClassID.Text = "按货品大类"
        '
        'rdbJAuxAttID2
        '
        Me.rdbJAuxAttID2.AutoSize = True
        Me.rdbJAuxAttID2.Location = New System.Drawing.Point(504, 58)
        Me.rdbJAuxAttID2.Name = "rdbJAuxAttID2"
        Me.rdbJAuxAttID2.Size = New System.Drawing.Size(56, 15)
        Me.rdbJAuxAttID2.TabIndex = 60
        Me.rdbJAuxAttID2.TabStop = True
        Me.rdbJAuxAttID2.Text = "按尺码"
        '
        'rdbJAuxAttID1
        '
        Me.rdbJAuxAttID1.AutoSize = True
        Me.rdbJAuxAttID1.Location = New System.Drawing.Point(504, 38)
        Me.rdbJAuxAttID1.Name = "rdbJAuxAttID1"
        Me.rdbJAuxAttID1.Size = New System.Drawing.Size(56, 15)
        Me.rdbJAuxAttID1.TabIndex = 59
        Me.rdbJAuxAttID1.TabStop = True
        Me.rdbJAuxAttID1.Text = "按颜色"
        '
        'rdbJSupClientJGoodsID
        '
        Me.rdbJSupClientJGoodsID.AutoSize = True
        Me.rdbJSupClientJGoodsID.Location = New System.Drawing.Point(504, 77)
        Me.rdbJSupClientJGoodsID.Name = "rdbJSupClientJGoodsID"
        Me.rdbJSupClientJGoodsID.Size = New System.Drawing.Size(78, 15)
        Me.rdbJSupClientJGoodsID.TabIndex = 201
        Me.rdbJSupClientJGoodsID.TabStop = True
        Me.rdbJSupClientJGoodsID.Text = "按单位货品"
        '
        'rdbJDeptAndSizeID
        '
        Me.rdbJDeptAndSizeID.Location = New System.Drawing.Point(418, 76)
        Me.rdbJDeptAndSizeID.Name = "rdbJDeptAndSizeID"
        Me.rdbJDeptAndSizeID.Size = New System.Drawing.Size(128, 18)
        Me.rdbJDeptAndSizeID.TabIndex = 52
        Me.rdbJDeptAndSizeID.Text = "按机构尺码"
        Me.rdbJDeptAndSizeID.Visible = False
        '
        'rdbJSeasonID
        '
        Me.rdbJSeasonID.Location = New System.Drawing.Point(504, 16)
        Me.rdbJSeasonID.Name = "rdbJSeasonID"
        Me.rdbJSeasonID.Size = New System.Drawing.Size(95, 18)
        Me.rdbJSeasonID.TabIndex = 58
        Me.rdbJSeasonID.Text = "按季度"
        Me.rdbJSeasonID.Visible = False
        '
        'rdbJTeamCode
        '
        Me.rdbJTeamCode.Location = New System.Drawing.Point(206, 97)
        Me.rdbJTeamCode.Name = "rdbJTeamCode"
        Me.rdbJTeamCode.Size = New System.Drawing.Size(85, 18)
        Me.rdbJTeamCode.TabIndex = 202
        Me.rdbJTeamCode.Text = "按团购"
        '
        'rdbAtDetail
        '
        Me.rdbAtDetail.Location = New System.Drawing.Point(108, 98)
        Me.rdbAtDetail.Name = "rdbAtDetail"
        Me.rdbAtDetail.Size = New System.Drawing.Size(85, 18)
        Me.rdbAtDetail.TabIndex = 59
        Me.rdbAtDetail.Text = "按明细"
        '
        'rdbJMultiUnit
        '
        Me.rdbJMultiUnit.Location = New System.Drawing.Point(304, 97)
        Me.rdbJMultiUnit.Name = "rdbJMultiUnit"
        Me.rdbJMultiUnit.Size = New System.Drawing.Size(85, 18)
        Me.rdbJMultiUnit.TabIndex = 203
        Me.rdbJMultiUnit.Text = "按货品单位"
        '
        'rdbJPriceRange
        '
        Me.rdbJPriceRange.Location = New System.Drawing.Point(418, 97)
        Me.rdbJPriceRange.Name = "rdbJPriceRange"
        Me.rdbJPriceRange.Size = New System.Drawing.Size(85, 18)
        Me.rdbJPriceRange.TabIndex = 204
        Me.rdbJPriceRange.Text = "按价位"
        '
        'rdbJProductGoodsID
        '
        Me.rdbJProductGoodsID.Location = New System.Drawing.Point(10, 118)
        Me.rdbJProductGoodsID.Name = "rdbJProductGoodsID"
        Me.rdbJProductGoodsID.Size = New System.Drawing.Size(85, 18)
        Me.rdbJProductGoodsID.TabIndex = 205
        Me.rdbJProductGoodsID.Text = "按成品"
        Me.rdbJProductGoodsID.Visible = False
        '
        'pnlJYearMonth2
        '
        Me.pnlJYearMonth2.Controls.Add(Me.lblJMonth2)
        Me.pnlJYearMonth2.Controls.Add(Me.txtJMonth2)
        Me.pnlJYearMonth2.Controls.Add(Me.lblJYear2)
        Me.pnlJYearMonth2.Controls.Add(Me.txtJYear2)
        Me.pnlJYearMonth2.Controls.Add(Me.lblJYearMonth2)
        Me.pnlJYearMonth2.Location = New System.Drawing.Point(216, 35)
        Me.pnlJYearMonth2.Name = "pnlJYearMonth2"
        Me.pnlJYearMonth2.Size = New System.Drawing.Size(180, 22)
        Me.pnlJYearMonth2.TabIndex = 4
        '
        'lblJMonth2
        '
        Me.lblJMonth2.AutoSize = True
        Me.lblJMonth2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJMonth2.Location = New System.Drawing.Point(160, 3)
        Me.lblJMonth2.Name = "lblJMonth2"
        Me.lblJMonth2.Size = New System.Drawing.Size(17, 12)
        Me.lblJMonth2.TabIndex = 4
        Me.lblJMonth2.Text = "月"
        '
        'txtJMonth2
        '
        Me.txtJMonth2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJMonth2.ImeMode = System.Windows.Forms.ImeMode.Close
        Me.txtJMonth2.Location = New System.Drawing.Point(135, 0)
        Me.txtJMonth2.MaxLength = 2
        Me.txtJMonth2.Name = "txtJMonth2"
        Me.txtJMonth2.Size = New System.Drawing.Size(25, 21)
        Me.txtJMonth2.TabIndex = 3
        Me.txtJMonth2.WordWrap = False
        '
        'lblJYear2
        '
        Me.lblJYear2.AutoSize = True
        Me.lblJYear2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJYear2.Location = New System.Drawing.Point(115, 3)
        Me.lblJYear2.Name = "lblJYear2"
        Me.lblJYear2.Size = New System.Drawing.Size(17, 12)
        Me.lblJYear2.TabIndex = 2
        Me.lblJYear2.Text = "年"
        '
        'txtJYear2
        '
        Me.txtJYear2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJYear2.ImeMode = System.Windows.Forms.ImeMode.Close
        Me.txtJYear2.Location = New System.Drawing.Point(70, 0)
        Me.txtJYear2.MaxLength = 4
        Me.txtJYear2.Name = "txtJYear2"
        Me.txtJYear2.Size = New System.Drawing.Size(45, 21)
        Me.txtJYear2.TabIndex = 1
        Me.txtJYear2.WordWrap = False
        '
        'lblJYearMonth2
        '
        Me.lblJYearMonth2.AutoSize = True
        Me.lblJYearMonth2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJYearMonth2.Location = New System.Drawing.Point(0, 4)
        Me.lblJYearMonth2.Name = "lblJYearMonth2"
        Me.lblJYearMonth2.Size = New System.Drawing.Size(29, 12)
        Me.lblJYearMonth2.TabIndex = 0
        Me.lblJYearMonth2.Text = "至："
        '
        'pnlOnlyZero
        '
        Me.pnlOnlyZero.Controls.Add(Me.chkOnlyZero)
        Me.pnlOnlyZero.Controls.Add(Me.lblOnlyZero)
        Me.pnlOnlyZero.Location = New System.Drawing.Point(10, 295)
        Me.pnlOnlyZero.Name = "pnlOnlyZero"
        Me.pnlOnlyZero.Size = New System.Drawing.Size(175, 20)
        Me.pnlOnlyZero.TabIndex = 25
        '
        'chkOnlyZero
        '
        Me.chkOnlyZero.Location = New System.Drawing.Point(158, 2)
        Me.chkOnlyZero.Name = "chkOnlyZero"
        Me.chkOnlyZero.Size = New System.Drawing.Size(15, 15)
        Me.chkOnlyZero.TabIndex = 4
        '
        'lblOnlyZero
        '
        Me.lblOnlyZero.AutoSize = True
        Me.lblOnlyZero.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblOnlyZero.Location = New System.Drawing.Point(2, 4)
        Me.lblOnlyZero.Name = "lblOnlyZero"
        Me.lblOnlyZero.Size = New System.Drawing.Size(149, 12)
        Me.lblOnlyZero.TabIndex = 28
        Me.lblOnlyZero.Text = "只显示有库存为零的货品："
        '
        'pnlJInExID
        '
        Me.pnlJInExID.Controls.Add(Me.btnJInExID)
        Me.pnlJInExID.Controls.Add(Me.idxJInExID)
        Me.pnlJInExID.Controls.Add(Me.lblJInExID)
        Me.pnlJInExID.Location = New System.Drawing.Point(8, 275)
        Me.pnlJInExID.Name = "pnlJInExID"
        Me.pnlJInExID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJInExID.TabIndex = 26
        '
        'btnJInExID
        '
        Me.btnJInExID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJInExID.Image = CType(resources.GetObject("btnJInExID.Image"), System.Drawing.Image)
        Me.btnJInExID.Location = New System.Drawing.Point(160, 0)
        Me.btnJInExID.Name = "btnJInExID"
        Me.btnJInExID.Size = New System.Drawing.Size(20, 20)
        Me.btnJInExID.TabIndex = 9
        Me.btnJInExID.TabStop = False
        '
        'idxJInExID
        '
        Me.idxJInExID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJInExID.Location = New System.Drawing.Point(70, 0)
        Me.idxJInExID.Name = "idxJInExID"
        Me.idxJInExID.Size = New System.Drawing.Size(110, 21)
        Me.idxJInExID.TabIndex = 8
        Me.tipUISupport.SetToolTip(Me.idxJInExID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJInExID.WordWrap = False
        '
        'lblJInExID
        '
        Me.lblJInExID.AutoSize = True
        Me.lblJInExID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJInExID.Location = New System.Drawing.Point(0, 4)
        Me.lblJInExID.Name = "lblJInExID"
        Me.lblJInExID.Size = New System.Drawing.Size(65, 12)
        Me.lblJInExID.TabIndex = 0
        Me.lblJInExID.Text = "收入项目："
        '
        'pnlJBankState
        '
        Me.pnlJBankState.Controls.Add(Me.cmbJBankState)
        Me.pnlJBankState.Controls.Add(Me.lblJBankState)
        Me.pnlJBankState.Location = New System.Drawing.Point(216, 335)
        Me.pnlJBankState.Name = "pnlJBankState"
        Me.pnlJBankState.Size = New System.Drawing.Size(180, 22)
        Me.pnlJBankState.TabIndex = 27
        '
        'cmbJBankState
        '
        Me.cmbJBankState.BackColor = System.Drawing.SystemColors.Window
        Me.cmbJBankState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJBankState.Items.AddRange(New Object() {"全部", "在途", "已收"})
        Me.cmbJBankState.Location = New System.Drawing.Point(70, 0)
        Me.cmbJBankState.Name = "cmbJBankState"
        Me.cmbJBankState.Size = New System.Drawing.Size(110, 19)
        Me.cmbJBankState.TabIndex = 42
        '
        'lblJBankState
        '
        Me.lblJBankState.AutoSize = True
        Me.lblJBankState.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJBankState.Location = New System.Drawing.Point(0, 4)
        Me.lblJBankState.Name = "lblJBankState"
        Me.lblJBankState.Size = New System.Drawing.Size(65, 12)
        Me.lblJBankState.TabIndex = 43
        Me.lblJBankState.Text = "资金状态："
        '
        'pnlYear
        '
        Me.pnlYear.Controls.Add(Me.cmbYear)
        Me.pnlYear.Controls.Add(Me.lblYear)
        Me.pnlYear.Location = New System.Drawing.Point(216, 355)
        Me.pnlYear.Name = "pnlYear"
        Me.pnlYear.Size = New System.Drawing.Size(180, 22)
        Me.pnlYear.TabIndex = 1
        '
        'cmbYear
        '
        Me.cmbYear.BackColor = System.Drawing.SystemColors.Window
        Me.cmbYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbYear.Items.AddRange(New Object() {"全部", "在途", "已收"})
        Me.cmbYear.Location = New System.Drawing.Point(70, 0)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(112, 19)
        Me.cmbYear.TabIndex = 42
        '
        'lblYear
        '
        Me.lblYear.AutoSize = True
        Me.lblYear.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblYear.Location = New System.Drawing.Point(0, 4)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(65, 12)
        Me.lblYear.TabIndex = 43
        Me.lblYear.Text = "年　　度："
        '
        'pnlStatus
        '
        Me.pnlStatus.Controls.Add(Me.cmbStatus)
        Me.pnlStatus.Controls.Add(Me.lblStatus)
        Me.pnlStatus.Location = New System.Drawing.Point(10, 355)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(180, 22)
        Me.pnlStatus.TabIndex = 45
        '
        'cmbStatus
        '
        Me.cmbStatus.BackColor = System.Drawing.SystemColors.Window
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.Location = New System.Drawing.Point(70, 0)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(110, 19)
        Me.cmbStatus.TabIndex = 42
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(0, 4)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(65, 12)
        Me.lblStatus.TabIndex = 43
        Me.lblStatus.Text = "状　　况："
        '
        'pnlJCompetition
        '
        Me.pnlJCompetition.Controls.Add(Me.cmbJCompetition)
        Me.pnlJCompetition.Controls.Add(Me.lblJCompetition)
        Me.pnlJCompetition.Location = New System.Drawing.Point(216, 395)
        Me.pnlJCompetition.Name = "pnlJCompetition"
        Me.pnlJCompetition.Size = New System.Drawing.Size(180, 22)
        Me.pnlJCompetition.TabIndex = 46
        '
        'cmbJCompetition
        '
        Me.cmbJCompetition.BackColor = System.Drawing.SystemColors.Window
        Me.cmbJCompetition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJCompetition.Items.AddRange(New Object() {"按数量", "按金额"})
        Me.cmbJCompetition.Location = New System.Drawing.Point(70, 0)
        Me.cmbJCompetition.Name = "cmbJCompetition"
        Me.cmbJCompetition.Size = New System.Drawing.Size(112, 19)
        Me.cmbJCompetition.TabIndex = 43
        '
        'lblJCompetition
        '
        Me.lblJCompetition.AutoSize = True
        Me.lblJCompetition.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJCompetition.Location = New System.Drawing.Point(0, 4)
        Me.lblJCompetition.Name = "lblJCompetition"
        Me.lblJCompetition.Size = New System.Drawing.Size(65, 12)
        Me.lblJCompetition.TabIndex = 0
        Me.lblJCompetition.Text = "排序方式："
        '
        'pnlJCompetitionNumber
        '
        Me.pnlJCompetitionNumber.Controls.Add(Me.txtJCompetitionNumber)
        Me.pnlJCompetitionNumber.Controls.Add(Me.lblJCompetitionNumber)
        Me.pnlJCompetitionNumber.Controls.Add(Me.Label3)
        Me.pnlJCompetitionNumber.Location = New System.Drawing.Point(5, 412)
        Me.pnlJCompetitionNumber.Name = "pnlJCompetitionNumber"
        Me.pnlJCompetitionNumber.Size = New System.Drawing.Size(180, 28)
        Me.pnlJCompetitionNumber.TabIndex = 47
        '
        'txtJCompetitionNumber
        '
        Me.txtJCompetitionNumber.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJCompetitionNumber.Location = New System.Drawing.Point(73, 4)
        Me.txtJCompetitionNumber.Name = "txtJCompetitionNumber"
        Me.txtJCompetitionNumber.Size = New System.Drawing.Size(48, 21)
        Me.txtJCompetitionNumber.TabIndex = 1
        Me.txtJCompetitionNumber.WordWrap = False
        '
        'lblJCompetitionNumber
        '
        Me.lblJCompetitionNumber.AutoSize = True
        Me.lblJCompetitionNumber.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJCompetitionNumber.Location = New System.Drawing.Point(131, 8)
        Me.lblJCompetitionNumber.Name = "lblJCompetitionNumber"
        Me.lblJCompetitionNumber.Size = New System.Drawing.Size(17, 12)
        Me.lblJCompetitionNumber.TabIndex = 0
        Me.lblJCompetitionNumber.Text = "名"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label3.Location = New System.Drawing.Point(4, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "排    行："
        '
        'pnlJCardClassID
        '
        Me.pnlJCardClassID.Controls.Add(Me.btnJCardClassID)
        Me.pnlJCardClassID.Controls.Add(Me.idxJCardClassID)
        Me.pnlJCardClassID.Controls.Add(Me.lblJCardClassID)
        Me.pnlJCardClassID.Location = New System.Drawing.Point(216, 424)
        Me.pnlJCardClassID.Name = "pnlJCardClassID"
        Me.pnlJCardClassID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJCardClassID.TabIndex = 48
        '
        'btnJCardClassID
        '
        Me.btnJCardClassID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJCardClassID.Image = CType(resources.GetObject("btnJCardClassID.Image"), System.Drawing.Image)
        Me.btnJCardClassID.Location = New System.Drawing.Point(160, 0)
        Me.btnJCardClassID.Name = "btnJCardClassID"
        Me.btnJCardClassID.Size = New System.Drawing.Size(20, 20)
        Me.btnJCardClassID.TabIndex = 9
        Me.btnJCardClassID.TabStop = False
        '
        'idxJCardClassID
        '
        Me.idxJCardClassID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJCardClassID.Location = New System.Drawing.Point(70, 0)
        Me.idxJCardClassID.Name = "idxJCardClassID"
        Me.idxJCardClassID.Size = New System.Drawing.Size(110, 21)
        Me.idxJCardClassID.TabIndex = 8
        Me.tipUISupport.SetToolTip(Me.idxJCardClassID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJCardClassID.WordWrap = False
        '
        'lblJCardClassID
        '
        Me.lblJCardClassID.AllowDrop = True
        Me.lblJCardClassID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJCardClassID.Location = New System.Drawing.Point(-1, 4)
        Me.lblJCardClassID.Name = "lblJCardClassID"
        Me.lblJCardClassID.Size = New System.Drawing.Size(75, 15)
        Me.lblJCardClassID.TabIndex = 0
        Me.lblJCardClassID.Text = "卡 分 类："
        '
        'pnlJCustomID
        '
        Me.pnlJCustomID.Controls.Add(Me.txtJCustomID)
        Me.pnlJCustomID.Controls.Add(Me.lblJCustomID)
        Me.pnlJCustomID.Location = New System.Drawing.Point(8, 435)
        Me.pnlJCustomID.Name = "pnlJCustomID"
        Me.pnlJCustomID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJCustomID.TabIndex = 49
        '
        'txtJCustomID
        '
        Me.txtJCustomID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJCustomID.Location = New System.Drawing.Point(70, 0)
        Me.txtJCustomID.Name = "txtJCustomID"
        Me.txtJCustomID.Size = New System.Drawing.Size(110, 21)
        Me.txtJCustomID.TabIndex = 27
        Me.txtJCustomID.WordWrap = False
        '
        'lblJCustomID
        '
        Me.lblJCustomID.AutoSize = True
        Me.lblJCustomID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJCustomID.Location = New System.Drawing.Point(0, 4)
        Me.lblJCustomID.Name = "lblJCustomID"
        Me.lblJCustomID.Size = New System.Drawing.Size(65, 12)
        Me.lblJCustomID.TabIndex = 0
        Me.lblJCustomID.Text = "会员卡号："
        '
        'lblJMachineID
        '
        Me.lblJMachineID.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJMachineID.Location = New System.Drawing.Point(216, 448)
        Me.lblJMachineID.Name = "lblJMachineID"
        Me.lblJMachineID.Size = New System.Drawing.Size(168, 16)
        Me.lblJMachineID.TabIndex = 37
        Me.lblJMachineID.Text = "台　　号："
        '
        'pnlPriceExtent
        '
        Me.pnlPriceExtent.Controls.Add(Me.txtPriceExtent2)
        Me.pnlPriceExtent.Controls.Add(Me.txtPriceExtent1)
        Me.pnlPriceExtent.Controls.Add(Me.lblPriceExtent)
        Me.pnlPriceExtent.Location = New System.Drawing.Point(216, 456)
        Me.pnlPriceExtent.Name = "pnlPriceExtent"
        Me.pnlPriceExtent.Size = New System.Drawing.Size(180, 22)
        Me.pnlPriceExtent.TabIndex = 50
        Me.tipUISupport.SetToolTip(Me.pnlPriceExtent, "单价范围同时为0时不执行此条件")
        '
        'txtPriceExtent2
        '
        Me.txtPriceExtent2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtPriceExtent2.Location = New System.Drawing.Point(135, 0)
        Me.txtPriceExtent2.Name = "txtPriceExtent2"
        Me.txtPriceExtent2.Size = New System.Drawing.Size(45, 21)
        Me.txtPriceExtent2.TabIndex = 3
        Me.tipUISupport.SetToolTip(Me.txtPriceExtent2, "单价范围同时为0时不执行此条件")
        Me.txtPriceExtent2.WordWrap = False
        '
        'txtPriceExtent1
        '
        Me.txtPriceExtent1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtPriceExtent1.Location = New System.Drawing.Point(70, 0)
        Me.txtPriceExtent1.Name = "txtPriceExtent1"
        Me.txtPriceExtent1.Size = New System.Drawing.Size(45, 21)
        Me.txtPriceExtent1.TabIndex = 1
        Me.tipUISupport.SetToolTip(Me.txtPriceExtent1, "单价范围同时为0时不执行此条件")
        Me.txtPriceExtent1.WordWrap = False
        '
        'lblPriceExtent
        '
        Me.lblPriceExtent.AutoSize = True
        Me.lblPriceExtent.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblPriceExtent.Location = New System.Drawing.Point(0, 4)
        Me.lblPriceExtent.Name = "lblPriceExtent"
        Me.lblPriceExtent.Size = New System.Drawing.Size(131, 12)
        Me.lblPriceExtent.TabIndex = 0
        Me.lblPriceExtent.Text = "单价范围： 　  　　至"
        Me.tipUISupport.SetToolTip(Me.lblPriceExtent, "单价范围同时为0时不执行此条件")
        '
        'pnlJCarryOutStatus
        '
        Me.pnlJCarryOutStatus.Controls.Add(Me.cmbJCarryOutStatus)
        Me.pnlJCarryOutStatus.Controls.Add(Me.lblJCarryOutStatus)
        Me.pnlJCarryOutStatus.Location = New System.Drawing.Point(8, 472)
        Me.pnlJCarryOutStatus.Name = "pnlJCarryOutStatus"
        Me.pnlJCarryOutStatus.Size = New System.Drawing.Size(180, 22)
        Me.pnlJCarryOutStatus.TabIndex = 46
        '
        'cmbJCarryOutStatus
        '
        Me.cmbJCarryOutStatus.BackColor = System.Drawing.SystemColors.Window
        Me.cmbJCarryOutStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJCarryOutStatus.Items.AddRange(New Object() {"全部", "未完成", "已完成"})
        Me.cmbJCarryOutStatus.Location = New System.Drawing.Point(70, 0)
        Me.cmbJCarryOutStatus.Name = "cmbJCarryOutStatus"
        Me.cmbJCarryOutStatus.Size = New System.Drawing.Size(112, 19)
        Me.cmbJCarryOutStatus.TabIndex = 42
        '
        'lblJCarryOutStatus
        '
        Me.lblJCarryOutStatus.AutoSize = True
        Me.lblJCarryOutStatus.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJCarryOutStatus.Location = New System.Drawing.Point(0, 4)
        Me.lblJCarryOutStatus.Name = "lblJCarryOutStatus"
        Me.lblJCarryOutStatus.Size = New System.Drawing.Size(65, 12)
        Me.lblJCarryOutStatus.TabIndex = 43
        Me.lblJCarryOutStatus.Text = "执行情况："
        '
        'pnlJStockQty
        '
        Me.pnlJStockQty.Controls.Add(Me.txtJStockQty)
        Me.pnlJStockQty.Controls.Add(Me.lblJStockQty)
        Me.pnlJStockQty.Location = New System.Drawing.Point(216, 480)
        Me.pnlJStockQty.Name = "pnlJStockQty"
        Me.pnlJStockQty.Size = New System.Drawing.Size(180, 22)
        Me.pnlJStockQty.TabIndex = 51
        Me.tipUISupport.SetToolTip(Me.pnlJStockQty, "报警数量为0时不查询此条件")
        '
        'txtJStockQty
        '
        Me.txtJStockQty.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJStockQty.Location = New System.Drawing.Point(70, 0)
        Me.txtJStockQty.Name = "txtJStockQty"
        Me.txtJStockQty.Size = New System.Drawing.Size(110, 21)
        Me.txtJStockQty.TabIndex = 27
        Me.txtJStockQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tipUISupport.SetToolTip(Me.txtJStockQty, "报警数量为0时不查询此条件")
        Me.txtJStockQty.WordWrap = False
        '
        'lblJStockQty
        '
        Me.lblJStockQty.AutoSize = True
        Me.lblJStockQty.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJStockQty.Location = New System.Drawing.Point(0, 4)
        Me.lblJStockQty.Name = "lblJStockQty"
        Me.lblJStockQty.Size = New System.Drawing.Size(65, 12)
        Me.lblJStockQty.TabIndex = 0
        Me.lblJStockQty.Text = "报警数量："
        Me.tipUISupport.SetToolTip(Me.lblJStockQty, "报警数量为0时不查询此条件")
        '
        'pnlJSaleRatio
        '
        Me.pnlJSaleRatio.Controls.Add(Me.lblJSaleRatio)
        Me.pnlJSaleRatio.Controls.Add(Me.nudJSaleRatio)
        Me.pnlJSaleRatio.Location = New System.Drawing.Point(216, 520)
        Me.pnlJSaleRatio.Name = "pnlJSaleRatio"
        Me.pnlJSaleRatio.Size = New System.Drawing.Size(180, 22)
        Me.pnlJSaleRatio.TabIndex = 46
        '
        'lblJSaleRatio
        '
        Me.lblJSaleRatio.AutoSize = True
        Me.lblJSaleRatio.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJSaleRatio.Location = New System.Drawing.Point(0, 4)
        Me.lblJSaleRatio.Name = "lblJSaleRatio"
        Me.lblJSaleRatio.Size = New System.Drawing.Size(95, 12)
        Me.lblJSaleRatio.TabIndex = 43
        Me.lblJSaleRatio.Text = "销售比率小于%："
        '
        'nudJSaleRatio
        '
        Me.nudJSaleRatio.Location = New System.Drawing.Point(120, 0)
        Me.nudJSaleRatio.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudJSaleRatio.Name = "nudJSaleRatio"
        Me.nudJSaleRatio.Size = New System.Drawing.Size(50, 20)
        Me.nudJSaleRatio.TabIndex = 44
        Me.nudJSaleRatio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudJSaleRatio.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'pnlDeptScope
        '
        Me.pnlDeptScope.Controls.Add(Me.cmbDeptScope)
        Me.pnlDeptScope.Controls.Add(Me.lblDeptScope)
        Me.pnlDeptScope.Location = New System.Drawing.Point(8, 520)
        Me.pnlDeptScope.Name = "pnlDeptScope"
        Me.pnlDeptScope.Size = New System.Drawing.Size(180, 22)
        Me.pnlDeptScope.TabIndex = 6
        '
        'cmbDeptScope
        '
        Me.cmbDeptScope.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDeptScope.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDeptScope.Items.AddRange(New Object() {"仅当前级机构", "当前机构及直属下级", "当前机构及所有下级"})
        Me.cmbDeptScope.Location = New System.Drawing.Point(70, 0)
        Me.cmbDeptScope.Name = "cmbDeptScope"
        Me.cmbDeptScope.Size = New System.Drawing.Size(112, 19)
        Me.cmbDeptScope.TabIndex = 43
        '
        'lblDeptScope
        '
        Me.lblDeptScope.AutoSize = True
        Me.lblDeptScope.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblDeptScope.Location = New System.Drawing.Point(0, 4)
        Me.lblDeptScope.Name = "lblDeptScope"
        Me.lblDeptScope.Size = New System.Drawing.Size(65, 12)
        Me.lblDeptScope.TabIndex = 0
        Me.lblDeptScope.Text = "机构范围："
        '
        'pnlPurchSaleAim
        '
        Me.pnlPurchSaleAim.Controls.Add(Me.cmbPurchSaleAim)
        Me.pnlPurchSaleAim.Controls.Add(Me.lblPurchSaleAim)
        Me.pnlPurchSaleAim.Location = New System.Drawing.Point(8, 530)
        Me.pnlPurchSaleAim.Name = "pnlPurchSaleAim"
        Me.pnlPurchSaleAim.Size = New System.Drawing.Size(180, 22)
        Me.pnlPurchSaleAim.TabIndex = 60
        '
        'cmbPurchSaleAim
        '
        Me.cmbPurchSaleAim.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPurchSaleAim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPurchSaleAim.Location = New System.Drawing.Point(70, 0)
        Me.cmbPurchSaleAim.Name = "cmbPurchSaleAim"
        Me.cmbPurchSaleAim.Size = New System.Drawing.Size(112, 19)
        Me.cmbPurchSaleAim.TabIndex = 43
        '
        'lblPurchSaleAim
        '
        Me.lblPurchSaleAim.AutoSize = True
        Me.lblPurchSaleAim.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblPurchSaleAim.Location = New System.Drawing.Point(0, 4)
        Me.lblPurchSaleAim.Name = "lblPurchSaleAim"
        Me.lblPurchSaleAim.Size = New System.Drawing.Size(65, 12)
        Me.lblPurchSaleAim.TabIndex = 0
        Me.lblPurchSaleAim.Text = "销售对象："
        '
        'pnlJBatchCode
        '
        Me.pnlJBatchCode.Controls.Add(Me.txtJBatchCode)
        Me.pnlJBatchCode.Controls.Add(Me.lblJBatchCode)
        Me.pnlJBatchCode.Location = New System.Drawing.Point(192, 536)
        Me.pnlJBatchCode.Name = "pnlJBatchCode"
        Me.pnlJBatchCode.Size = New System.Drawing.Size(180, 22)
        Me.pnlJBatchCode.TabIndex = 61
        '
        'txtJBatchCode
        '
        Me.txtJBatchCode.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJBatchCode.Location = New System.Drawing.Point(70, 0)
        Me.txtJBatchCode.Name = "txtJBatchCode"
        Me.txtJBatchCode.Size = New System.Drawing.Size(110, 21)
        Me.txtJBatchCode.TabIndex = 27
        Me.txtJBatchCode.WordWrap = False
        '
        'lblJBatchCode
        '
        Me.lblJBatchCode.AutoSize = True
        Me.lblJBatchCode.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJBatchCode.Location = New System.Drawing.Point(0, 4)
        Me.lblJBatchCode.Name = "lblJBatchCode"
        Me.lblJBatchCode.Size = New System.Drawing.Size(65, 12)
        Me.lblJBatchCode.TabIndex = 0
        Me.lblJBatchCode.Text = "批　　次："
        '
        'pnlAccLevelID
        '
        Me.pnlAccLevelID.Controls.Add(Me.cmbAccLevelID)
        Me.pnlAccLevelID.Controls.Add(Me.lblAccLevelID)
        Me.pnlAccLevelID.Location = New System.Drawing.Point(8, 576)
        Me.pnlAccLevelID.Name = "pnlAccLevelID"
        Me.pnlAccLevelID.Size = New System.Drawing.Size(180, 22)
        Me.pnlAccLevelID.TabIndex = 64
        '
        'cmbAccLevelID
        '
        Me.cmbAccLevelID.BackColor = System.Drawing.SystemColors.Window
        Me.cmbAccLevelID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccLevelID.Items.AddRange(New Object() {"仅当前级科目", "当前科目及直属下级", "当前科目及所有下级", "仅末级科目"})
        Me.cmbAccLevelID.Location = New System.Drawing.Point(70, 0)
        Me.cmbAccLevelID.Name = "cmbAccLevelID"
        Me.cmbAccLevelID.Size = New System.Drawing.Size(112, 19)
        Me.cmbAccLevelID.TabIndex = 43
        '
        'lblAccLevelID
        '
        Me.lblAccLevelID.AutoSize = True
        Me.lblAccLevelID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblAccLevelID.Location = New System.Drawing.Point(0, 4)
        Me.lblAccLevelID.Name = "lblAccLevelID"
        Me.lblAccLevelID.Size = New System.Drawing.Size(65, 12)
        Me.lblAccLevelID.TabIndex = 0
        Me.lblAccLevelID.Text = "科目级次："
        '
        'pnlJTeamCode
        '
        Me.pnlJTeamCode.Controls.Add(Me.txtJTeamCode)
        Me.pnlJTeamCode.Controls.Add(Me.lblJTeamCode)
        Me.pnlJTeamCode.Location = New System.Drawing.Point(8, 568)
        Me.pnlJTeamCode.Name = "pnlJTeamCode"
        Me.pnlJTeamCode.Size = New System.Drawing.Size(180, 22)
        Me.pnlJTeamCode.TabIndex = 65
        '
        'txtJTeamCode
        '
        Me.txtJTeamCode.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJTeamCode.Location = New System.Drawing.Point(70, 0)
        Me.txtJTeamCode.Name = "txtJTeamCode"
        Me.txtJTeamCode.Size = New System.Drawing.Size(110, 21)
        Me.txtJTeamCode.TabIndex = 27
        Me.txtJTeamCode.WordWrap = False
        '
        'lblJTeamCode
        '
        Me.lblJTeamCode.AutoSize = True
        Me.lblJTeamCode.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJTeamCode.Location = New System.Drawing.Point(0, 4)
        Me.lblJTeamCode.Name = "lblJTeamCode"
        Me.lblJTeamCode.Size = New System.Drawing.Size(65, 12)
        Me.lblJTeamCode.TabIndex = 0
        Me.lblJTeamCode.Text = "团 购 号："
        '
        'pnlJCRCID
        '
        Me.pnlJCRCID.Controls.Add(Me.cmbJCRCID)
        Me.pnlJCRCID.Controls.Add(Me.lblJCRCID)
        Me.pnlJCRCID.Location = New System.Drawing.Point(17, 285)
        Me.pnlJCRCID.Name = "pnlJCRCID"
        Me.pnlJCRCID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJCRCID.TabIndex = 66
        '
        'cmbJCRCID
        '
        Me.cmbJCRCID.BackColor = System.Drawing.SystemColors.Window
        Me.cmbJCRCID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJCRCID.Items.AddRange(New Object() {"全部", "可能被非法修改"})
        Me.cmbJCRCID.Location = New System.Drawing.Point(70, 0)
        Me.cmbJCRCID.Name = "cmbJCRCID"
        Me.cmbJCRCID.Size = New System.Drawing.Size(112, 19)
        Me.cmbJCRCID.TabIndex = 42
        '
        'lblJCRCID
        '
        Me.lblJCRCID.AutoSize = True
        Me.lblJCRCID.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJCRCID.Location = New System.Drawing.Point(0, 4)
        Me.lblJCRCID.Name = "lblJCRCID"
        Me.lblJCRCID.Size = New System.Drawing.Size(65, 12)
        Me.lblJCRCID.TabIndex = 43
        Me.lblJCRCID.Text = "监控分析："
        '
        'pnlSaleMethod
        '
        Me.pnlSaleMethod.Controls.Add(Me.cmbSaleMethod)
        Me.pnlSaleMethod.Controls.Add(Me.lblSaleMethod)
        Me.pnlSaleMethod.Location = New System.Drawing.Point(8, 600)
        Me.pnlSaleMethod.Name = "pnlSaleMethod"
        Me.pnlSaleMethod.Size = New System.Drawing.Size(180, 22)
        Me.pnlSaleMethod.TabIndex = 67
        '
        'cmbSaleMethod
        '
        Me.cmbSaleMethod.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSaleMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSaleMethod.Items.AddRange(New Object() {"全部", "销售", "退货"})
        Me.cmbSaleMethod.Location = New System.Drawing.Point(70, 0)
        Me.cmbSaleMethod.Name = "cmbSaleMethod"
        Me.cmbSaleMethod.Size = New System.Drawing.Size(112, 19)
        Me.cmbSaleMethod.TabIndex = 42
        '
        'lblSaleMethod
        '
        Me.lblSaleMethod.AutoSize = True
        Me.lblSaleMethod.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblSaleMethod.Location = New System.Drawing.Point(0, 4)
        Me.lblSaleMethod.Name = "lblSaleMethod"
        Me.lblSaleMethod.Size = New System.Drawing.Size(65, 12)
        Me.lblSaleMethod.TabIndex = 43
        Me.lblSaleMethod.Text = "销售方式："
        '
        'grbLadder
        '
        Me.grbLadder.BackColor = System.Drawing.Color.Transparent
        Me.grbLadder.Controls.Add(Me.pnlLadder1)
        Me.grbLadder.Controls.Add(Me.pnlLadder2)
        Me.grbLadder.Controls.Add(Me.pnlLadder3)
        Me.grbLadder.Controls.Add(Me.pnlLadder4)
        Me.grbLadder.Location = New System.Drawing.Point(18, 672)
        Me.grbLadder.Name = "grbLadder"
        Me.grbLadder.Size = New System.Drawing.Size(432, 16)
        Me.grbLadder.TabIndex = 1
        Me.grbLadder.TabStop = False
        Me.grbLadder.Visible = False
        '
        'pnlLadder1
        '
        Me.pnlLadder1.Controls.Add(Me.txtLadder1_1)
        Me.pnlLadder1.Controls.Add(Me.txtLadder1_2)
        Me.pnlLadder1.Controls.Add(Me.Label6)
        Me.pnlLadder1.Location = New System.Drawing.Point(16, 15)
        Me.pnlLadder1.Name = "pnlLadder1"
        Me.pnlLadder1.Size = New System.Drawing.Size(184, 24)
        Me.pnlLadder1.TabIndex = 1
        '
        'txtLadder1_1
        '
        Me.txtLadder1_1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtLadder1_1.Location = New System.Drawing.Point(32, 2)
        Me.txtLadder1_1.Name = "txtLadder1_1"
        Me.txtLadder1_1.Size = New System.Drawing.Size(32, 21)
        Me.txtLadder1_1.TabIndex = 2
        Me.txtLadder1_1.Tag = "0"
        Me.txtLadder1_1.WordWrap = False
        '
        'txtLadder1_2
        '
        Me.txtLadder1_2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtLadder1_2.Location = New System.Drawing.Point(104, 2)
        Me.txtLadder1_2.Name = "txtLadder1_2"
        Me.txtLadder1_2.Size = New System.Drawing.Size(32, 21)
        Me.txtLadder1_2.TabIndex = 3
        Me.txtLadder1_2.Tag = "1"
        Me.txtLadder1_2.WordWrap = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label6.Location = New System.Drawing.Point(72, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(105, 15)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "至          天"
        '
        'pnlLadder2
        '
        Me.pnlLadder2.Controls.Add(Me.txtLadder2_1)
        Me.pnlLadder2.Controls.Add(Me.txtLadder2_2)
        Me.pnlLadder2.Controls.Add(Me.Label7)
        Me.pnlLadder2.Location = New System.Drawing.Point(216, 14)
        Me.pnlLadder2.Name = "pnlLadder2"
        Me.pnlLadder2.Size = New System.Drawing.Size(184, 24)
        Me.pnlLadder2.TabIndex = 2
        '
        'txtLadder2_1
        '
        Me.txtLadder2_1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtLadder2_1.Location = New System.Drawing.Point(32, 2)
        Me.txtLadder2_1.Name = "txtLadder2_1"
        Me.txtLadder2_1.Size = New System.Drawing.Size(32, 21)
        Me.txtLadder2_1.TabIndex = 2
        Me.txtLadder2_1.Tag = "2"
        Me.txtLadder2_1.WordWrap = False
        '
        'txtLadder2_2
        '
        Me.txtLadder2_2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtLadder2_2.Location = New System.Drawing.Point(104, 2)
        Me.txtLadder2_2.Name = "txtLadder2_2"
        Me.txtLadder2_2.Size = New System.Drawing.Size(32, 21)
        Me.txtLadder2_2.TabIndex = 3
        Me.txtLadder2_2.Tag = "3"
        Me.txtLadder2_2.WordWrap = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label7.Location = New System.Drawing.Point(72, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 15)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "至          天"
        '
        'pnlLadder3
        '
        Me.pnlLadder3.Controls.Add(Me.txtLadder3_1)
        Me.pnlLadder3.Controls.Add(Me.txtLadder3_2)
        Me.pnlLadder3.Controls.Add(Me.Label8)
        Me.pnlLadder3.Location = New System.Drawing.Point(16, 47)
        Me.pnlLadder3.Name = "pnlLadder3"
        Me.pnlLadder3.Size = New System.Drawing.Size(184, 24)
        Me.pnlLadder3.TabIndex = 3
        '
        'txtLadder3_1
        '
        Me.txtLadder3_1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtLadder3_1.Location = New System.Drawing.Point(32, 2)
        Me.txtLadder3_1.Name = "txtLadder3_1"
        Me.txtLadder3_1.Size = New System.Drawing.Size(32, 21)
        Me.txtLadder3_1.TabIndex = 2
        Me.txtLadder3_1.Tag = "4"
        Me.txtLadder3_1.WordWrap = False
        '
        'txtLadder3_2
        '
        Me.txtLadder3_2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtLadder3_2.Location = New System.Drawing.Point(104, 2)
        Me.txtLadder3_2.Name = "txtLadder3_2"
        Me.txtLadder3_2.Size = New System.Drawing.Size(32, 21)
        Me.txtLadder3_2.TabIndex = 3
        Me.txtLadder3_2.Tag = "5"
        Me.txtLadder3_2.WordWrap = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label8.Location = New System.Drawing.Point(72, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 15)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "至          天"
        '
        'pnlLadder4
        '
        Me.pnlLadder4.Controls.Add(Me.txtLadder4_1)
        Me.pnlLadder4.Controls.Add(Me.txtLadder4_2)
        Me.pnlLadder4.Controls.Add(Me.Label9)
        Me.pnlLadder4.Location = New System.Drawing.Point(216, 46)
        Me.pnlLadder4.Name = "pnlLadder4"
        Me.pnlLadder4.Size = New System.Drawing.Size(184, 24)
        Me.pnlLadder4.TabIndex = 4
        '
        'txtLadder4_1
        '
        Me.txtLadder4_1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtLadder4_1.Location = New System.Drawing.Point(32, 2)
        Me.txtLadder4_1.Name = "txtLadder4_1"
        Me.txtLadder4_1.Size = New System.Drawing.Size(32, 21)
        Me.txtLadder4_1.TabIndex = 2
        Me.txtLadder4_1.Tag = "6"
        Me.txtLadder4_1.WordWrap = False
        '
        'txtLadder4_2
        '
        Me.txtLadder4_2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtLadder4_2.Location = New System.Drawing.Point(104, 2)
        Me.txtLadder4_2.Name = "txtLadder4_2"
        Me.txtLadder4_2.Size = New System.Drawing.Size(32, 21)
        Me.txtLadder4_2.TabIndex = 3
        Me.txtLadder4_2.Tag = "7"
        Me.txtLadder4_2.WordWrap = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label9.Location = New System.Drawing.Point(72, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 15)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "至          天"
        '
        'pnlPayStat
        '
        Me.pnlPayStat.Controls.Add(Me.cmbPayStatID)
        Me.pnlPayStat.Controls.Add(Me.lblPayStat)
        Me.pnlPayStat.Location = New System.Drawing.Point(214, 93)
        Me.pnlPayStat.Name = "pnlPayStat"
        Me.pnlPayStat.Size = New System.Drawing.Size(180, 22)
        Me.pnlPayStat.TabIndex = 11
        Me.pnlPayStat.Visible = False
        '
        'cmbPayStatID
        '
        Me.cmbPayStatID.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPayStatID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayStatID.Items.AddRange(New Object() {"全部", "已收款", "部分收款", "未收款"})
        Me.cmbPayStatID.Location = New System.Drawing.Point(70, 0)
        Me.cmbPayStatID.Name = "cmbPayStatID"
        Me.cmbPayStatID.Size = New System.Drawing.Size(110, 19)
        Me.cmbPayStatID.TabIndex = 42
        '
        'lblPayStat
        '
        Me.lblPayStat.AutoSize = True
        Me.lblPayStat.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblPayStat.Location = New System.Drawing.Point(0, 4)
        Me.lblPayStat.Name = "lblPayStat"
        Me.lblPayStat.Size = New System.Drawing.Size(65, 12)
        Me.lblPayStat.TabIndex = 43
        Me.lblPayStat.Text = "收款标记："
        '
        'pnlClientScope
        '
        Me.pnlClientScope.Controls.Add(Me.cmbClientScope)
        Me.pnlClientScope.Controls.Add(Me.lblClientScope)
        Me.pnlClientScope.Location = New System.Drawing.Point(184, 288)
        Me.pnlClientScope.Name = "pnlClientScope"
        Me.pnlClientScope.Size = New System.Drawing.Size(180, 22)
        Me.pnlClientScope.TabIndex = 80
        '
        'cmbClientScope
        '
        Me.cmbClientScope.BackColor = System.Drawing.SystemColors.Window
        Me.cmbClientScope.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClientScope.Items.AddRange(New Object() {"仅当前级单位", "当前单位及直属下级", "当前单位及所有下级"})
        Me.cmbClientScope.Location = New System.Drawing.Point(70, 0)
        Me.cmbClientScope.Name = "cmbClientScope"
        Me.cmbClientScope.Size = New System.Drawing.Size(112, 19)
        Me.cmbClientScope.TabIndex = 43
        '
        'lblClientScope
        '
        Me.lblClientScope.AutoSize = True
        Me.lblClientScope.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblClientScope.Location = New System.Drawing.Point(0, 4)
        Me.lblClientScope.Name = "lblClientScope"
        Me.lblClientScope.Size = New System.Drawing.Size(65, 12)
        Me.lblClientScope.TabIndex = 0
        Me.lblClientScope.Text = "客户范围："
        '
        'pnlAccDisStyle
        '
        Me.pnlAccDisStyle.Controls.Add(Me.cmbAccDisStyle)
        Me.pnlAccDisStyle.Controls.Add(Me.lblAccDisStyle)
        Me.pnlAccDisStyle.Location = New System.Drawing.Point(224, 456)
        Me.pnlAccDisStyle.Name = "pnlAccDisStyle"
        Me.pnlAccDisStyle.Size = New System.Drawing.Size(180, 22)
        Me.pnlAccDisStyle.TabIndex = 81
        '
        'cmbAccDisStyle
        '
        Me.cmbAccDisStyle.BackColor = System.Drawing.SystemColors.Window
        Me.cmbAccDisStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccDisStyle.Items.AddRange(New Object() {"个人列表", "科目列表"})
        Me.cmbAccDisStyle.Location = New System.Drawing.Point(70, 0)
        Me.cmbAccDisStyle.Name = "cmbAccDisStyle"
        Me.cmbAccDisStyle.Size = New System.Drawing.Size(112, 19)
        Me.cmbAccDisStyle.TabIndex = 43
        '
        'lblAccDisStyle
        '
        Me.lblAccDisStyle.AutoSize = True
        Me.lblAccDisStyle.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblAccDisStyle.Location = New System.Drawing.Point(0, 4)
        Me.lblAccDisStyle.Name = "lblAccDisStyle"
        Me.lblAccDisStyle.Size = New System.Drawing.Size(65, 12)
        Me.lblAccDisStyle.TabIndex = 0
        Me.lblAccDisStyle.Text = "显示样式："
        '
        'pnlEmpName
        '
        Me.pnlEmpName.Controls.Add(Me.txtEmpName)
        Me.pnlEmpName.Controls.Add(Me.lblEmpName)
        Me.pnlEmpName.Location = New System.Drawing.Point(203, 259)
        Me.pnlEmpName.Name = "pnlEmpName"
        Me.pnlEmpName.Size = New System.Drawing.Size(180, 22)
        Me.pnlEmpName.TabIndex = 100
        Me.pnlEmpName.Visible = False
        '
        'txtEmpName
        '
        Me.txtEmpName.Location = New System.Drawing.Point(70, 0)
        Me.txtEmpName.Name = "txtEmpName"
        Me.txtEmpName.Size = New System.Drawing.Size(110, 20)
        Me.txtEmpName.TabIndex = 1
        '
        'lblEmpName
        '
        Me.lblEmpName.AutoSize = True
        Me.lblEmpName.Location = New System.Drawing.Point(0, 4)
        Me.lblEmpName.Name = "lblEmpName"
        Me.lblEmpName.Size = New System.Drawing.Size(50, 11)
        Me.lblEmpName.TabIndex = 0
        Me.lblEmpName.Text = "姓  名："
        '
        'chkStatPresent
        '
        Me.chkStatPresent.AutoSize = True
        Me.chkStatPresent.Location = New System.Drawing.Point(105, 3)
        Me.chkStatPresent.Name = "chkStatPresent"
        Me.chkStatPresent.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkStatPresent.Size = New System.Drawing.Size(15, 14)
        Me.chkStatPresent.TabIndex = 201
        '
        'pnlStatPresent
        '
        Me.pnlStatPresent.Controls.Add(Me.lblStatPresent)
        Me.pnlStatPresent.Controls.Add(Me.chkStatPresent)
        Me.pnlStatPresent.Location = New System.Drawing.Point(218, 203)
        Me.pnlStatPresent.Name = "pnlStatPresent"
        Me.pnlStatPresent.Size = New System.Drawing.Size(180, 22)
        Me.pnlStatPresent.TabIndex = 202
        '
        'lblStatPresent
        '
        Me.lblStatPresent.AutoSize = True
        Me.lblStatPresent.Location = New System.Drawing.Point(-2, 5)
        Me.lblStatPresent.Name = "lblStatPresent"
        Me.lblStatPresent.Size = New System.Drawing.Size(93, 11)
        Me.lblStatPresent.TabIndex = 202
        Me.lblStatPresent.Text = "只统计赠送部分："
        '
        'pnlJEndQty
        '
        Me.pnlJEndQty.Controls.Add(Me.lblShow)
        Me.pnlJEndQty.Controls.Add(Me.txtJEndQty)
        Me.pnlJEndQty.Controls.Add(Me.cmbJEndQty)
        Me.pnlJEndQty.Controls.Add(Me.lblJEndQty)
        Me.pnlJEndQty.Location = New System.Drawing.Point(205, 729)
        Me.pnlJEndQty.Name = "pnlJEndQty"
        Me.pnlJEndQty.Size = New System.Drawing.Size(189, 23)
        Me.pnlJEndQty.TabIndex = 203
        Me.pnlJEndQty.Visible = False
        '
        'lblShow
        '
        Me.lblShow.AutoSize = True
        Me.lblShow.Location = New System.Drawing.Point(166, 5)
        Me.lblShow.Name = "lblShow"
        Me.lblShow.Size = New System.Drawing.Size(16, 11)
        Me.lblShow.TabIndex = 3
        Me.lblShow.Text = "分"
        '
        'txtJEndQty
        '
        Me.txtJEndQty.Location = New System.Drawing.Point(115, 1)
        Me.txtJEndQty.Name = "txtJEndQty"
        Me.txtJEndQty.Size = New System.Drawing.Size(44, 20)
        Me.txtJEndQty.TabIndex = 2
        '
        'cmbJEndQty
        '
        Me.cmbJEndQty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJEndQty.FormattingEnabled = True
        Me.cmbJEndQty.Items.AddRange(New Object() {">=", "<=", "=", "全部"})
        Me.cmbJEndQty.Location = New System.Drawing.Point(69, 1)
        Me.cmbJEndQty.Name = "cmbJEndQty"
        Me.cmbJEndQty.Size = New System.Drawing.Size(40, 19)
        Me.cmbJEndQty.TabIndex = 1
        '
        'lblJEndQty
        '
        Me.lblJEndQty.AutoSize = True
        Me.lblJEndQty.Location = New System.Drawing.Point(2, 5)
        Me.lblJEndQty.Name = "lblJEndQty"
        Me.lblJEndQty.Size = New System.Drawing.Size(60, 11)
        Me.lblJEndQty.TabIndex = 0
        Me.lblJEndQty.Text = "会员积分："
        '
        'pnlMemberStatus
        '
        Me.pnlMemberStatus.Controls.Add(Me.cmbMemberStatus)
        Me.pnlMemberStatus.Controls.Add(Me.lblMemberStatus)
        Me.pnlMemberStatus.Location = New System.Drawing.Point(14, 742)
        Me.pnlMemberStatus.Name = "pnlMemberStatus"
        Me.pnlMemberStatus.Size = New System.Drawing.Size(185, 28)
        Me.pnlMemberStatus.TabIndex = 204
        Me.pnlMemberStatus.Visible = False
        '
        'cmbMemberStatus
        '
        Me.cmbMemberStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMemberStatus.FormattingEnabled = True
        Me.cmbMemberStatus.Items.AddRange(New Object() {"已使用", "已发放", "领用中", "未使用", "停用", "挂失", "作废", "换卡", "全部"})
        Me.cmbMemberStatus.Location = New System.Drawing.Point(70, 5)
        Me.cmbMemberStatus.Name = "cmbMemberStatus"
        Me.cmbMemberStatus.Size = New System.Drawing.Size(112, 19)
        Me.cmbMemberStatus.TabIndex = 1
        '
        'lblMemberStatus
        '
        Me.lblMemberStatus.AutoSize = True
        Me.lblMemberStatus.Location = New System.Drawing.Point(1, 9)
        Me.lblMemberStatus.Name = "lblMemberStatus"
        Me.lblMemberStatus.Size = New System.Drawing.Size(60, 11)
        Me.lblMemberStatus.TabIndex = 0
        Me.lblMemberStatus.Text = "会员状态："
        '
        'pnlGoodsFreeze
        '
        Me.pnlGoodsFreeze.Controls.Add(Me.txtGoodsFreeze)
        Me.pnlGoodsFreeze.Controls.Add(Me.lblGoodsFreeze)
        Me.pnlGoodsFreeze.Location = New System.Drawing.Point(205, 755)
        Me.pnlGoodsFreeze.Name = "pnlGoodsFreeze"
        Me.pnlGoodsFreeze.Size = New System.Drawing.Size(180, 22)
        Me.pnlGoodsFreeze.TabIndex = 205
        Me.tipUISupport.SetToolTip(Me.pnlGoodsFreeze, "使用货品货品名称全模糊查找")
        Me.pnlGoodsFreeze.Visible = False
        '
        'txtGoodsFreeze
        '
        Me.txtGoodsFreeze.Location = New System.Drawing.Point(70, 0)
        Me.txtGoodsFreeze.Name = "txtGoodsFreeze"
        Me.txtGoodsFreeze.Size = New System.Drawing.Size(110, 20)
        Me.txtGoodsFreeze.TabIndex = 3
        Me.tipUISupport.SetToolTip(Me.txtGoodsFreeze, "使用货品名称全模糊查找")
        '
        'lblGoodsFreeze
        '
        Me.lblGoodsFreeze.AutoSize = True
        Me.lblGoodsFreeze.Location = New System.Drawing.Point(0, 4)
        Me.lblGoodsFreeze.Name = "lblGoodsFreeze"
        Me.lblGoodsFreeze.Size = New System.Drawing.Size(60, 11)
        Me.lblGoodsFreeze.TabIndex = 0
        Me.lblGoodsFreeze.Text = "货品名称："
        Me.tipUISupport.SetToolTip(Me.lblGoodsFreeze, "使用货品名称全模糊查找")
        '
        'pnlCredenceType
        '
        Me.pnlCredenceType.Controls.Add(Me.btnCredenceType)
        Me.pnlCredenceType.Controls.Add(Me.idxCredenceType)
        Me.pnlCredenceType.Controls.Add(Me.lblCredenceType)
        Me.pnlCredenceType.Location = New System.Drawing.Point(15, 766)
        Me.pnlCredenceType.Name = "pnlCredenceType"
        Me.pnlCredenceType.Size = New System.Drawing.Size(184, 22)
        Me.pnlCredenceType.TabIndex = 206
        Me.pnlCredenceType.Visible = False
        '
        'btnCredenceType
        '
        Me.btnCredenceType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCredenceType.Image = CType(resources.GetObject("btnCredenceType.Image"), System.Drawing.Image)
        Me.btnCredenceType.Location = New System.Drawing.Point(160, 0)
        Me.btnCredenceType.Name = "btnCredenceType"
        Me.btnCredenceType.Size = New System.Drawing.Size(20, 20)
        Me.btnCredenceType.TabIndex = 27
        Me.btnCredenceType.TabStop = False
        '
        'idxCredenceType
        '
        Me.idxCredenceType.BackColor = System.Drawing.SystemColors.Window
        Me.idxCredenceType.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxCredenceType.Location = New System.Drawing.Point(70, 0)
        Me.idxCredenceType.Name = "idxCredenceType"
        Me.idxCredenceType.Size = New System.Drawing.Size(110, 21)
        Me.idxCredenceType.TabIndex = 1
        Me.tipUISupport.SetToolTip(Me.idxCredenceType, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxCredenceType.WordWrap = False
        '
        'lblCredenceType
        '
        Me.lblCredenceType.AutoSize = True
        Me.lblCredenceType.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblCredenceType.Location = New System.Drawing.Point(0, 4)
        Me.lblCredenceType.Name = "lblCredenceType"
        Me.lblCredenceType.Size = New System.Drawing.Size(65, 12)
        Me.lblCredenceType.TabIndex = 0
        Me.lblCredenceType.Text = "凭证类型："
        '
        'pnlMemSort
        '
        Me.pnlMemSort.Controls.Add(Me.cmbMemSort)
        Me.pnlMemSort.Controls.Add(Me.Label4)
        Me.pnlMemSort.Location = New System.Drawing.Point(205, 688)
        Me.pnlMemSort.Name = "pnlMemSort"
        Me.pnlMemSort.Size = New System.Drawing.Size(180, 22)
        Me.pnlMemSort.TabIndex = 207
        Me.pnlMemSort.Visible = False
        '
        'cmbMemSort
        '
        Me.cmbMemSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMemSort.FormattingEnabled = True
        Me.cmbMemSort.Items.AddRange(New Object() {"消费金额", "消费积分"})
        Me.cmbMemSort.Location = New System.Drawing.Point(69, 1)
        Me.cmbMemSort.Name = "cmbMemSort"
        Me.cmbMemSort.Size = New System.Drawing.Size(96, 19)
        Me.cmbMemSort.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(0, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 11)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "排序规则："
        '
        'pnlNotIncludeGain
        '
        Me.pnlNotIncludeGain.Controls.Add(Me.chkNotIncludeGain)
        Me.pnlNotIncludeGain.Location = New System.Drawing.Point(287, 755)
        Me.pnlNotIncludeGain.Name = "pnlNotIncludeGain"
        Me.pnlNotIncludeGain.Size = New System.Drawing.Size(175, 27)
        Me.pnlNotIncludeGain.TabIndex = 208
        Me.pnlNotIncludeGain.Visible = False
        '
        'chkNotIncludeGain
        '
        Me.chkNotIncludeGain.AutoSize = True
        Me.chkNotIncludeGain.Location = New System.Drawing.Point(6, 3)
        Me.chkNotIncludeGain.Name = "chkNotIncludeGain"
        Me.chkNotIncludeGain.Size = New System.Drawing.Size(145, 15)
        Me.chkNotIncludeGain.TabIndex = 4
        Me.chkNotIncludeGain.Text = "不包括结转本年利润凭证"
        '
        'pnlJMultiColName
        '
        Me.pnlJMultiColName.Controls.Add(Me.cmbJMultiColName)
        Me.pnlJMultiColName.Controls.Add(Me.lblJMultiColName)
        Me.pnlJMultiColName.Location = New System.Drawing.Point(314, 368)
        Me.pnlJMultiColName.Name = "pnlJMultiColName"
        Me.pnlJMultiColName.Size = New System.Drawing.Size(180, 22)
        Me.pnlJMultiColName.TabIndex = 209
        Me.pnlJMultiColName.Visible = False
        '
        'cmbJMultiColName
        '
        Me.cmbJMultiColName.BackColor = System.Drawing.SystemColors.Window
        Me.cmbJMultiColName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJMultiColName.Location = New System.Drawing.Point(70, 0)
        Me.cmbJMultiColName.Name = "cmbJMultiColName"
        Me.cmbJMultiColName.Size = New System.Drawing.Size(112, 19)
        Me.cmbJMultiColName.TabIndex = 42
        '
        'lblJMultiColName
        '
        Me.lblJMultiColName.AutoSize = True
        Me.lblJMultiColName.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJMultiColName.Location = New System.Drawing.Point(0, 4)
        Me.lblJMultiColName.Name = "lblJMultiColName"
        Me.lblJMultiColName.Size = New System.Drawing.Size(65, 12)
        Me.lblJMultiColName.TabIndex = 43
        Me.lblJMultiColName.Text = "多 栏 账："
        '
        'pnlServiceDate
        '
        Me.pnlServiceDate.Controls.Add(Me.lblServiceMonth)
        Me.pnlServiceDate.Controls.Add(Me.nudServiceDate)
        Me.pnlServiceDate.Controls.Add(Me.lblServiceDate)
        Me.pnlServiceDate.Location = New System.Drawing.Point(242, 335)
        Me.pnlServiceDate.Name = "pnlServiceDate"
        Me.pnlServiceDate.Size = New System.Drawing.Size(206, 28)
        Me.pnlServiceDate.TabIndex = 210
        Me.pnlServiceDate.Visible = False
        '
        'lblServiceMonth
        '
        Me.lblServiceMonth.AutoSize = True
        Me.lblServiceMonth.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblServiceMonth.Location = New System.Drawing.Point(128, 8)
        Me.lblServiceMonth.Name = "lblServiceMonth"
        Me.lblServiceMonth.Size = New System.Drawing.Size(17, 12)
        Me.lblServiceMonth.TabIndex = 4
        Me.lblServiceMonth.Text = "月"
        '
        'nudServiceDate
        '
        Me.nudServiceDate.Location = New System.Drawing.Point(70, 3)
        Me.nudServiceDate.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudServiceDate.Name = "nudServiceDate"
        Me.nudServiceDate.Size = New System.Drawing.Size(52, 20)
        Me.nudServiceDate.TabIndex = 3
        Me.nudServiceDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudServiceDate.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblServiceDate
        '
        Me.lblServiceDate.AutoSize = True
        Me.lblServiceDate.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblServiceDate.Location = New System.Drawing.Point(-1, 8)
        Me.lblServiceDate.Name = "lblServiceDate"
        Me.lblServiceDate.Size = New System.Drawing.Size(65, 12)
        Me.lblServiceDate.TabIndex = 2
        Me.lblServiceDate.Text = "保 修 期："
        '
        'pnlJAux1
        '
        Me.pnlJAux1.Controls.Add(Me.btnJAux1)
        Me.pnlJAux1.Controls.Add(Me.idxJAux1)
        Me.pnlJAux1.Controls.Add(Me.lblJAux1)
        Me.pnlJAux1.Location = New System.Drawing.Point(377, 729)
        Me.pnlJAux1.Name = "pnlJAux1"
        Me.pnlJAux1.Size = New System.Drawing.Size(184, 22)
        Me.pnlJAux1.TabIndex = 207
        Me.pnlJAux1.Visible = False
        '
        'btnJAux1
        '
        Me.btnJAux1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJAux1.Image = CType(resources.GetObject("btnJAux1.Image"), System.Drawing.Image)
        Me.btnJAux1.Location = New System.Drawing.Point(160, 0)
        Me.btnJAux1.Name = "btnJAux1"
        Me.btnJAux1.Size = New System.Drawing.Size(20, 20)
        Me.btnJAux1.TabIndex = 27
        Me.btnJAux1.TabStop = False
        '
        'idxJAux1
        '
        Me.idxJAux1.BackColor = System.Drawing.SystemColors.Window
        Me.idxJAux1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJAux1.Location = New System.Drawing.Point(70, 0)
        Me.idxJAux1.Name = "idxJAux1"
        Me.idxJAux1.Size = New System.Drawing.Size(110, 21)
        Me.idxJAux1.TabIndex = 1
        Me.tipUISupport.SetToolTip(Me.idxJAux1, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJAux1.WordWrap = False
        '
        'lblJAux1
        '
        Me.lblJAux1.AutoSize = True
        Me.lblJAux1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJAux1.Location = New System.Drawing.Point(0, 4)
        Me.lblJAux1.Name = "lblJAux1"
        Me.lblJAux1.Size = New System.Drawing.Size(59, 12)
        Me.lblJAux1.TabIndex = 0
        Me.lblJAux1.Text = "项   目："
        '
        'pnlOrientation
        '
        Me.pnlOrientation.Controls.Add(Me.lblOrientation)
        Me.pnlOrientation.Controls.Add(Me.rdbAll)
        Me.pnlOrientation.Controls.Add(Me.rdbCredit)
        Me.pnlOrientation.Controls.Add(Me.rdbDebit)
        Me.pnlOrientation.Location = New System.Drawing.Point(272, 493)
        Me.pnlOrientation.Name = "pnlOrientation"
        Me.pnlOrientation.Size = New System.Drawing.Size(180, 22)
        Me.pnlOrientation.TabIndex = 224
        Me.pnlOrientation.Visible = False
        '
        'lblOrientation
        '
        Me.lblOrientation.AutoSize = True
        Me.lblOrientation.Location = New System.Drawing.Point(3, 6)
        Me.lblOrientation.Name = "lblOrientation"
        Me.lblOrientation.Size = New System.Drawing.Size(38, 11)
        Me.lblOrientation.TabIndex = 3
        Me.lblOrientation.Text = "方向："
        '
        'rdbAll
        '
        Me.rdbAll.AutoSize = True
        Me.rdbAll.Checked = True
        Me.rdbAll.Location = New System.Drawing.Point(54, 4)
        Me.rdbAll.Name = "rdbAll"
        Me.rdbAll.Size = New System.Drawing.Size(45, 15)
        Me.rdbAll.TabIndex = 2
        Me.rdbAll.TabStop = True
        Me.rdbAll.Text = "全部"
        Me.rdbAll.UseVisualStyleBackColor = True
        '
        'rdbCredit
        '
        Me.rdbCredit.AutoSize = True
        Me.rdbCredit.Location = New System.Drawing.Point(144, 4)
        Me.rdbCredit.Name = "rdbCredit"
        Me.rdbCredit.Size = New System.Drawing.Size(34, 15)
        Me.rdbCredit.TabIndex = 1
        Me.rdbCredit.Text = "贷"
        Me.rdbCredit.UseVisualStyleBackColor = True
        '
        'rdbDebit
        '
        Me.rdbDebit.AutoSize = True
        Me.rdbDebit.Location = New System.Drawing.Point(103, 4)
        Me.rdbDebit.Name = "rdbDebit"
        Me.rdbDebit.Size = New System.Drawing.Size(34, 15)
        Me.rdbDebit.TabIndex = 0
        Me.rdbDebit.Text = "借"
        Me.rdbDebit.UseVisualStyleBackColor = True
        '
        'pnlJUseStateID
        '
        Me.pnlJUseStateID.Controls.Add(Me.lblJUseStateID)
        Me.pnlJUseStateID.Controls.Add(Me.idxJUseStateID)
        Me.pnlJUseStateID.Location = New System.Drawing.Point(186, 569)
        Me.pnlJUseStateID.Margin = New System.Windows.Forms.Padding(10)
        Me.pnlJUseStateID.Name = "pnlJUseStateID"
        Me.pnlJUseStateID.Size = New System.Drawing.Size(180, 21)
        Me.pnlJUseStateID.TabIndex = 201
        Me.pnlJUseStateID.Visible = False
        '
        'lblJUseStateID
        '
        Me.lblJUseStateID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJUseStateID.Location = New System.Drawing.Point(0, 0)
        Me.lblJUseStateID.Name = "lblJUseStateID"
        Me.lblJUseStateID.Size = New System.Drawing.Size(70, 21)
        Me.lblJUseStateID.TabIndex = 19
        Me.lblJUseStateID.Text = "使用状态："
        Me.lblJUseStateID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'idxJUseStateID
        '
        Me.idxJUseStateID.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJUseStateID.IsPass = False
        Me.idxJUseStateID.Location = New System.Drawing.Point(70, 0)
        Me.idxJUseStateID.Margin = New System.Windows.Forms.Padding(0)
        Me.idxJUseStateID.Name = "idxJUseStateID"
        Me.idxJUseStateID.NotForField = False
        Me.idxJUseStateID.Size = New System.Drawing.Size(110, 20)
        Me.idxJUseStateID.TabIndex = 20
        Me.idxJUseStateID.uAppendCondition = "JFunctionID = 30168"
        Me.idxJUseStateID.uButton = True
        Me.idxJUseStateID.uCodeField = "JClassCode"
        Me.idxJUseStateID.uFieldsColCaption = "JID, 分类编号, 分类名称"
        Me.idxJUseStateID.uFieldsColName = "JID, JClassCode, JClassName"
        Me.idxJUseStateID.uNameField = "JClassName"
        Me.idxJUseStateID.uTableName = "TFixAssetClass"
        Me.idxJUseStateID.uValue = 0
        Me.idxJUseStateID.WatermarkColor = System.Drawing.Color.Empty
        Me.idxJUseStateID.WatermarkText = Nothing
        '
        'pnlJFixClassID
        '
        Me.pnlJFixClassID.Controls.Add(Me.lblJFixClassID)
        Me.pnlJFixClassID.Controls.Add(Me.idxJFixClassID)
        Me.pnlJFixClassID.Location = New System.Drawing.Point(182, 405)
        Me.pnlJFixClassID.Margin = New System.Windows.Forms.Padding(10)
        Me.pnlJFixClassID.Name = "pnlJFixClassID"
        Me.pnlJFixClassID.Size = New System.Drawing.Size(180, 21)
        Me.pnlJFixClassID.TabIndex = 202
        Me.pnlJFixClassID.Visible = False
        '
        'lblJFixClassID
        '
        Me.lblJFixClassID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJFixClassID.Location = New System.Drawing.Point(0, 0)
        Me.lblJFixClassID.Name = "lblJFixClassID"
        Me.lblJFixClassID.Size = New System.Drawing.Size(70, 21)
        Me.lblJFixClassID.TabIndex = 6
        Me.lblJFixClassID.Text = "资产分类："
        Me.lblJFixClassID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'idxJFixClassID
        '
        Me.idxJFixClassID.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJFixClassID.IsPass = False
        Me.idxJFixClassID.Location = New System.Drawing.Point(70, 0)
        Me.idxJFixClassID.Name = "idxJFixClassID"
        Me.idxJFixClassID.NotForField = False
        Me.idxJFixClassID.Size = New System.Drawing.Size(110, 20)
        Me.idxJFixClassID.TabIndex = 7
        Me.idxJFixClassID.uAppendCondition = "JFunctionID = 30165"
        Me.idxJFixClassID.uButton = True
        Me.idxJFixClassID.uCodeField = "JClassCode"
        Me.idxJFixClassID.uFieldsColCaption = "JID, 分类编号, 分类名称"
        Me.idxJFixClassID.uFieldsColName = "JID, JClassCode, JClassName"
        Me.idxJFixClassID.uNameField = "JClassName"
        Me.idxJFixClassID.uTableName = "TFixAssetClass"
        Me.idxJFixClassID.uValue = 0
        Me.idxJFixClassID.WatermarkColor = System.Drawing.Color.Empty
        Me.idxJFixClassID.WatermarkText = Nothing
        '
        'pnlJDepreciationMethod
        '
        Me.pnlJDepreciationMethod.Controls.Add(Me.cmbJDepreciationMethod)
        Me.pnlJDepreciationMethod.Controls.Add(Me.lblJDepreciationMethod)
        Me.pnlJDepreciationMethod.Location = New System.Drawing.Point(186, 542)
        Me.pnlJDepreciationMethod.Margin = New System.Windows.Forms.Padding(14)
        Me.pnlJDepreciationMethod.Name = "pnlJDepreciationMethod"
        Me.pnlJDepreciationMethod.Size = New System.Drawing.Size(180, 21)
        Me.pnlJDepreciationMethod.TabIndex = 203
        Me.pnlJDepreciationMethod.Visible = False
        '
        'cmbJDepreciationMethod
        '
        Me.cmbJDepreciationMethod.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmbJDepreciationMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJDepreciationMethod.DropDownWidth = 110
        Me.cmbJDepreciationMethod.FormattingEnabled = True
        Me.cmbJDepreciationMethod.Items.AddRange(New Object() {"全部", "不计提折旧", "年限平均法", "工作量法", "双倍余额递减法", "年数总和法"})
        Me.cmbJDepreciationMethod.Location = New System.Drawing.Point(70, 0)
        Me.cmbJDepreciationMethod.Margin = New System.Windows.Forms.Padding(0)
        Me.cmbJDepreciationMethod.Name = "cmbJDepreciationMethod"
        Me.cmbJDepreciationMethod.Size = New System.Drawing.Size(110, 19)
        Me.cmbJDepreciationMethod.TabIndex = 5
        '
        'lblJDepreciationMethod
        '
        Me.lblJDepreciationMethod.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJDepreciationMethod.Location = New System.Drawing.Point(0, 0)
        Me.lblJDepreciationMethod.Name = "lblJDepreciationMethod"
        Me.lblJDepreciationMethod.Size = New System.Drawing.Size(70, 21)
        Me.lblJDepreciationMethod.TabIndex = 29
        Me.lblJDepreciationMethod.Text = "折旧方法："
        Me.lblJDepreciationMethod.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJFixAssetID
        '
        Me.pnlJFixAssetID.Controls.Add(Me.lblJFixAssetID)
        Me.pnlJFixAssetID.Controls.Add(Me.idxJFixAssetID)
        Me.pnlJFixAssetID.Location = New System.Drawing.Point(182, 491)
        Me.pnlJFixAssetID.Margin = New System.Windows.Forms.Padding(15)
        Me.pnlJFixAssetID.Name = "pnlJFixAssetID"
        Me.pnlJFixAssetID.Size = New System.Drawing.Size(180, 21)
        Me.pnlJFixAssetID.TabIndex = 204
        Me.pnlJFixAssetID.Visible = False
        '
        'lblJFixAssetID
        '
        Me.lblJFixAssetID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJFixAssetID.Location = New System.Drawing.Point(0, 0)
        Me.lblJFixAssetID.Name = "lblJFixAssetID"
        Me.lblJFixAssetID.Size = New System.Drawing.Size(70, 21)
        Me.lblJFixAssetID.TabIndex = 0
        Me.lblJFixAssetID.Text = "固定资产："
        Me.lblJFixAssetID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'idxJFixAssetID
        '
        Me.idxJFixAssetID.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJFixAssetID.IsPass = False
        Me.idxJFixAssetID.Location = New System.Drawing.Point(70, 0)
        Me.idxJFixAssetID.Margin = New System.Windows.Forms.Padding(0)
        Me.idxJFixAssetID.Name = "idxJFixAssetID"
        Me.idxJFixAssetID.NotForField = False
        Me.idxJFixAssetID.Size = New System.Drawing.Size(110, 20)
        Me.idxJFixAssetID.TabIndex = 1
        Me.idxJFixAssetID.uAppendCondition = ""
        Me.idxJFixAssetID.uButton = True
        Me.idxJFixAssetID.uCodeField = "JAssetCode"
        Me.idxJFixAssetID.uFieldsColCaption = "JID,资产编号,资产名称"
        Me.idxJFixAssetID.uFieldsColName = "JID,JAssetCode,JAssetName"
        Me.idxJFixAssetID.uNameField = "JAssetName"
        Me.idxJFixAssetID.uTableName = "TFixAsset"
        Me.idxJFixAssetID.uValue = 0
        Me.idxJFixAssetID.WatermarkColor = System.Drawing.Color.Empty
        Me.idxJFixAssetID.WatermarkText = Nothing
        '
        'pnlJUseDept
        '
        Me.pnlJUseDept.Controls.Add(Me.lblJUseDeptID)
        Me.pnlJUseDept.Controls.Add(Me.idxJUseDeptID)
        Me.pnlJUseDept.Location = New System.Drawing.Point(186, 445)
        Me.pnlJUseDept.Margin = New System.Windows.Forms.Padding(10)
        Me.pnlJUseDept.Name = "pnlJUseDept"
        Me.pnlJUseDept.Size = New System.Drawing.Size(180, 21)
        Me.pnlJUseDept.TabIndex = 205
        Me.pnlJUseDept.Visible = False
        '
        'lblJUseDeptID
        '
        Me.lblJUseDeptID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJUseDeptID.Location = New System.Drawing.Point(0, 0)
        Me.lblJUseDeptID.Name = "lblJUseDeptID"
        Me.lblJUseDeptID.Size = New System.Drawing.Size(70, 21)
        Me.lblJUseDeptID.TabIndex = 5
        Me.lblJUseDeptID.Text = "使用部门："
        Me.lblJUseDeptID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'idxJUseDeptID
        '
        Me.idxJUseDeptID.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJUseDeptID.IsPass = False
        Me.idxJUseDeptID.Location = New System.Drawing.Point(70, 0)
        Me.idxJUseDeptID.Margin = New System.Windows.Forms.Padding(0)
        Me.idxJUseDeptID.Name = "idxJUseDeptID"
        Me.idxJUseDeptID.NotForField = False
        Me.idxJUseDeptID.Size = New System.Drawing.Size(110, 20)
        Me.idxJUseDeptID.TabIndex = 6
        Me.idxJUseDeptID.uAppendCondition = "JDeptType IN (0, 1, 2)"
        Me.idxJUseDeptID.uButton = True
        Me.idxJUseDeptID.uCodeField = "JClassCode"
        Me.idxJUseDeptID.uFieldsColCaption = "JID, 机构编号, 机构名称"
        Me.idxJUseDeptID.uFieldsColName = "JID, JClassCode, JClassName"
        Me.idxJUseDeptID.uNameField = "JClassName"
        Me.idxJUseDeptID.uTableName = "TDepartment"
        Me.idxJUseDeptID.uValue = 0
        Me.idxJUseDeptID.WatermarkColor = System.Drawing.Color.Empty
        Me.idxJUseDeptID.WatermarkText = Nothing
        '
        'pnlJColor
        '
        Me.pnlJColor.Controls.Add(Me.lblJColor)
        Me.pnlJColor.Controls.Add(Me.idxJColor)
        Me.pnlJColor.Location = New System.Drawing.Point(214, 630)
        Me.pnlJColor.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlJColor.Name = "pnlJColor"
        Me.pnlJColor.Size = New System.Drawing.Size(184, 21)
        Me.pnlJColor.TabIndex = 201
        Me.pnlJColor.Visible = False
        '
        'lblJColor
        '
        Me.lblJColor.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJColor.Location = New System.Drawing.Point(110, 0)
        Me.lblJColor.Margin = New System.Windows.Forms.Padding(0)
        Me.lblJColor.Name = "lblJColor"
        Me.lblJColor.Size = New System.Drawing.Size(70, 21)
        Me.lblJColor.TabIndex = 0
        Me.lblJColor.Text = "物料属性： "
        Me.lblJColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'idxJColor
        '
        Me.idxJColor.Dock = System.Windows.Forms.DockStyle.Left
        Me.idxJColor.IsPass = False
        Me.idxJColor.Location = New System.Drawing.Point(0, 0)
        Me.idxJColor.Margin = New System.Windows.Forms.Padding(0)
        Me.idxJColor.Name = "idxJColor"
        Me.idxJColor.NotForField = False
        Me.idxJColor.Size = New System.Drawing.Size(110, 20)
        Me.idxJColor.TabIndex = 1
        Me.idxJColor.uAppendCondition = "JFunctionID = 30020"
        Me.idxJColor.uButton = True
        Me.idxJColor.uCodeField = "JClassCode"
        Me.idxJColor.uFieldsColCaption = "JID,颜色编码,颜色名称"
        Me.idxJColor.uFieldsColName = "JID,JClassCode,JClassName"
        Me.idxJColor.uNameField = "JClassName"
        Me.idxJColor.uTableName = "TGoodsAuxAtt"
        Me.idxJColor.uValue = 0
        Me.idxJColor.WatermarkColor = System.Drawing.Color.Empty
        Me.idxJColor.WatermarkText = Nothing
        '
        'pnlJGoodsAttribute
        '
        Me.pnlJGoodsAttribute.Controls.Add(Me.txtJGoodsAttribute)
        Me.pnlJGoodsAttribute.Controls.Add(Me.lblJGoodsAttribute)
        Me.pnlJGoodsAttribute.Location = New System.Drawing.Point(215, 161)
        Me.pnlJGoodsAttribute.Name = "pnlJGoodsAttribute"
        Me.pnlJGoodsAttribute.Size = New System.Drawing.Size(180, 22)
        Me.pnlJGoodsAttribute.TabIndex = 234
        '
        'txtJGoodsAttribute
        '
        Me.txtJGoodsAttribute.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJGoodsAttribute.Location = New System.Drawing.Point(70, 0)
        Me.txtJGoodsAttribute.Name = "txtJGoodsAttribute"
        Me.txtJGoodsAttribute.Size = New System.Drawing.Size(110, 21)
        Me.txtJGoodsAttribute.TabIndex = 8
        Me.tipUISupport.SetToolTip(Me.txtJGoodsAttribute, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.txtJGoodsAttribute.WordWrap = False
        '
        'lblJGoodsAttribute
        '
        Me.lblJGoodsAttribute.AutoSize = True
        Me.lblJGoodsAttribute.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJGoodsAttribute.Location = New System.Drawing.Point(0, 4)
        Me.lblJGoodsAttribute.Name = "lblJGoodsAttribute"
        Me.lblJGoodsAttribute.Size = New System.Drawing.Size(65, 12)
        Me.lblJGoodsAttribute.TabIndex = 0
        Me.lblJGoodsAttribute.Text = "物料属性："
        '
        'PnlJBarCode
        '
        Me.PnlJBarCode.Controls.Add(Me.txtJBarCode)
        Me.PnlJBarCode.Controls.Add(Me.lblJBarCode)
        Me.PnlJBarCode.Location = New System.Drawing.Point(0, 0)
        Me.PnlJBarCode.Name = "PnlJBarCode"
        Me.PnlJBarCode.Size = New System.Drawing.Size(180, 22)
        Me.PnlJBarCode.TabIndex = 240
        Me.tipUISupport.SetToolTip(Me.PnlJBarCode, "使用货品货品名称全模糊查找")
        Me.PnlJBarCode.Visible = False
        '
        'txtJBarCode
        '
        Me.txtJBarCode.Location = New System.Drawing.Point(70, 0)
        Me.txtJBarCode.Name = "txtJBarCode"
        Me.txtJBarCode.Size = New System.Drawing.Size(110, 20)
        Me.txtJBarCode.TabIndex = 3
        '
        'lblJBarCode
        '
        Me.lblJBarCode.AutoSize = True
        Me.lblJBarCode.Location = New System.Drawing.Point(0, 4)
        Me.lblJBarCode.Name = "lblJBarCode"
        Me.lblJBarCode.Size = New System.Drawing.Size(49, 11)
        Me.lblJBarCode.TabIndex = 0
        Me.lblJBarCode.Text = "条形码："
        '
        'pnlJClearType
        '
        Me.pnlJClearType.Controls.Add(Me.cmbJClearType)
        Me.pnlJClearType.Controls.Add(Me.lbllJClearType)
        Me.pnlJClearType.Location = New System.Drawing.Point(0, 0)
        Me.pnlJClearType.Name = "pnlJClearType"
        Me.pnlJClearType.Size = New System.Drawing.Size(180, 22)
        Me.pnlJClearType.TabIndex = 241
        Me.pnlJClearType.Visible = False
        '
        'cmbJClearType
        '
        Me.cmbJClearType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbJClearType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJClearType.Items.AddRange(New Object() {"按班次", "按日"})
        Me.cmbJClearType.Location = New System.Drawing.Point(70, 0)
        Me.cmbJClearType.Name = "cmbJClearType"
        Me.cmbJClearType.Size = New System.Drawing.Size(110, 19)
        Me.cmbJClearType.TabIndex = 42
        '
        'lbllJClearType
        '
        Me.lbllJClearType.AutoSize = True
        Me.lbllJClearType.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lbllJClearType.Location = New System.Drawing.Point(0, 4)
        Me.lbllJClearType.Name = "lbllJClearType"
        Me.lbllJClearType.Size = New System.Drawing.Size(65, 12)
        Me.lbllJClearType.TabIndex = 43
        Me.lbllJClearType.Text = "清款类型："
        '
        'TSReportQueryConditionForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(493, 487)
        Me.Controls.Add(Me.grbGroupBy)
        Me.Controls.Add(Me.grbLadder)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "TSReportQueryConditionForm"
        Me.Controls.SetChildIndex(Me.grbLadder, 0)
        Me.Controls.SetChildIndex(Me.grbBillQuery, 0)
        Me.Controls.SetChildIndex(Me.tlbUISupport, 0)
        Me.Controls.SetChildIndex(Me.pnlOkAndCancel, 0)
        Me.Controls.SetChildIndex(Me.grbGroupBy, 0)
        Me.pnlJToDeptID.ResumeLayout(False)
        Me.pnlJToDeptID.PerformLayout()
        Me.pnlAccLevel.ResumeLayout(False)
        Me.pnlAccLevel.PerformLayout()
        CType(Me.nudMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlJSupClientClassID.ResumeLayout(False)
        Me.pnlJSupClientClassID.PerformLayout()
        Me.pnlJMemberCosum.ResumeLayout(False)
        Me.pnlJMemberCosum.PerformLayout()
        Me.pnlJGoodsCode.ResumeLayout(False)
        Me.pnlJGoodsCode.PerformLayout()
        Me.pnlJPriceAttID.ResumeLayout(False)
        Me.pnlJPriceAttID.PerformLayout()
        Me.pnlJModel.ResumeLayout(False)
        Me.pnlJModel.PerformLayout()
        Me.pnlJMaster.ResumeLayout(False)
        Me.pnlJMaster.PerformLayout()
        Me.pnlJReply.ResumeLayout(False)
        Me.pnlJReply.PerformLayout()
        Me.pnlJFillInID.ResumeLayout(False)
        Me.pnlJFillInID.PerformLayout()
        Me.pnlJGoodsConfirmID.ResumeLayout(False)
        Me.pnlJGoodsConfirmID.PerformLayout()
        Me.pnlJBuildState.ResumeLayout(False)
        Me.pnlJBuildState.PerformLayout()
        Me.pnlSettState.ResumeLayout(False)
        Me.pnlSettState.PerformLayout()
        Me.pnlJExcelModel.ResumeLayout(False)
        Me.pnlJExcelModel.PerformLayout()
        Me.pnlJLastAccount.ResumeLayout(False)
        Me.pnlJLastAccount.PerformLayout()
        Me.pnlJHandleID2.ResumeLayout(False)
        Me.pnlJHandleID2.PerformLayout()
        Me.pnlJGoodsID2.ResumeLayout(False)
        Me.pnlJGoodsID2.PerformLayout()
        Me.pnlJAccJID.ResumeLayout(False)
        Me.pnlJAccJID.PerformLayout()
        Me.pnlJMemParentID.ResumeLayout(False)
        Me.pnlJMemParentID.PerformLayout()
        Me.pnlJMoveType.ResumeLayout(False)
        Me.pnlJMoveType.PerformLayout()
        Me.pnlJAuxDeptID.ResumeLayout(False)
        Me.pnlJAuxDeptID.PerformLayout()
        Me.pnlChkLevel.ResumeLayout(False)
        Me.pnlChkLevel.PerformLayout()
        Me.pnlJReceipt.ResumeLayout(False)
        Me.pnlJReceipt.PerformLayout()
        Me.pnlJPayDate.ResumeLayout(False)
        Me.pnlJPayDate.PerformLayout()
        Me.pnlJPayDate1.ResumeLayout(False)
        Me.pnlJPayDate1.PerformLayout()
        Me.pnlJInOutTypeName.ResumeLayout(False)
        Me.pnlJInOutTypeName.PerformLayout()
        Me.pnlJOutMethod.ResumeLayout(False)
        Me.pnlJOutMethod.PerformLayout()
        Me.pnlJCardCode.ResumeLayout(False)
        Me.pnlJCardCode.PerformLayout()
        Me.grbBillQuery.ResumeLayout(False)
        Me.pnlJBillCode.ResumeLayout(False)
        Me.pnlJBillCode.PerformLayout()
        Me.pnlJDeptID.ResumeLayout(False)
        Me.pnlJDeptID.PerformLayout()
        Me.pnlJHandleID.ResumeLayout(False)
        Me.pnlJHandleID.PerformLayout()
        Me.pnlJStockID.ResumeLayout(False)
        Me.pnlJStockID.PerformLayout()
        Me.pnlJMemo.ResumeLayout(False)
        Me.pnlJMemo.PerformLayout()
        Me.pnlJSupClientID.ResumeLayout(False)
        Me.pnlJSupClientID.PerformLayout()
        Me.pnlJAskType.ResumeLayout(False)
        Me.pnlJAskType.PerformLayout()
        Me.pnlJGridType.ResumeLayout(False)
        Me.pnlJGridType.PerformLayout()
        Me.pnlJOperType.ResumeLayout(False)
        Me.pnlJOperType.PerformLayout()
        Me.pnlJSecondDeptID.ResumeLayout(False)
        Me.pnlJSecondDeptID.PerformLayout()
        Me.pnlJSettlementID.ResumeLayout(False)
        Me.pnlJSettlementID.PerformLayout()
        Me.pnlJSheetNumber.ResumeLayout(False)
        Me.pnlJSheetNumber.PerformLayout()
        Me.pnlOkAndCancel.ResumeLayout(False)
        Me.pnlJBillAmt.ResumeLayout(False)
        Me.pnlJBillAmt.PerformLayout()
        Me.pnlJBillDate1.ResumeLayout(False)
        Me.pnlJBillDate1.PerformLayout()
        Me.pnlJBillDate2.ResumeLayout(False)
        Me.pnlJBillDate2.PerformLayout()
        Me.pnlJPurchSaleMethod.ResumeLayout(False)
        Me.pnlJPurchSaleMethod.PerformLayout()
        Me.pnlJInputrID.ResumeLayout(False)
        Me.pnlJInputrID.PerformLayout()
        Me.pnlJChkrID.ResumeLayout(False)
        Me.pnlJChkrID.PerformLayout()
        Me.pnlJProductCode.ResumeLayout(False)
        Me.pnlJProductCode.PerformLayout()
        Me.pnlJBillType.ResumeLayout(False)
        Me.pnlJBillType.PerformLayout()
        Me.pnlJBankID.ResumeLayout(False)
        Me.pnlJBankID.PerformLayout()
        Me.pnlJAccID.ResumeLayout(False)
        Me.pnlJAccID.PerformLayout()
        Me.pnlJMoveInStockID.ResumeLayout(False)
        Me.pnlJMoveInStockID.PerformLayout()
        Me.pnlJDeptType.ResumeLayout(False)
        Me.pnlJDeptType.PerformLayout()
        Me.pnlJSupClientType.ResumeLayout(False)
        Me.pnlJSupClientType.PerformLayout()
        Me.pnlJBillName.ResumeLayout(False)
        Me.pnlJBillName.PerformLayout()
        Me.pnlJSupplierID.ResumeLayout(False)
        Me.pnlJSupplierID.PerformLayout()
        Me.pnlJRedkey.ResumeLayout(False)
        Me.pnlJRedkey.PerformLayout()
        Me.pnlJPayBankID.ResumeLayout(False)
        Me.pnlJPayBankID.PerformLayout()
        Me.pnlJCollectBankID.ResumeLayout(False)
        Me.pnlJCollectBankID.PerformLayout()
        Me.pnlJSeasonID.ResumeLayout(False)
        Me.pnlJSeasonID.PerformLayout()
        Me.pnlJBrandID.ResumeLayout(False)
        Me.pnlJBrandID.PerformLayout()
        Me.pnlJSex.ResumeLayout(False)
        Me.pnlJSex.PerformLayout()
        Me.pnlJPlace.ResumeLayout(False)
        Me.pnlJPlace.PerformLayout()
        Me.pnlJAuxAttID2.ResumeLayout(False)
        Me.pnlJAuxAttID2.PerformLayout()
        Me.pnlJBankClassID.ResumeLayout(False)
        Me.pnlJBankClassID.PerformLayout()
        Me.pnlJSaveCardID.ResumeLayout(False)
        Me.pnlJSaveCardID.PerformLayout()
        Me.pnlJBillDateTime.ResumeLayout(False)
        Me.pnlJBillDateTime.PerformLayout()
        Me.pnlJAccClassID.ResumeLayout(False)
        Me.pnlJAccClassID.PerformLayout()
        Me.pnlJAccountID.ResumeLayout(False)
        Me.pnlJAccountID.PerformLayout()
        Me.pnlJChkState.ResumeLayout(False)
        Me.pnlJChkState.PerformLayout()
        Me.pnlJPropertiesID.ResumeLayout(False)
        Me.pnlJPropertiesID.PerformLayout()
        Me.pnlJKeepID.ResumeLayout(False)
        Me.pnlJKeepID.PerformLayout()
        Me.pnlIncludeNoMarkBill.ResumeLayout(False)
        Me.pnlJContractBillID.ResumeLayout(False)
        Me.pnlJContractBillID.PerformLayout()
        Me.pnlJTitle.ResumeLayout(False)
        Me.pnlJTitle.PerformLayout()
        Me.pnlJHandleName.ResumeLayout(False)
        Me.pnlJHandleName.PerformLayout()
        Me.pnlJArea.ResumeLayout(False)
        Me.pnlJArea.PerformLayout()
        Me.pnlJDescribe1.ResumeLayout(False)
        Me.pnlJDescribe1.PerformLayout()
        Me.pnlJDescribe2.ResumeLayout(False)
        Me.pnlJDescribe2.PerformLayout()
        Me.pnlJBrand.ResumeLayout(False)
        Me.pnlJBrand.PerformLayout()
        Me.pnlJAgency.ResumeLayout(False)
        Me.pnlJAgency.PerformLayout()
        Me.pnlJDescribe.ResumeLayout(False)
        Me.pnlJDescribe.PerformLayout()
        Me.pnlJGridType2.ResumeLayout(False)
        Me.pnlJGridType2.PerformLayout()
        Me.pnlPreDay.ResumeLayout(False)
        Me.pnlPreDay.PerformLayout()
        Me.pnlJGoodsName.ResumeLayout(False)
        Me.pnlJGoodsName.PerformLayout()
        Me.pnlJClientID.ResumeLayout(False)
        Me.pnlJClientID.PerformLayout()
        Me.pnlJCardType.ResumeLayout(False)
        Me.pnlJCardType.PerformLayout()
        Me.pnlJSaleType.ResumeLayout(False)
        Me.pnlJSaleType.PerformLayout()
        Me.pnlJYearMonth1.ResumeLayout(False)
        Me.pnlJYearMonth1.PerformLayout()
        Me.pnlJClassID.ResumeLayout(False)
        Me.pnlJClassID.PerformLayout()
        Me.pnlJGoodsID.ResumeLayout(False)
        Me.pnlJGoodsID.PerformLayout()
        Me.grbGroupBy.ResumeLayout(False)
        Me.grbGroupBy.PerformLayout()
        Me.pnlJYearMonth2.ResumeLayout(False)
        Me.pnlJYearMonth2.PerformLayout()
        Me.pnlOnlyZero.ResumeLayout(False)
        Me.pnlOnlyZero.PerformLayout()
        Me.pnlJInExID.ResumeLayout(False)
        Me.pnlJInExID.PerformLayout()
        Me.pnlJBankState.ResumeLayout(False)
        Me.pnlJBankState.PerformLayout()
        Me.pnlYear.ResumeLayout(False)
        Me.pnlYear.PerformLayout()
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlStatus.PerformLayout()
        Me.pnlJCompetition.ResumeLayout(False)
        Me.pnlJCompetition.PerformLayout()
        Me.pnlJCompetitionNumber.ResumeLayout(False)
        Me.pnlJCompetitionNumber.PerformLayout()
        Me.pnlJCardClassID.ResumeLayout(False)
        Me.pnlJCardClassID.PerformLayout()
        Me.pnlJCustomID.ResumeLayout(False)
        Me.pnlJCustomID.PerformLayout()
        Me.pnlPriceExtent.ResumeLayout(False)
        Me.pnlPriceExtent.PerformLayout()
        Me.pnlJCarryOutStatus.ResumeLayout(False)
        Me.pnlJCarryOutStatus.PerformLayout()
        Me.pnlJStockQty.ResumeLayout(False)
        Me.pnlJStockQty.PerformLayout()
        Me.pnlJSaleRatio.ResumeLayout(False)
        Me.pnlJSaleRatio.PerformLayout()
        CType(Me.nudJSaleRatio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDeptScope.ResumeLayout(False)
        Me.pnlDeptScope.PerformLayout()
        Me.pnlPurchSaleAim.ResumeLayout(False)
        Me.pnlPurchSaleAim.PerformLayout()
        Me.pnlJBatchCode.ResumeLayout(False)
        Me.pnlJBatchCode.PerformLayout()
        Me.pnlAccLevelID.ResumeLayout(False)
        Me.pnlAccLevelID.PerformLayout()
        Me.pnlJTeamCode.ResumeLayout(False)
        Me.pnlJTeamCode.PerformLayout()
        Me.pnlJCRCID.ResumeLayout(False)
        Me.pnlJCRCID.PerformLayout()
        Me.pnlSaleMethod.ResumeLayout(False)
        Me.pnlSaleMethod.PerformLayout()
        Me.grbLadder.ResumeLayout(False)
        Me.pnlLadder1.ResumeLayout(False)
        Me.pnlLadder1.PerformLayout()
        Me.pnlLadder2.ResumeLayout(False)
        Me.pnlLadder2.PerformLayout()
        Me.pnlLadder3.ResumeLayout(False)
        Me.pnlLadder3.PerformLayout()
        Me.pnlLadder4.ResumeLayout(False)
        Me.pnlLadder4.PerformLayout()
        Me.pnlPayStat.ResumeLayout(False)
        Me.pnlPayStat.PerformLayout()
        Me.pnlClientScope.ResumeLayout(False)
        Me.pnlClientScope.PerformLayout()
        Me.pnlAccDisStyle.ResumeLayout(False)
        Me.pnlAccDisStyle.PerformLayout()
        Me.pnlEmpName.ResumeLayout(False)
        Me.pnlEmpName.PerformLayout()
        Me.pnlStatPresent.ResumeLayout(False)
        Me.pnlStatPresent.PerformLayout()
        Me.pnlJEndQty.ResumeLayout(False)
        Me.pnlJEndQty.PerformLayout()
        Me.pnlMemberStatus.ResumeLayout(False)
        Me.pnlMemberStatus.PerformLayout()
        Me.pnlGoodsFreeze.ResumeLayout(False)
        Me.pnlGoodsFreeze.PerformLayout()
        Me.pnlCredenceType.ResumeLayout(False)
        Me.pnlCredenceType.PerformLayout()
        Me.pnlMemSort.ResumeLayout(False)
        Me.pnlMemSort.PerformLayout()
        Me.pnlNotIncludeGain.ResumeLayout(False)
        Me.pnlNotIncludeGain.PerformLayout()
        Me.pnlJMultiColName.ResumeLayout(False)
        Me.pnlJMultiColName.PerformLayout()
        Me.pnlServiceDate.ResumeLayout(False)
        Me.pnlServiceDate.PerformLayout()
        CType(Me.nudServiceDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlJAux1.ResumeLayout(False)
        Me.pnlJAux1.PerformLayout()
        Me.pnlOrientation.ResumeLayout(False)
        Me.pnlOrientation.PerformLayout()
        Me.pnlJUseStateID.ResumeLayout(False)
        Me.pnlJUseStateID.PerformLayout()
        Me.pnlJFixClassID.ResumeLayout(False)
        Me.pnlJFixClassID.PerformLayout()
        Me.pnlJDepreciationMethod.ResumeLayout(False)
        Me.pnlJFixAssetID.ResumeLayout(False)
        Me.pnlJFixAssetID.PerformLayout()
        Me.pnlJUseDept.ResumeLayout(False)
        Me.pnlJUseDept.PerformLayout()
        Me.pnlJColor.ResumeLayout(False)
        Me.pnlJColor.PerformLayout()
        Me.pnlJGoodsAttribute.ResumeLayout(False)
        Me.pnlJGoodsAttribute.PerformLayout()
        Me.PnlJBarCode.ResumeLayout(False)
        Me.PnlJBarCode.PerformLayout()
        Me.pnlJClearType.ResumeLayout(False)
        Me.pnlJClearType.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
