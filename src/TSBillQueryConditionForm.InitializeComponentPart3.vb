Partial Public Class TSBillQueryConditionForm
    Inherits UISupportForm

    '''<summary> 
    '''Required method for Designer support - do not modify 
    '''the contents of this method with the code editor. 
    '''</summary> 
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TSBillQueryConditionForm))
        '
        'lblJAskType
        '
        Me.lblJAskType.Name = "lblJAskType"
        Me.lblJAskType.Size = New System.Drawing.Size(65, 12)
        Me.lblJAskType.TabIndex = 0
        Me.lblJAskType.Text = "申请类型："
        '
        'pnlJPurchSaleMethod
        '
        Me.pnlJPurchSaleMethod.Controls.Add(Me.btnJPurchSaleMethod)
        Me.pnlJPurchSaleMethod.Controls.Add(Me.idxJPurchSaleMethod)
        Me.pnlJPurchSaleMethod.Controls.Add(Me.lblJPurchSaleMethod)
        Me.pnlJPurchSaleMethod.Location = New System.Drawing.Point(20, 168)
        Me.pnlJPurchSaleMethod.Name = "pnlJPurchSaleMethod"
        Me.pnlJPurchSaleMethod.Size = New System.Drawing.Size(180, 22)
        Me.pnlJPurchSaleMethod.TabIndex = 11
        '
        'btnJPurchSaleMethod
        '
        Me.btnJPurchSaleMethod.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJPurchSaleMethod.Image = CType(resources.GetObject("btnJPurchSaleMethod.Image"), System.Drawing.Image)
        Me.btnJPurchSaleMethod.Location = New System.Drawing.Point(160, 0)
        Me.btnJPurchSaleMethod.Name = "btnJPurchSaleMethod"
        Me.btnJPurchSaleMethod.Size = New System.Drawing.Size(20, 20)
        Me.btnJPurchSaleMethod.TabIndex = 16
        Me.btnJPurchSaleMethod.TabStop = False
        '
        'idxJPurchSaleMethod
        '
        Me.idxJPurchSaleMethod.BackColor = System.Drawing.SystemColors.Window
        Me.idxJPurchSaleMethod.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJPurchSaleMethod.Location = New System.Drawing.Point(70, 0)
        Me.idxJPurchSaleMethod.Name = "idxJPurchSaleMethod"
        Me.idxJPurchSaleMethod.ReadOnly = True
        Me.idxJPurchSaleMethod.Size = New System.Drawing.Size(110, 21)
        Me.idxJPurchSaleMethod.TabIndex = 15
        Me.tipUISupport.SetToolTip(Me.idxJPurchSaleMethod, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJPurchSaleMethod.WordWrap = False
        '
        'lblJPurchSaleMethod
        '
        Me.lblJPurchSaleMethod.AutoSize = True
        Me.lblJPurchSaleMethod.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJPurchSaleMethod.Location = New System.Drawing.Point(0, 4)
        Me.lblJPurchSaleMethod.Name = "lblJPurchSaleMethod"
        Me.lblJPurchSaleMethod.Size = New System.Drawing.Size(65, 12)
        Me.lblJPurchSaleMethod.TabIndex = 0
        Me.lblJPurchSaleMethod.Text = "采购方式："
        '
        'pnlJGridType
        '
        Me.pnlJGridType.Controls.Add(Me.btnJGridType)
        Me.pnlJGridType.Controls.Add(Me.idxJGridType)
        Me.pnlJGridType.Controls.Add(Me.lblJGridType)
        Me.pnlJGridType.Location = New System.Drawing.Point(226, 168)
        Me.pnlJGridType.Name = "pnlJGridType"
        Me.pnlJGridType.Size = New System.Drawing.Size(180, 22)
        Me.pnlJGridType.TabIndex = 12
        '
        'btnJGridType
        '
        Me.btnJGridType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJGridType.Image = CType(resources.GetObject("btnJGridType.Image"), System.Drawing.Image)
        Me.btnJGridType.Location = New System.Drawing.Point(160, 0)
        Me.btnJGridType.Name = "btnJGridType"
        Me.btnJGridType.Size = New System.Drawing.Size(20, 20)
        Me.btnJGridType.TabIndex = 18
        Me.btnJGridType.TabStop = False
        '
        'idxJGridType
        '
        Me.idxJGridType.BackColor = System.Drawing.SystemColors.Window
        Me.idxJGridType.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJGridType.Location = New System.Drawing.Point(70, 0)
        Me.idxJGridType.Name = "idxJGridType"
        Me.idxJGridType.ReadOnly = True
        Me.idxJGridType.Size = New System.Drawing.Size(110, 21)
        Me.idxJGridType.TabIndex = 17
        Me.tipUISupport.SetToolTip(Me.idxJGridType, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJGridType.WordWrap = False
        '
        'lblJGridType
        '
        Me.lblJGridType.AutoSize = True
        Me.lblJGridType.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJGridType.Location = New System.Drawing.Point(0, 4)
        Me.lblJGridType.Name = "lblJGridType"
        Me.lblJGridType.Size = New System.Drawing.Size(65, 12)
        Me.lblJGridType.TabIndex = 0
        Me.lblJGridType.Text = "票据类型："
        '
        'pnlJSecondDeptID
        '
        Me.pnlJSecondDeptID.Controls.Add(Me.btnJSecondDeptID)
        Me.pnlJSecondDeptID.Controls.Add(Me.idxJSecondDeptID)
        Me.pnlJSecondDeptID.Controls.Add(Me.lblJSecondDeptID)
        Me.pnlJSecondDeptID.Location = New System.Drawing.Point(20, 198)
        Me.pnlJSecondDeptID.Name = "pnlJSecondDeptID"
        Me.pnlJSecondDeptID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJSecondDeptID.TabIndex = 13
        '
        'btnJSecondDeptID
        '
        Me.btnJSecondDeptID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJSecondDeptID.Image = CType(resources.GetObject("btnJSecondDeptID.Image"), System.Drawing.Image)
        Me.btnJSecondDeptID.Location = New System.Drawing.Point(160, 0)
        Me.btnJSecondDeptID.Name = "btnJSecondDeptID"
        Me.btnJSecondDeptID.Size = New System.Drawing.Size(20, 20)
        Me.btnJSecondDeptID.TabIndex = 20
        Me.btnJSecondDeptID.TabStop = False
        '
        'idxJSecondDeptID
        '
        Me.idxJSecondDeptID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJSecondDeptID.Location = New System.Drawing.Point(70, 0)
        Me.idxJSecondDeptID.Name = "idxJSecondDeptID"
        Me.idxJSecondDeptID.Size = New System.Drawing.Size(110, 21)
        Me.idxJSecondDeptID.TabIndex = 19
        Me.tipUISupport.SetToolTip(Me.idxJSecondDeptID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJSecondDeptID.WordWrap = False
        '
        'lblJSecondDeptID
        '
        Me.lblJSecondDeptID.AutoSize = True
        Me.lblJSecondDeptID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJSecondDeptID.Location = New System.Drawing.Point(0, 4)
        Me.lblJSecondDeptID.Name = "lblJSecondDeptID"
        Me.lblJSecondDeptID.Size = New System.Drawing.Size(65, 12)
        Me.lblJSecondDeptID.TabIndex = 0
        Me.lblJSecondDeptID.Text = "调出机构："
        '
        'pnlJOperType
        '
        Me.pnlJOperType.Controls.Add(Me.btnJOperType)
        Me.pnlJOperType.Controls.Add(Me.idxJOperType)
        Me.pnlJOperType.Controls.Add(Me.lblJOperType)
        Me.pnlJOperType.Location = New System.Drawing.Point(226, 224)
        Me.pnlJOperType.Name = "pnlJOperType"
        Me.pnlJOperType.Size = New System.Drawing.Size(180, 22)
        Me.pnlJOperType.TabIndex = 14
        '
        'btnJOperType
        '
        Me.btnJOperType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJOperType.Image = CType(resources.GetObject("btnJOperType.Image"), System.Drawing.Image)
        Me.btnJOperType.Location = New System.Drawing.Point(160, 0)
        Me.btnJOperType.Name = "btnJOperType"
        Me.btnJOperType.Size = New System.Drawing.Size(20, 20)
        Me.btnJOperType.TabIndex = 22
        Me.btnJOperType.TabStop = False
        '
        'idxJOperType
        '
        Me.idxJOperType.BackColor = System.Drawing.SystemColors.Window
        Me.idxJOperType.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJOperType.Location = New System.Drawing.Point(70, 0)
        Me.idxJOperType.Name = "idxJOperType"
        Me.idxJOperType.ReadOnly = True
        Me.idxJOperType.Size = New System.Drawing.Size(110, 21)
        Me.idxJOperType.TabIndex = 21
        Me.tipUISupport.SetToolTip(Me.idxJOperType, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJOperType.WordWrap = False
        '
        'lblJOperType
        '
        Me.lblJOperType.AutoSize = True
        Me.lblJOperType.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJOperType.Location = New System.Drawing.Point(0, 4)
        Me.lblJOperType.Name = "lblJOperType"
        Me.lblJOperType.Size = New System.Drawing.Size(65, 12)
        Me.lblJOperType.TabIndex = 0
        Me.lblJOperType.Text = "业务类型："
        '
        'pnlJSettlementID
        '
        Me.pnlJSettlementID.Controls.Add(Me.btnJSettlementID)
        Me.pnlJSettlementID.Controls.Add(Me.idxJSettlementID)
        Me.pnlJSettlementID.Controls.Add(Me.lblJSettlementID)
        Me.pnlJSettlementID.Location = New System.Drawing.Point(18, 256)
        Me.pnlJSettlementID.Name = "pnlJSettlementID"
        Me.pnlJSettlementID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJSettlementID.TabIndex = 15
        '
        'btnJSettlementID
        '
        Me.btnJSettlementID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJSettlementID.Image = CType(resources.GetObject("btnJSettlementID.Image"), System.Drawing.Image)
        Me.btnJSettlementID.Location = New System.Drawing.Point(160, 0)
        Me.btnJSettlementID.Name = "btnJSettlementID"
        Me.btnJSettlementID.Size = New System.Drawing.Size(20, 20)
        Me.btnJSettlementID.TabIndex = 25
        Me.btnJSettlementID.TabStop = False
        '
        'idxJSettlementID
        '
        Me.idxJSettlementID.BackColor = System.Drawing.SystemColors.Window
        Me.idxJSettlementID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJSettlementID.Location = New System.Drawing.Point(70, 0)
        Me.idxJSettlementID.Name = "idxJSettlementID"
        Me.idxJSettlementID.ReadOnly = True
        Me.idxJSettlementID.Size = New System.Drawing.Size(110, 21)
        Me.idxJSettlementID.TabIndex = 24
        Me.tipUISupport.SetToolTip(Me.idxJSettlementID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJSettlementID.WordWrap = False
        '
        'lblJSettlementID
        '
        Me.lblJSettlementID.AutoSize = True
        Me.lblJSettlementID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJSettlementID.Location = New System.Drawing.Point(0, 4)
        Me.lblJSettlementID.Name = "lblJSettlementID"
        Me.lblJSettlementID.Size = New System.Drawing.Size(65, 12)
        Me.lblJSettlementID.TabIndex = 0
        Me.lblJSettlementID.Text = "结算方式："
        '
        'pnlJSheetNumber
        '
        Me.pnlJSheetNumber.Controls.Add(Me.txtJSheetNumber)
        Me.pnlJSheetNumber.Controls.Add(Me.lblJSheetNumber)
        Me.pnlJSheetNumber.Location = New System.Drawing.Point(226, 256)
        Me.pnlJSheetNumber.Name = "pnlJSheetNumber"
        Me.pnlJSheetNumber.Size = New System.Drawing.Size(180, 22)
        Me.pnlJSheetNumber.TabIndex = 16
        '
        'txtJSheetNumber
        '
        Me.txtJSheetNumber.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJSheetNumber.Location = New System.Drawing.Point(70, 0)
        Me.txtJSheetNumber.Name = "txtJSheetNumber"
        Me.txtJSheetNumber.Size = New System.Drawing.Size(110, 21)
        Me.txtJSheetNumber.TabIndex = 23
        Me.txtJSheetNumber.WordWrap = False
        '
        'lblJSheetNumber
        '
        Me.lblJSheetNumber.AutoSize = True
        Me.lblJSheetNumber.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJSheetNumber.Location = New System.Drawing.Point(0, 4)
        Me.lblJSheetNumber.Name = "lblJSheetNumber"
        Me.lblJSheetNumber.Size = New System.Drawing.Size(65, 12)
        Me.lblJSheetNumber.TabIndex = 0
        Me.lblJSheetNumber.Text = "票 据 号："
        '
        'pnlJMaster
        '
        Me.pnlJMaster.Controls.Add(Me.txtJMaster)
        Me.pnlJMaster.Controls.Add(Me.lblJMaster)
        Me.pnlJMaster.Location = New System.Drawing.Point(136, 370)
        Me.pnlJMaster.Name = "pnlJMaster"
        Me.pnlJMaster.Size = New System.Drawing.Size(180, 22)
        Me.pnlJMaster.TabIndex = 219
        Me.pnlJMaster.Visible = False
        '
        'txtJMaster
        '
        Me.txtJMaster.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJMaster.Location = New System.Drawing.Point(70, 0)
        Me.txtJMaster.Name = "txtJMaster"
        Me.txtJMaster.Size = New System.Drawing.Size(110, 21)
        Me.txtJMaster.TabIndex = 27
        Me.txtJMaster.WordWrap = False
        '
        'lblJMaster
        '
        Me.lblJMaster.AutoSize = True
        Me.lblJMaster.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJMaster.Location = New System.Drawing.Point(0, 4)
        Me.lblJMaster.Name = "lblJMaster"
        Me.lblJMaster.Size = New System.Drawing.Size(65, 12)
        Me.lblJMaster.TabIndex = 0
        Me.lblJMaster.Text = "发布类型："
        '
        'pnlJHandleID2
        '
        Me.pnlJHandleID2.Controls.Add(Me.btnJHandleID2)
        Me.pnlJHandleID2.Controls.Add(Me.idxJHandleID2)
        Me.pnlJHandleID2.Controls.Add(Me.lblJHandleID2)
        Me.pnlJHandleID2.Location = New System.Drawing.Point(16, 758)
        Me.pnlJHandleID2.Name = "pnlJHandleID2"
        Me.pnlJHandleID2.Size = New System.Drawing.Size(180, 22)
        Me.pnlJHandleID2.TabIndex = 227
        Me.pnlJHandleID2.Visible = False
        '
        'btnJHandleID2
        '
        Me.btnJHandleID2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJHandleID2.Image = CType(resources.GetObject("btnJHandleID2.Image"), System.Drawing.Image)
        Me.btnJHandleID2.Location = New System.Drawing.Point(160, 0)
        Me.btnJHandleID2.Name = "btnJHandleID2"
        Me.btnJHandleID2.Size = New System.Drawing.Size(20, 20)
        Me.btnJHandleID2.TabIndex = 9
        Me.btnJHandleID2.TabStop = False
        '
        'idxJHandleID2
        '
        Me.idxJHandleID2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJHandleID2.Location = New System.Drawing.Point(70, 0)
        Me.idxJHandleID2.Name = "idxJHandleID2"
        Me.idxJHandleID2.Size = New System.Drawing.Size(110, 21)
        Me.idxJHandleID2.TabIndex = 8
        Me.tipUISupport.SetToolTip(Me.idxJHandleID2, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJHandleID2.WordWrap = False
        '
        'lblJHandleID2
        '
        Me.lblJHandleID2.AutoSize = True
        Me.lblJHandleID2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJHandleID2.Location = New System.Drawing.Point(0, 4)
        Me.lblJHandleID2.Name = "lblJHandleID2"
        Me.lblJHandleID2.Size = New System.Drawing.Size(65, 12)
        Me.lblJHandleID2.TabIndex = 0
        Me.lblJHandleID2.Text = "送 货 员："
        '
        'pnlJMemo
        '
        Me.pnlJMemo.Controls.Add(Me.txtJMemo)
        Me.pnlJMemo.Controls.Add(Me.lblJMemo)
        Me.pnlJMemo.Location = New System.Drawing.Point(226, 288)
        Me.pnlJMemo.Name = "pnlJMemo"
        Me.pnlJMemo.Size = New System.Drawing.Size(180, 22)
        Me.pnlJMemo.TabIndex = 18
        '
        'txtJMemo
        '
        Me.txtJMemo.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJMemo.Location = New System.Drawing.Point(70, 0)
        Me.txtJMemo.Name = "txtJMemo"
        Me.txtJMemo.Size = New System.Drawing.Size(110, 21)
        Me.txtJMemo.TabIndex = 27
        Me.txtJMemo.WordWrap = False
        '
        'lblJMemo
        '
        Me.lblJMemo.AutoSize = True
        Me.lblJMemo.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJMemo.Location = New System.Drawing.Point(0, 4)
        Me.lblJMemo.Name = "lblJMemo"
        Me.lblJMemo.Size = New System.Drawing.Size(65, 12)
        Me.lblJMemo.TabIndex = 0
        Me.lblJMemo.Text = "备    注："
        '
        'pnlJProductCode
        '
        Me.pnlJProductCode.Controls.Add(Me.txtJProductCode)
        Me.pnlJProductCode.Controls.Add(Me.lblJProductCode)
        Me.pnlJProductCode.Location = New System.Drawing.Point(234, 320)
        Me.pnlJProductCode.Name = "pnlJProductCode"
        Me.pnlJProductCode.Size = New System.Drawing.Size(180, 22)
        Me.pnlJProductCode.TabIndex = 21
        '
        'txtJProductCode
        '
        Me.txtJProductCode.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJProductCode.Location = New System.Drawing.Point(70, 0)
        Me.txtJProductCode.Name = "txtJProductCode"
        Me.txtJProductCode.Size = New System.Drawing.Size(110, 21)
        Me.txtJProductCode.TabIndex = 27
        Me.txtJProductCode.WordWrap = False
        '
        'lblJProductCode
        '
        Me.lblJProductCode.AutoSize = True
        Me.lblJProductCode.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJProductCode.Location = New System.Drawing.Point(0, 4)
        Me.lblJProductCode.Name = "lblJProductCode"
        Me.lblJProductCode.Size = New System.Drawing.Size(65, 12)
        Me.lblJProductCode.TabIndex = 0
        Me.lblJProductCode.Text = "序 列 号："
        '
        'pnlInCludeCanBill
        '
        Me.pnlInCludeCanBill.Controls.Add(Me.chkInCludeCanBill)
        Me.pnlInCludeCanBill.Controls.Add(Me.lblInCludeCanBill)
        Me.pnlInCludeCanBill.Location = New System.Drawing.Point(34, 416)
        Me.pnlInCludeCanBill.Name = "pnlInCludeCanBill"
        Me.pnlInCludeCanBill.Size = New System.Drawing.Size(112, 20)
        Me.pnlInCludeCanBill.TabIndex = 20
        '
        'chkInCludeCanBill
        '
        Me.chkInCludeCanBill.Location = New System.Drawing.Point(96, 2)
        Me.chkInCludeCanBill.Name = "chkInCludeCanBill"
        Me.chkInCludeCanBill.Size = New System.Drawing.Size(15, 15)
        Me.chkInCludeCanBill.TabIndex = 4
        '
        'lblInCludeCanBill
        '
        Me.lblInCludeCanBill.AutoSize = True
        Me.lblInCludeCanBill.Location = New System.Drawing.Point(2, 4)
        Me.lblInCludeCanBill.Name = "lblInCludeCanBill"
        Me.lblInCludeCanBill.Size = New System.Drawing.Size(82, 11)
        Me.lblInCludeCanBill.TabIndex = 28
        Me.lblInCludeCanBill.Text = "包括作废单据："
        '
        'pnlJBillName
        '
        Me.pnlJBillName.Controls.Add(Me.cmbJBillName)
        Me.pnlJBillName.Controls.Add(Me.lblJBillName)
        Me.pnlJBillName.Location = New System.Drawing.Point(18, 392)
        Me.pnlJBillName.Name = "pnlJBillName"
        Me.pnlJBillName.Size = New System.Drawing.Size(180, 22)
        Me.pnlJBillName.TabIndex = 22
        '
        'cmbJBillName
        '
        Me.cmbJBillName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJBillName.Location = New System.Drawing.Point(70, 0)
        Me.cmbJBillName.Name = "cmbJBillName"
        Me.cmbJBillName.Size = New System.Drawing.Size(110, 19)
        Me.cmbJBillName.TabIndex = 42
        '
        'lblJBillName
        '
        Me.lblJBillName.AutoSize = True
        Me.lblJBillName.Location = New System.Drawing.Point(0, 4)
        Me.lblJBillName.Name = "lblJBillName"
        Me.lblJBillName.Size = New System.Drawing.Size(60, 11)
        Me.lblJBillName.TabIndex = 43
        Me.lblJBillName.Text = "单据类型："
        '
        'pnlSettState
        '
        Me.pnlSettState.Controls.Add(Me.cmbSettState)
        Me.pnlSettState.Controls.Add(Me.lblSettState)
        Me.pnlSettState.Location = New System.Drawing.Point(242, 438)
        Me.pnlSettState.Name = "pnlSettState"
        Me.pnlSettState.Size = New System.Drawing.Size(180, 22)
        Me.pnlSettState.TabIndex = 23
        '
        'cmbSettState
        '
        Me.cmbSettState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSettState.ItemHeight = 11
        Me.cmbSettState.Items.AddRange(New Object() {"全部", "未结清", "已结清"})
        Me.cmbSettState.Location = New System.Drawing.Point(70, 0)
        Me.cmbSettState.Name = "cmbSettState"
        Me.cmbSettState.Size = New System.Drawing.Size(110, 19)
        Me.cmbSettState.TabIndex = 42
        '
        'lblSettState
        '
        Me.lblSettState.AutoSize = True
        Me.lblSettState.Location = New System.Drawing.Point(0, 4)
        Me.lblSettState.Name = "lblSettState"
        Me.lblSettState.Size = New System.Drawing.Size(60, 11)
        Me.lblSettState.TabIndex = 43
        Me.lblSettState.Text = "结算状态："
        '
        'pnlChkLevel
        '
        Me.pnlChkLevel.Controls.Add(Me.cmbChkLevel)
        Me.pnlChkLevel.Controls.Add(Me.lblChkLevel)
        Me.pnlChkLevel.Location = New System.Drawing.Point(15, 765)
        Me.pnlChkLevel.Name = "pnlChkLevel"
        Me.pnlChkLevel.Size = New System.Drawing.Size(180, 22)
        Me.pnlChkLevel.TabIndex = 239
        Me.pnlChkLevel.Visible = False
        '
        'cmbChkLevel
        '
        Me.cmbChkLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChkLevel.ItemHeight = 11
        Me.cmbChkLevel.Items.AddRange(New Object() {"全部", "1级", "2级", "3级", "4级", "5级"})
        Me.cmbChkLevel.Location = New System.Drawing.Point(70, 0)
        Me.cmbChkLevel.Name = "cmbChkLevel"
        Me.cmbChkLevel.Size = New System.Drawing.Size(110, 19)
        Me.cmbChkLevel.TabIndex = 42
        '
        'lblChkLevel
        '
        Me.lblChkLevel.AutoSize = True
        Me.lblChkLevel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblChkLevel.Location = New System.Drawing.Point(0, 4)
        Me.lblChkLevel.Name = "lblChkLevel"
        Me.lblChkLevel.Size = New System.Drawing.Size(65, 12)
        Me.lblChkLevel.TabIndex = 43
        Me.lblChkLevel.Text = "审核级次："
        '
        'pnlJBillAmt
        '
        Me.pnlJBillAmt.Controls.Add(Me.txtJbillAmt)
        Me.pnlJBillAmt.Controls.Add(Me.lblJbillAmt)
        Me.pnlJBillAmt.Location = New System.Drawing.Point(18, 288)
        Me.pnlJBillAmt.Name = "pnlJBillAmt"
        Me.pnlJBillAmt.Size = New System.Drawing.Size(180, 22)
        Me.pnlJBillAmt.TabIndex = 17
        '
        'txtJbillAmt
        '
        Me.txtJbillAmt.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJbillAmt.Location = New System.Drawing.Point(70, 0)
        Me.txtJbillAmt.Name = "txtJbillAmt"
        Me.txtJbillAmt.Size = New System.Drawing.Size(110, 21)
        Me.txtJbillAmt.TabIndex = 26
        Me.txtJbillAmt.WordWrap = False
        '
        'lblJbillAmt
        '
        Me.lblJbillAmt.AutoSize = True
        Me.lblJbillAmt.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJbillAmt.Location = New System.Drawing.Point(0, 4)
        Me.lblJbillAmt.Name = "lblJbillAmt"
        Me.lblJbillAmt.Size = New System.Drawing.Size(65, 12)
        Me.lblJbillAmt.TabIndex = 0
        Me.lblJbillAmt.Text = "金    额："
        '
        'pnlJBillType
        '
        Me.pnlJBillType.Controls.Add(Me.btnJBillType)
        Me.pnlJBillType.Controls.Add(Me.idxJBillType)
        Me.pnlJBillType.Controls.Add(Me.lblJBillType)
        Me.pnlJBillType.Location = New System.Drawing.Point(18, 320)
        Me.pnlJBillType.Name = "pnlJBillType"
        Me.pnlJBillType.Size = New System.Drawing.Size(184, 22)
        Me.pnlJBillType.TabIndex = 19
        '
        'btnJBillType
        '
        Me.btnJBillType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJBillType.Image = CType(resources.GetObject("btnJBillType.Image"), System.Drawing.Image)
        Me.btnJBillType.Location = New System.Drawing.Point(160, 0)
        Me.btnJBillType.Name = "btnJBillType"
        Me.btnJBillType.Size = New System.Drawing.Size(20, 20)
        Me.btnJBillType.TabIndex = 27
        Me.btnJBillType.TabStop = False
        '
        'idxJBillType
        '
        Me.idxJBillType.BackColor = System.Drawing.SystemColors.Window
        Me.idxJBillType.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJBillType.Location = New System.Drawing.Point(70, 0)
        Me.idxJBillType.Name = "idxJBillType"
        Me.idxJBillType.ReadOnly = True
        Me.idxJBillType.Size = New System.Drawing.Size(110, 21)
        Me.idxJBillType.TabIndex = 26
        Me.tipUISupport.SetToolTip(Me.idxJBillType, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJBillType.WordWrap = False
        '
        'lblJBillType
        '
        Me.lblJBillType.AutoSize = True
        Me.lblJBillType.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJBillType.Location = New System.Drawing.Point(0, 4)
        Me.lblJBillType.Name = "lblJBillType"
        Me.lblJBillType.Size = New System.Drawing.Size(65, 12)
        Me.lblJBillType.TabIndex = 0
        Me.lblJBillType.Text = "单据类型："
        '
        'pnlJMoveInStockID
        '
        Me.pnlJMoveInStockID.Controls.Add(Me.btnJMoveInStockID)
        Me.pnlJMoveInStockID.Controls.Add(Me.idxJMoveInStockID)
        Me.pnlJMoveInStockID.Controls.Add(Me.lblJMoveInStockID)
        Me.pnlJMoveInStockID.Location = New System.Drawing.Point(226, 200)
        Me.pnlJMoveInStockID.Name = "pnlJMoveInStockID"
        Me.pnlJMoveInStockID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJMoveInStockID.TabIndex = 13
        '
        'btnJMoveInStockID
        '
        Me.btnJMoveInStockID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJMoveInStockID.Image = CType(resources.GetObject("btnJMoveInStockID.Image"), System.Drawing.Image)
        Me.btnJMoveInStockID.Location = New System.Drawing.Point(160, 0)
        Me.btnJMoveInStockID.Name = "btnJMoveInStockID"
        Me.btnJMoveInStockID.Size = New System.Drawing.Size(20, 20)
        Me.btnJMoveInStockID.TabIndex = 2
        Me.btnJMoveInStockID.TabStop = False
        '
        'idxJMoveInStockID
        '
        Me.idxJMoveInStockID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJMoveInStockID.Location = New System.Drawing.Point(70, 0)
        Me.idxJMoveInStockID.Name = "idxJMoveInStockID"
        Me.idxJMoveInStockID.Size = New System.Drawing.Size(110, 21)
        Me.idxJMoveInStockID.TabIndex = 1
        Me.tipUISupport.SetToolTip(Me.idxJMoveInStockID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJMoveInStockID.WordWrap = False
        '
        'lblJMoveInStockID
        '
        Me.lblJMoveInStockID.AutoSize = True
        Me.lblJMoveInStockID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJMoveInStockID.Location = New System.Drawing.Point(0, 4)
        Me.lblJMoveInStockID.Name = "lblJMoveInStockID"
        Me.lblJMoveInStockID.Size = New System.Drawing.Size(65, 12)
        Me.lblJMoveInStockID.TabIndex = 0
        Me.lblJMoveInStockID.Text = "调入仓库："
        '
        'pnlJSupplierID
        '
        Me.pnlJSupplierID.Controls.Add(Me.btnJSupplierID)
        Me.pnlJSupplierID.Controls.Add(Me.idxJSupplierID)
        Me.pnlJSupplierID.Controls.Add(Me.lblJSupplierID)
        Me.pnlJSupplierID.Location = New System.Drawing.Point(18, 440)
        Me.pnlJSupplierID.Name = "pnlJSupplierID"
        Me.pnlJSupplierID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJSupplierID.TabIndex = 12
        Me.pnlJSupplierID.Visible = False
        '
        'btnJSupplierID
        '
        Me.btnJSupplierID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJSupplierID.Image = CType(resources.GetObject("btnJSupplierID.Image"), System.Drawing.Image)
        Me.btnJSupplierID.Location = New System.Drawing.Point(160, 0)
        Me.btnJSupplierID.Name = "btnJSupplierID"
        Me.btnJSupplierID.Size = New System.Drawing.Size(20, 20)
        Me.btnJSupplierID.TabIndex = 11
        Me.btnJSupplierID.TabStop = False
        '
        'idxJSupplierID
        '
        Me.idxJSupplierID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJSupplierID.Location = New System.Drawing.Point(70, 0)
        Me.idxJSupplierID.Name = "idxJSupplierID"
        Me.idxJSupplierID.Size = New System.Drawing.Size(110, 21)
        Me.idxJSupplierID.TabIndex = 10
        Me.tipUISupport.SetToolTip(Me.idxJSupplierID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJSupplierID.WordWrap = False
        '
        'lblJSupplierID
        '
        Me.lblJSupplierID.AutoSize = True
        Me.lblJSupplierID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJSupplierID.Location = New System.Drawing.Point(0, 4)
        Me.lblJSupplierID.Name = "lblJSupplierID"
        Me.lblJSupplierID.Size = New System.Drawing.Size(65, 12)
        Me.lblJSupplierID.TabIndex = 0
        Me.lblJSupplierID.Text = "主供应商："
        '
        'pnlJRedkey
        '
        Me.pnlJRedkey.Controls.Add(Me.chkJRedkey)
        Me.pnlJRedkey.Controls.Add(Me.lblJRedkey)
        Me.pnlJRedkey.Location = New System.Drawing.Point(226, 440)
        Me.pnlJRedkey.Name = "pnlJRedkey"
        Me.pnlJRedkey.Size = New System.Drawing.Size(100, 20)
        Me.pnlJRedkey.TabIndex = 45
        Me.pnlJRedkey.Visible = False
        '
        'chkJRedkey
        '
        Me.chkJRedkey.Location = New System.Drawing.Point(80, 2)
        Me.chkJRedkey.Name = "chkJRedkey"
        Me.chkJRedkey.Size = New System.Drawing.Size(15, 15)
        Me.chkJRedkey.TabIndex = 4
        '
        'lblJRedkey
        '
        Me.lblJRedkey.AutoSize = True
        Me.lblJRedkey.Location = New System.Drawing.Point(2, 4)
        Me.lblJRedkey.Name = "lblJRedkey"
        Me.lblJRedkey.Size = New System.Drawing.Size(60, 11)
        Me.lblJRedkey.TabIndex = 28
        Me.lblJRedkey.Text = "只显示退货"
        '
        'pnlJSaveCardID
        '
        Me.pnlJSaveCardID.Controls.Add(Me.txtJSaveCardID)
        Me.pnlJSaveCardID.Controls.Add(Me.lblJSaveCardID)
        Me.pnlJSaveCardID.Location = New System.Drawing.Point(224, 496)
        Me.pnlJSaveCardID.Name = "pnlJSaveCardID"
        Me.pnlJSaveCardID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJSaveCardID.TabIndex = 58
        Me.pnlJSaveCardID.Visible = False
        '
        'txtJSaveCardID
        '
        Me.txtJSaveCardID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJSaveCardID.Location = New System.Drawing.Point(70, 0)
        Me.txtJSaveCardID.Name = "txtJSaveCardID"
        Me.txtJSaveCardID.Size = New System.Drawing.Size(110, 21)
        Me.txtJSaveCardID.TabIndex = 27
        Me.txtJSaveCardID.WordWrap = False
        '
        'lblJSaveCardID
        '
        Me.lblJSaveCardID.AutoSize = True
        Me.lblJSaveCardID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJSaveCardID.Location = New System.Drawing.Point(0, 4)
        Me.lblJSaveCardID.Name = "lblJSaveCardID"
        Me.lblJSaveCardID.Size = New System.Drawing.Size(65, 12)
        Me.lblJSaveCardID.TabIndex = 0
        Me.lblJSaveCardID.Text = "储值卡号："
        '
        'pnlJAccClassID
        '
        Me.pnlJAccClassID.Controls.Add(Me.cmbJAccClassID)
        Me.pnlJAccClassID.Controls.Add(Me.lblJAccClassID)
        Me.pnlJAccClassID.Location = New System.Drawing.Point(16, 544)
        Me.pnlJAccClassID.Name = "pnlJAccClassID"
        Me.pnlJAccClassID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJAccClassID.TabIndex = 59
        Me.pnlJAccClassID.Visible = False
        '
        'cmbJAccClassID
        '
        Me.cmbJAccClassID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJAccClassID.Items.AddRange(New Object() {"全部", "资产", "负债", "权益", "成本", "损益"})
        Me.cmbJAccClassID.Location = New System.Drawing.Point(70, 0)
        Me.cmbJAccClassID.Name = "cmbJAccClassID"
        Me.cmbJAccClassID.Size = New System.Drawing.Size(110, 19)
        Me.cmbJAccClassID.TabIndex = 43
        '
        'lblJAccClassID
        '
        Me.lblJAccClassID.AutoSize = True
        Me.lblJAccClassID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJAccClassID.Location = New System.Drawing.Point(0, 4)
        Me.lblJAccClassID.Name = "lblJAccClassID"
        Me.lblJAccClassID.Size = New System.Drawing.Size(65, 12)
        Me.lblJAccClassID.TabIndex = 0
        Me.lblJAccClassID.Text = "科目分类："
        '
        'pnlJKeepID
        '
        Me.pnlJKeepID.Controls.Add(Me.cmbJKeepID)
        Me.pnlJKeepID.Controls.Add(Me.lblJKeepID)
        Me.pnlJKeepID.Controls.Add(Me.pnlJPropertiesID)
        Me.pnlJKeepID.Location = New System.Drawing.Point(216, 560)
        Me.pnlJKeepID.Name = "pnlJKeepID"
        Me.pnlJKeepID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJKeepID.TabIndex = 62
        Me.pnlJKeepID.Visible = False
        '
        'cmbJKeepID
        '
        Me.cmbJKeepID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJKeepID.Items.AddRange(New Object() {"全部", "预留", "不预留"})
        Me.cmbJKeepID.Location = New System.Drawing.Point(70, 0)
        Me.cmbJKeepID.Name = "cmbJKeepID"
        Me.cmbJKeepID.Size = New System.Drawing.Size(110, 19)
        Me.cmbJKeepID.TabIndex = 43
        '
        'lblJKeepID
        '
        Me.lblJKeepID.AutoSize = True
        Me.lblJKeepID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJKeepID.Location = New System.Drawing.Point(0, 4)
        Me.lblJKeepID.Name = "lblJKeepID"
        Me.lblJKeepID.Size = New System.Drawing.Size(65, 12)
        Me.lblJKeepID.TabIndex = 0
        Me.lblJKeepID.Text = "预留状态："
        '
        'pnlJPropertiesID
        '
        Me.pnlJPropertiesID.Controls.Add(Me.cmbJPropertiesID)
        Me.pnlJPropertiesID.Controls.Add(Me.lblJPropertiesID)
        Me.pnlJPropertiesID.Location = New System.Drawing.Point(10, -1)
        Me.pnlJPropertiesID.Name = "pnlJPropertiesID"
        Me.pnlJPropertiesID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJPropertiesID.TabIndex = 61
        Me.pnlJPropertiesID.Visible = False
        '
        'cmbJPropertiesID
        '
        Me.cmbJPropertiesID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJPropertiesID.Items.AddRange(New Object() {"全部", "一般客户", "货运公司"})
        Me.cmbJPropertiesID.Location = New System.Drawing.Point(70, 0)
        Me.cmbJPropertiesID.Name = "cmbJPropertiesID"
        Me.cmbJPropertiesID.Size = New System.Drawing.Size(110, 19)
        Me.cmbJPropertiesID.TabIndex = 43
        '
        'lblJPropertiesID
        '
        Me.lblJPropertiesID.AutoSize = True
        Me.lblJPropertiesID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJPropertiesID.Location = New System.Drawing.Point(0, 4)
        Me.lblJPropertiesID.Name = "lblJPropertiesID"
        Me.lblJPropertiesID.Size = New System.Drawing.Size(65, 12)
        Me.lblJPropertiesID.TabIndex = 0
        Me.lblJPropertiesID.Text = "客户属性："
        '
        'pnlJContractBillID
        '
        Me.pnlJContractBillID.Controls.Add(Me.btnJContractBillID)
        Me.pnlJContractBillID.Controls.Add(Me.idxJContractBillID)
        Me.pnlJContractBillID.Controls.Add(Me.lblJContractBillID)
        Me.pnlJContractBillID.Location = New System.Drawing.Point(256, 592)
        Me.pnlJContractBillID.Name = "pnlJContractBillID"
        Me.pnlJContractBillID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJContractBillID.TabIndex = 64
        Me.pnlJContractBillID.Visible = False
        '
        'btnJContractBillID
        '
        Me.btnJContractBillID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJContractBillID.Image = CType(resources.GetObject("btnJContractBillID.Image"), System.Drawing.Image)
        Me.btnJContractBillID.Location = New System.Drawing.Point(160, 0)
        Me.btnJContractBillID.Name = "btnJContractBillID"
        Me.btnJContractBillID.Size = New System.Drawing.Size(20, 20)
        Me.btnJContractBillID.TabIndex = 2
        Me.btnJContractBillID.TabStop = False
        '
        'idxJContractBillID
        '
        Me.idxJContractBillID.Enabled = False
        Me.idxJContractBillID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJContractBillID.Location = New System.Drawing.Point(70, 0)
        Me.idxJContractBillID.Name = "idxJContractBillID"
        Me.idxJContractBillID.Size = New System.Drawing.Size(110, 21)
        Me.idxJContractBillID.TabIndex = 1
        Me.tipUISupport.SetToolTip(Me.idxJContractBillID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJContractBillID.WordWrap = False
        '
        'lblJContractBillID
        '
        Me.lblJContractBillID.AutoSize = True
        Me.lblJContractBillID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJContractBillID.Location = New System.Drawing.Point(0, 4)
        Me.lblJContractBillID.Name = "lblJContractBillID"
        Me.lblJContractBillID.Size = New System.Drawing.Size(65, 12)
        Me.lblJContractBillID.TabIndex = 0
        Me.lblJContractBillID.Text = "合 同 号："
        '
        'pnlJCardCode
        '
        Me.pnlJCardCode.Controls.Add(Me.txtJCardCode)
        Me.pnlJCardCode.Controls.Add(Me.lblJCardCode)
        Me.pnlJCardCode.Location = New System.Drawing.Point(204, 628)
        Me.pnlJCardCode.Name = "pnlJCardCode"
        Me.pnlJCardCode.Size = New System.Drawing.Size(180, 22)
        Me.pnlJCardCode.TabIndex = 4
        Me.pnlJCardCode.Visible = False
        '
        'txtJCardCode
        '
        Me.txtJCardCode.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJCardCode.Location = New System.Drawing.Point(70, 0)
        Me.txtJCardCode.Name = "txtJCardCode"
        Me.txtJCardCode.Size = New System.Drawing.Size(110, 21)
        Me.txtJCardCode.TabIndex = 1
        Me.txtJCardCode.WordWrap = False
        '
        'lblJCardCode
        '
        Me.lblJCardCode.AutoSize = True
        Me.lblJCardCode.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJCardCode.Location = New System.Drawing.Point(0, 4)
        Me.lblJCardCode.Name = "lblJCardCode"
        Me.lblJCardCode.Size = New System.Drawing.Size(65, 12)
        Me.lblJCardCode.TabIndex = 0
        Me.lblJCardCode.Text = "会员卡号："
        '
        'pnlJMemberCosum
        '
        Me.pnlJMemberCosum.Controls.Add(Me.txtJMemberCosum)
        Me.pnlJMemberCosum.Controls.Add(Me.lblJMemberCosum)
        Me.pnlJMemberCosum.Location = New System.Drawing.Point(14, 560)
        Me.pnlJMemberCosum.Name = "pnlJMemberCosum"
        Me.pnlJMemberCosum.Size = New System.Drawing.Size(190, 22)
        Me.pnlJMemberCosum.TabIndex = 215
        Me.pnlJMemberCosum.Visible = False
        '
        'txtJMemberCosum
        '
        Me.txtJMemberCosum.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJMemberCosum.Location = New System.Drawing.Point(87, 0)
        Me.txtJMemberCosum.Name = "txtJMemberCosum"
        Me.txtJMemberCosum.Size = New System.Drawing.Size(100, 21)
        Me.txtJMemberCosum.TabIndex = 1
        Me.txtJMemberCosum.WordWrap = False
        '
        'lblJMemberCosum
        '
        Me.lblJMemberCosum.AutoSize = True
        Me.lblJMemberCosum.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJMemberCosum.Location = New System.Drawing.Point(0, 5)
        Me.lblJMemberCosum.Name = "lblJMemberCosum"
        Me.lblJMemberCosum.Size = New System.Drawing.Size(89, 12)
        Me.lblJMemberCosum.TabIndex = 0
        Me.lblJMemberCosum.Text = "会员消费卡号："
        '
        'pnlJCardType
        '
        Me.pnlJCardType.Controls.Add(Me.cmbJCardType)
        Me.pnlJCardType.Controls.Add(Me.lblJCardType)
        Me.pnlJCardType.Location = New System.Drawing.Point(16, 720)
        Me.pnlJCardType.Name = "pnlJCardType"
        Me.pnlJCardType.Size = New System.Drawing.Size(180, 22)
        Me.pnlJCardType.TabIndex = 79
        Me.pnlJCardType.Visible = False
        '
        'cmbJCardType
        '
        Me.cmbJCardType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJCardType.ItemHeight = 11
        Me.cmbJCardType.Items.AddRange(New Object() {"储值卡", "会员卡"})
        Me.cmbJCardType.Location = New System.Drawing.Point(70, 0)
        Me.cmbJCardType.Name = "cmbJCardType"
        Me.cmbJCardType.Size = New System.Drawing.Size(110, 19)
        Me.cmbJCardType.TabIndex = 42
        '
        'lblJCardType
        '
        Me.lblJCardType.AutoSize = True
        Me.lblJCardType.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJCardType.Location = New System.Drawing.Point(0, 4)
        Me.lblJCardType.Name = "lblJCardType"
        Me.lblJCardType.Size = New System.Drawing.Size(65, 12)
        Me.lblJCardType.TabIndex = 43
        Me.lblJCardType.Text = "卡 类 型："
        '
        'pnlJToDeptID
        '
        Me.pnlJToDeptID.Controls.Add(Me.btnJToDeptID)
        Me.pnlJToDeptID.Controls.Add(Me.idxJToDeptID)
        Me.pnlJToDeptID.Controls.Add(Me.lblJToDeptID)
        Me.pnlJToDeptID.Location = New System.Drawing.Point(206, 733)
        Me.pnlJToDeptID.Name = "pnlJToDeptID"
        Me.pnlJToDeptID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJToDeptID.TabIndex = 84
        Me.pnlJToDeptID.Visible = False
        '
        'btnJToDeptID
        '
        Me.btnJToDeptID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJToDeptID.Image = CType(resources.GetObject("btnJToDeptID.Image"), System.Drawing.Image)
        Me.btnJToDeptID.Location = New System.Drawing.Point(160, 0)
        Me.btnJToDeptID.Name = "btnJToDeptID"
        Me.btnJToDeptID.Size = New System.Drawing.Size(20, 20)
        Me.btnJToDeptID.TabIndex = 25
        Me.btnJToDeptID.TabStop = False
        '
        'idxJToDeptID
        '
        Me.idxJToDeptID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJToDeptID.Location = New System.Drawing.Point(70, 0)
        Me.idxJToDeptID.Name = "idxJToDeptID"
        Me.idxJToDeptID.Size = New System.Drawing.Size(110, 21)
        Me.idxJToDeptID.TabIndex = 24
        Me.tipUISupport.SetToolTip(Me.idxJToDeptID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJToDeptID.WordWrap = False
        '
        'lblJToDeptID
        '
        Me.lblJToDeptID.AutoSize = True
        Me.lblJToDeptID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJToDeptID.Location = New System.Drawing.Point(0, 4)
        Me.lblJToDeptID.Name = "lblJToDeptID"
        Me.lblJToDeptID.Size = New System.Drawing.Size(65, 12)
        Me.lblJToDeptID.TabIndex = 0
        Me.lblJToDeptID.Text = "维修机构："
        '
        'pnlClientName
        '
        Me.pnlClientName.Controls.Add(Me.txtClientName)
        Me.pnlClientName.Controls.Add(Me.lblClientName)
        Me.pnlClientName.Location = New System.Drawing.Point(14, 739)
        Me.pnlClientName.Name = "pnlClientName"
        Me.pnlClientName.Size = New System.Drawing.Size(180, 22)
        Me.pnlClientName.TabIndex = 83
        Me.pnlClientName.Visible = False
        '
        'txtClientName
        '
        Me.txtClientName.Location = New System.Drawing.Point(70, 0)
        Me.txtClientName.MaxLength = 50
        Me.txtClientName.Name = "txtClientName"
        Me.txtClientName.Size = New System.Drawing.Size(110, 20)
        Me.txtClientName.TabIndex = 1
        '
        'lblClientName
        '
        Me.lblClientName.AutoSize = True
        Me.lblClientName.Location = New System.Drawing.Point(0, 4)
        Me.lblClientName.Name = "lblClientName"
        Me.lblClientName.Size = New System.Drawing.Size(60, 11)
        Me.lblClientName.TabIndex = 0
        Me.lblClientName.Text = "客户姓名："
        '
        'pnlJPayCollID
        '
        Me.pnlJPayCollID.Controls.Add(Me.cmbJPayCollID)
        Me.pnlJPayCollID.Controls.Add(Me.lblJPayCollID)
        Me.pnlJPayCollID.Location = New System.Drawing.Point(212, 576)
        Me.pnlJPayCollID.Name = "pnlJPayCollID"
        Me.pnlJPayCollID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJPayCollID.TabIndex = 214
        '
        'cmbJPayCollID
        '
        Me.cmbJPayCollID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJPayCollID.Items.AddRange(New Object() {"全部", "已收款", "未收款"})
        Me.cmbJPayCollID.Location = New System.Drawing.Point(69, 1)
        Me.cmbJPayCollID.Name = "cmbJPayCollID"
        Me.cmbJPayCollID.Size = New System.Drawing.Size(112, 19)
        Me.cmbJPayCollID.TabIndex = 45
        '
        'lblJPayCollID
        '
        Me.lblJPayCollID.AutoSize = True
        Me.lblJPayCollID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJPayCollID.Location = New System.Drawing.Point(3, 5)
        Me.lblJPayCollID.Name = "lblJPayCollID"
        Me.lblJPayCollID.Size = New System.Drawing.Size(65, 12)
        Me.lblJPayCollID.TabIndex = 44
        Me.lblJPayCollID.Text = "收款标记："
        '
        'pnlJPayDate
        '
        Me.pnlJPayDate.Controls.Add(Me.dtpJPayDate)
        Me.pnlJPayDate.Controls.Add(Me.lblJPayDate)
        Me.pnlJPayDate.Location = New System.Drawing.Point(0, 0)
        Me.pnlJPayDate.Name = "pnlJPayDate"
        Me.pnlJPayDate.Size = New System.Drawing.Size(180, 22)
        Me.pnlJPayDate.TabIndex = 3
        Me.pnlJPayDate.Visible = False
        '
        'dtpJPayDate
        '
        Me.dtpJPayDate.CalendarFont = New System.Drawing.Font("宋体", 9.0!)
        Me.dtpJPayDate.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.dtpJPayDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpJPayDate.Location = New System.Drawing.Point(70, 1)
        Me.dtpJPayDate.Name = "dtpJPayDate"
        Me.dtpJPayDate.Size = New System.Drawing.Size(110, 21)
        Me.dtpJPayDate.TabIndex = 1
        '
        'lblJPayDate
        '
        Me.lblJPayDate.AutoSize = True
        Me.lblJPayDate.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJPayDate.Location = New System.Drawing.Point(0, 4)
        Me.lblJPayDate.Name = "lblJPayDate"
        Me.lblJPayDate.Size = New System.Drawing.Size(65, 12)
        Me.lblJPayDate.TabIndex = 0
        Me.lblJPayDate.Text = "付款日期："
        '
        'pnlJPayDate1
        '
        Me.pnlJPayDate1.Controls.Add(Me.dtpJPayDate1)
        Me.pnlJPayDate1.Controls.Add(Me.lblJPayDate1)
        Me.pnlJPayDate1.Location = New System.Drawing.Point(16, 19)
        Me.pnlJPayDate1.Name = "pnlJPayDate1"
        Me.pnlJPayDate1.Size = New System.Drawing.Size(180, 22)
        Me.pnlJPayDate1.TabIndex = 4
        Me.pnlJPayDate1.Visible = False
        '
        'dtpJPayDate1
        '
        Me.dtpJPayDate1.CalendarFont = New System.Drawing.Font("宋体", 9.0!)
        Me.dtpJPayDate1.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtpJPayDate1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.dtpJPayDate1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpJPayDate1.Location = New System.Drawing.Point(70, 1)
        Me.dtpJPayDate1.Name = "dtpJPayDate1"
        Me.dtpJPayDate1.Size = New System.Drawing.Size(110, 21)
        Me.dtpJPayDate1.TabIndex = 1
        '
        'lblJPayDate1
        '
        Me.lblJPayDate1.AutoSize = True
        Me.lblJPayDate1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJPayDate1.Location = New System.Drawing.Point(0, 4)
        Me.lblJPayDate1.Name = "lblJPayDate1"
        Me.lblJPayDate1.Size = New System.Drawing.Size(29, 12)
        Me.lblJPayDate1.TabIndex = 0
        Me.lblJPayDate1.Text = "　至"
        '
        'pnlJChkState
        '
        Me.pnlJChkState.Controls.Add(Me.lblJChkState)
        Me.pnlJChkState.Controls.Add(Me.cmbJChkState)
        Me.pnlJChkState.Location = New System.Drawing.Point(226, 393)
        Me.pnlJChkState.Name = "pnlJChkState"
        Me.pnlJChkState.Size = New System.Drawing.Size(180, 22)
        Me.pnlJChkState.TabIndex = 23
        '
        'lblJChkState
        '
        Me.lblJChkState.AutoSize = True
        Me.lblJChkState.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJChkState.Location = New System.Drawing.Point(1, 4)
        Me.lblJChkState.Name = "lblJChkState"
        Me.lblJChkState.Size = New System.Drawing.Size(89, 12)
        Me.lblJChkState.TabIndex = 43
        Me.lblJChkState.Text = "末级审核状态："
        '
        'cmbJChkState
        '
        Me.cmbJChkState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJChkState.ItemHeight = 11
        Me.cmbJChkState.Items.AddRange(New Object() {"全部", "未审核", "已审核"})
        Me.cmbJChkState.Location = New System.Drawing.Point(96, 0)
        Me.cmbJChkState.Name = "cmbJChkState"
        Me.cmbJChkState.Size = New System.Drawing.Size(83, 19)
        Me.cmbJChkState.TabIndex = 42
        '
        'pnlIncludePDA
        '
        Me.pnlIncludePDA.Controls.Add(Me.chkIncludePDA)
        Me.pnlIncludePDA.Location = New System.Drawing.Point(342, 308)
    End Sub

End Class
