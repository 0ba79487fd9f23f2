Partial Class TSBillQueryConditionForm
    Inherits UISupportForm
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TSBillQueryConditionForm))
        Me.pnlJBankClassID.Controls.Add(Me.idxJBankClassID)
        Me.pnlJBankClassID.Controls.Add(Me.lblJBankClassID)
        Me.pnlJBankClassID.Location = New System.Drawing.Point(192, 336)
        Me.pnlJBankClassID.Name = "pnlJBankClassID"
        Me.pnlJBankClassID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJBankClassID.TabIndex = 57
        Me.pnlJBankClassID.Visible = False
        '
        'btnJBankClassID
        '
        Me.btnJBankClassID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJBankClassID.Image = CType(resources.GetObject("btnJBankClassID.Image"), System.Drawing.Image)
        Me.btnJBankClassID.Location = New System.Drawing.Point(160, 0)
        Me.btnJBankClassID.Name = "btnJBankClassID"
        Me.btnJBankClassID.Size = New System.Drawing.Size(20, 20)
        Me.btnJBankClassID.TabIndex = 9
        Me.btnJBankClassID.TabStop = False
        '
        'idxJBankClassID
        '
        Me.idxJBankClassID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJBankClassID.Location = New System.Drawing.Point(70, 0)
        Me.idxJBankClassID.Name = "idxJBankClassID"
        Me.idxJBankClassID.Size = New System.Drawing.Size(110, 21)
        Me.idxJBankClassID.TabIndex = 8
        Me.tipUISupport.SetToolTip(Me.idxJBankClassID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJBankClassID.WordWrap = False
        '
        'lblJBankClassID
        '
        Me.lblJBankClassID.AutoSize = True
        Me.lblJBankClassID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJBankClassID.Location = New System.Drawing.Point(0, 4)
        Me.lblJBankClassID.Name = "lblJBankClassID"
        Me.lblJBankClassID.Size = New System.Drawing.Size(65, 12)
        Me.lblJBankClassID.TabIndex = 0
        Me.lblJBankClassID.Text = "账户分类："
        '
        'pnlJAuxAttID2
        '
        Me.pnlJAuxAttID2.Controls.Add(Me.btnJAuxAttID2)
        Me.pnlJAuxAttID2.Controls.Add(Me.idxJAuxAttID2)
        Me.pnlJAuxAttID2.Controls.Add(Me.lblJAuxAttID2)
        Me.pnlJAuxAttID2.Location = New System.Drawing.Point(16, 500)
        Me.pnlJAuxAttID2.Name = "pnlJAuxAttID2"
        Me.pnlJAuxAttID2.Size = New System.Drawing.Size(180, 22)
        Me.pnlJAuxAttID2.TabIndex = 50
        Me.pnlJAuxAttID2.Visible = False
        '
        'btnJAuxAttID2
        '
        Me.btnJAuxAttID2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJAuxAttID2.Image = CType(resources.GetObject("btnJAuxAttID2.Image"), System.Drawing.Image)
        Me.btnJAuxAttID2.Location = New System.Drawing.Point(160, 0)
        Me.btnJAuxAttID2.Name = "btnJAuxAttID2"
        Me.btnJAuxAttID2.Size = New System.Drawing.Size(20, 20)
        Me.btnJAuxAttID2.TabIndex = 25
        Me.btnJAuxAttID2.TabStop = False
        '
        'idxJAuxAttID2
        '
        Me.idxJAuxAttID2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJAuxAttID2.Location = New System.Drawing.Point(70, 0)
        Me.idxJAuxAttID2.Name = "idxJAuxAttID2"
        Me.idxJAuxAttID2.Size = New System.Drawing.Size(110, 21)
        Me.idxJAuxAttID2.TabIndex = 24
        Me.tipUISupport.SetToolTip(Me.idxJAuxAttID2, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJAuxAttID2.WordWrap = False
        '
        'lblJAuxAttID2
        '
        Me.lblJAuxAttID2.AutoSize = True
        Me.lblJAuxAttID2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJAuxAttID2.Location = New System.Drawing.Point(0, 4)
        Me.lblJAuxAttID2.Name = "lblJAuxAttID2"
        Me.lblJAuxAttID2.Size = New System.Drawing.Size(65, 12)
        Me.lblJAuxAttID2.TabIndex = 0
        Me.lblJAuxAttID2.Text = "尺　　码："
        '
        'pnlJDeptID
        '
        Me.pnlJDeptID.Controls.Add(Me.btnJDeptID)
        Me.pnlJDeptID.Controls.Add(Me.idxJDeptID)
        Me.pnlJDeptID.Controls.Add(Me.lblJDeptID)
        Me.pnlJDeptID.Location = New System.Drawing.Point(20, 48)
        Me.pnlJDeptID.Name = "pnlJDeptID"
        Me.pnlJDeptID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJDeptID.TabIndex = 4
        '
        'btnJDeptID
        '
        Me.btnJDeptID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJDeptID.Image = CType(resources.GetObject("btnJDeptID.Image"), System.Drawing.Image)
        Me.btnJDeptID.Location = New System.Drawing.Point(160, 0)
        Me.btnJDeptID.Name = "btnJDeptID"
        Me.btnJDeptID.Size = New System.Drawing.Size(20, 20)
        Me.btnJDeptID.TabIndex = 2
        Me.btnJDeptID.TabStop = False
        '
        'idxJDeptID
        '
        Me.idxJDeptID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJDeptID.Location = New System.Drawing.Point(70, 0)
        Me.idxJDeptID.Name = "idxJDeptID"
        Me.idxJDeptID.Size = New System.Drawing.Size(110, 21)
        Me.idxJDeptID.TabIndex = 1
        Me.tipUISupport.SetToolTip(Me.idxJDeptID, "默认为当前操作员所管辖机构")
        Me.idxJDeptID.WordWrap = False
        '
        'lblJDeptID
        '
        Me.lblJDeptID.AutoSize = True
        Me.lblJDeptID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJDeptID.Location = New System.Drawing.Point(0, 4)
        Me.lblJDeptID.Name = "lblJDeptID"
        Me.lblJDeptID.Size = New System.Drawing.Size(65, 12)
        Me.lblJDeptID.TabIndex = 0
        Me.lblJDeptID.Text = "机    构："
        '
        'pnlJGoodsName
        '
        Me.pnlJGoodsName.Controls.Add(Me.txtJGoodsName)
        Me.pnlJGoodsName.Controls.Add(Me.lblJGoodsName)
        Me.pnlJGoodsName.Location = New System.Drawing.Point(24, 240)
        Me.pnlJGoodsName.Name = "pnlJGoodsName"
        Me.pnlJGoodsName.Size = New System.Drawing.Size(180, 22)
        Me.pnlJGoodsName.TabIndex = 75
        Me.pnlJGoodsName.Visible = False
        '
        'txtJGoodsName
        '
        Me.txtJGoodsName.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJGoodsName.Location = New System.Drawing.Point(70, 0)
        Me.txtJGoodsName.Name = "txtJGoodsName"
        Me.txtJGoodsName.Size = New System.Drawing.Size(110, 21)
        Me.txtJGoodsName.TabIndex = 1
        Me.txtJGoodsName.WordWrap = False
        '
        'lblJGoodsName
        '
        Me.lblJGoodsName.AutoSize = True
        Me.lblJGoodsName.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJGoodsName.Location = New System.Drawing.Point(0, 4)
        Me.lblJGoodsName.Name = "lblJGoodsName"
        Me.lblJGoodsName.Size = New System.Drawing.Size(65, 12)
        Me.lblJGoodsName.TabIndex = 0
        Me.lblJGoodsName.Text = "货品名称："
        '
        'pnlJGoodsCode
        '
        Me.pnlJGoodsCode.Controls.Add(Me.txtJGoodsCode)
        Me.pnlJGoodsCode.Controls.Add(Me.lblJGoodsCode)
        Me.pnlJGoodsCode.Location = New System.Drawing.Point(218, 172)
        Me.pnlJGoodsCode.Name = "pnlJGoodsCode"
        Me.pnlJGoodsCode.Size = New System.Drawing.Size(180, 22)
        Me.pnlJGoodsCode.TabIndex = 18
        '
        'txtJGoodsCode
        '
        Me.txtJGoodsCode.Location = New System.Drawing.Point(70, 0)
        Me.txtJGoodsCode.Name = "txtJGoodsCode"
        Me.txtJGoodsCode.Size = New System.Drawing.Size(110, 20)
        Me.txtJGoodsCode.TabIndex = 1
        Me.tipUISupport.SetToolTip(Me.txtJGoodsCode, "货品编码全模糊查找")
        Me.txtJGoodsCode.WordWrap = False
        '
        'lblJGoodsCode
        '
        Me.lblJGoodsCode.AutoSize = True
        Me.lblJGoodsCode.Location = New System.Drawing.Point(0, 4)
        Me.lblJGoodsCode.Name = "lblJGoodsCode"
        Me.lblJGoodsCode.Size = New System.Drawing.Size(60, 11)
        Me.lblJGoodsCode.TabIndex = 0
        Me.lblJGoodsCode.Text = "货品编码："
        '
        'pnlSalePromDate
        '
        Me.pnlSalePromDate.Controls.Add(Me.dtpJEndDate)
        Me.pnlSalePromDate.Controls.Add(Me.lblSalePromDate)
        Me.pnlSalePromDate.Location = New System.Drawing.Point(20, 134)
        Me.pnlSalePromDate.Name = "pnlSalePromDate"
        Me.pnlSalePromDate.Size = New System.Drawing.Size(180, 21)
        Me.pnlSalePromDate.TabIndex = 201
        Me.pnlSalePromDate.Visible = False
        '
        'dtpJEndDate
        '
        Me.dtpJEndDate.CustomFormat = "yyyy年MM月dd日"
        Me.dtpJEndDate.Dock = System.Windows.Forms.DockStyle.Left
        Me.dtpJEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpJEndDate.Location = New System.Drawing.Point(70, 0)
        Me.dtpJEndDate.Name = "dtpJEndDate"
        Me.dtpJEndDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpJEndDate.TabIndex = 2
        '
        'lblSalePromDate
        '
        Me.lblSalePromDate.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSalePromDate.Location = New System.Drawing.Point(0, 0)
        Me.lblSalePromDate.Name = "lblSalePromDate"
        Me.lblSalePromDate.Size = New System.Drawing.Size(70, 21)
        Me.lblSalePromDate.TabIndex = 0
        Me.lblSalePromDate.Text = "结束日期："
        Me.lblSalePromDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlJMachineID
        '
        Me.pnlJMachineID.Controls.Add(Me.cmbJMachineID)
        Me.pnlJMachineID.Controls.Add(Me.lblMachine)
        Me.pnlJMachineID.Location = New System.Drawing.Point(224, 368)
        Me.pnlJMachineID.Name = "pnlJMachineID"
        Me.pnlJMachineID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJMachineID.TabIndex = 77
        Me.pnlJMachineID.Visible = False
        '
        'cmbJMachineID
        '
        Me.cmbJMachineID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJMachineID.Location = New System.Drawing.Point(70, 0)
        Me.cmbJMachineID.Name = "cmbJMachineID"
        Me.cmbJMachineID.Size = New System.Drawing.Size(112, 19)
        Me.cmbJMachineID.TabIndex = 42
        '
        'lblMachine
        '
        Me.lblMachine.AutoSize = True
        Me.lblMachine.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblMachine.Location = New System.Drawing.Point(0, 4)
        Me.lblMachine.Name = "lblMachine"
        Me.lblMachine.Size = New System.Drawing.Size(65, 12)
        Me.lblMachine.TabIndex = 43
        Me.lblMachine.Text = "台　　号："
        '
        'pnlJAccID
        '
        Me.pnlJAccID.Controls.Add(Me.btnJAccID)
        Me.pnlJAccID.Controls.Add(Me.idxJAccID)
        Me.pnlJAccID.Controls.Add(Me.lblJAccID)
        Me.pnlJAccID.Location = New System.Drawing.Point(226, 416)
        Me.pnlJAccID.Name = "pnlJAccID"
        Me.pnlJAccID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJAccID.TabIndex = 24
        '
        'btnJAccID
        '
        Me.btnJAccID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJAccID.Image = CType(resources.GetObject("btnJAccID.Image"), System.Drawing.Image)
        Me.btnJAccID.Location = New System.Drawing.Point(160, 0)
        Me.btnJAccID.Name = "btnJAccID"
        Me.btnJAccID.Size = New System.Drawing.Size(20, 20)
        Me.btnJAccID.TabIndex = 2
        Me.btnJAccID.TabStop = False
        '
        'idxJAccID
        '
        Me.idxJAccID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJAccID.Location = New System.Drawing.Point(70, 0)
        Me.idxJAccID.Name = "idxJAccID"
        Me.idxJAccID.Size = New System.Drawing.Size(110, 21)
        Me.idxJAccID.TabIndex = 1
        Me.tipUISupport.SetToolTip(Me.idxJAccID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJAccID.WordWrap = False
        '
        'lblJAccID
        '
        Me.lblJAccID.AutoSize = True
        Me.lblJAccID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJAccID.Location = New System.Drawing.Point(0, 4)
        Me.lblJAccID.Name = "lblJAccID"
        Me.lblJAccID.Size = New System.Drawing.Size(65, 12)
        Me.lblJAccID.TabIndex = 0
        Me.lblJAccID.Text = "固定资产："
        '
        'pnlJStockID
        '
        Me.pnlJStockID.Controls.Add(Me.btnJStockID)
        Me.pnlJStockID.Controls.Add(Me.idxJStockID)
        Me.pnlJStockID.Controls.Add(Me.lblJStockID)
        Me.pnlJStockID.Location = New System.Drawing.Point(20, 78)
        Me.pnlJStockID.Name = "pnlJStockID"
        Me.pnlJStockID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJStockID.TabIndex = 5
        '
        'btnJStockID
        '
        Me.btnJStockID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJStockID.Image = CType(resources.GetObject("btnJStockID.Image"), System.Drawing.Image)
        Me.btnJStockID.Location = New System.Drawing.Point(160, 0)
        Me.btnJStockID.Name = "btnJStockID"
        Me.btnJStockID.Size = New System.Drawing.Size(20, 20)
        Me.btnJStockID.TabIndex = 2
        Me.btnJStockID.TabStop = False
        '
        'idxJStockID
        '
        Me.idxJStockID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJStockID.Location = New System.Drawing.Point(70, 0)
        Me.idxJStockID.Name = "idxJStockID"
        Me.idxJStockID.Size = New System.Drawing.Size(110, 21)
        Me.idxJStockID.TabIndex = 1
        Me.tipUISupport.SetToolTip(Me.idxJStockID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJStockID.WordWrap = False
        '
        'lblJStockID
        '
        Me.lblJStockID.AutoSize = True
        Me.lblJStockID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJStockID.Location = New System.Drawing.Point(0, 4)
        Me.lblJStockID.Name = "lblJStockID"
        Me.lblJStockID.Size = New System.Drawing.Size(65, 12)
        Me.lblJStockID.TabIndex = 0
        Me.lblJStockID.Text = "仓    库："
        '
        'pnlJHandleID
        '
        Me.pnlJHandleID.Controls.Add(Me.btnJHandleID)
        Me.pnlJHandleID.Controls.Add(Me.idxJHandleID)
        Me.pnlJHandleID.Controls.Add(Me.lblJHandleID)
        Me.pnlJHandleID.Location = New System.Drawing.Point(226, 78)
        Me.pnlJHandleID.Name = "pnlJHandleID"
        Me.pnlJHandleID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJHandleID.TabIndex = 6
        '
        'btnJHandleID
        '
        Me.btnJHandleID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJHandleID.Image = CType(resources.GetObject("btnJHandleID.Image"), System.Drawing.Image)
        Me.btnJHandleID.Location = New System.Drawing.Point(160, 0)
        Me.btnJHandleID.Name = "btnJHandleID"
        Me.btnJHandleID.Size = New System.Drawing.Size(20, 20)
        Me.btnJHandleID.TabIndex = 9
        Me.btnJHandleID.TabStop = False
        '
        'idxJHandleID
        '
        Me.idxJHandleID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJHandleID.Location = New System.Drawing.Point(70, 0)
        Me.idxJHandleID.Name = "idxJHandleID"
        Me.idxJHandleID.Size = New System.Drawing.Size(110, 21)
        Me.idxJHandleID.TabIndex = 8
        Me.tipUISupport.SetToolTip(Me.idxJHandleID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJHandleID.WordWrap = False
        '
        'lblJHandleID
        '
        Me.lblJHandleID.AutoSize = True
        Me.lblJHandleID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJHandleID.Location = New System.Drawing.Point(0, 4)
        Me.lblJHandleID.Name = "lblJHandleID"
        Me.lblJHandleID.Size = New System.Drawing.Size(65, 12)
        Me.lblJHandleID.TabIndex = 0
        Me.lblJHandleID.Text = "经 办 人："
        '
        'pnlJSupClientType
        '
        Me.pnlJSupClientType.Controls.Add(Me.cmbJSupClientType)
        Me.pnlJSupClientType.Controls.Add(Me.lblJSupClientType)
        Me.pnlJSupClientType.Location = New System.Drawing.Point(18, 424)
        Me.pnlJSupClientType.Name = "pnlJSupClientType"
        Me.pnlJSupClientType.Size = New System.Drawing.Size(180, 22)
        Me.pnlJSupClientType.TabIndex = 7
        '
        'cmbJSupClientType
        '
        Me.cmbJSupClientType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJSupClientType.ItemHeight = 11
        Me.cmbJSupClientType.Location = New System.Drawing.Point(80, 0)
        Me.cmbJSupClientType.Name = "cmbJSupClientType"
        Me.cmbJSupClientType.Size = New System.Drawing.Size(100, 19)
        Me.cmbJSupClientType.TabIndex = 42
        '
        'lblJSupClientType
        '
        Me.lblJSupClientType.AutoSize = True
        Me.lblJSupClientType.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJSupClientType.Location = New System.Drawing.Point(0, 4)
        Me.lblJSupClientType.Name = "lblJSupClientType"
        Me.lblJSupClientType.Size = New System.Drawing.Size(77, 12)
        Me.lblJSupClientType.TabIndex = 43
        Me.lblJSupClientType.Text = "供应商类型："
        '
        'pnlJSupClientClassID
        '
        Me.pnlJSupClientClassID.Controls.Add(Me.btnJSupClientClassID)
        Me.pnlJSupClientClassID.Controls.Add(Me.idxJSupClientClassID)
        Me.pnlJSupClientClassID.Controls.Add(Me.lblJSupClientClassID)
        Me.pnlJSupClientClassID.Location = New System.Drawing.Point(14, 660)
        Me.pnlJSupClientClassID.Name = "pnlJSupClientClassID"
        Me.pnlJSupClientClassID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJSupClientClassID.TabIndex = 212
        '
        'btnJSupClientClassID
        '
        Me.btnJSupClientClassID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJSupClientClassID.Image = CType(resources.GetObject("btnJSupClientClassID.Image"), System.Drawing.Image)
        Me.btnJSupClientClassID.Location = New System.Drawing.Point(160, 0)
        Me.btnJSupClientClassID.Name = "btnJSupClientClassID"
        Me.btnJSupClientClassID.Size = New System.Drawing.Size(20, 20)
        Me.btnJSupClientClassID.TabIndex = 9
        Me.btnJSupClientClassID.TabStop = False
        '
        'idxJSupClientClassID
        '
        Me.idxJSupClientClassID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJSupClientClassID.Location = New System.Drawing.Point(70, 0)
        Me.idxJSupClientClassID.Name = "idxJSupClientClassID"
        Me.idxJSupClientClassID.Size = New System.Drawing.Size(110, 21)
        Me.idxJSupClientClassID.TabIndex = 8
        Me.tipUISupport.SetToolTip(Me.idxJSupClientClassID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJSupClientClassID.WordWrap = False
        '
        'lblJSupClientClassID
        '
        Me.lblJSupClientClassID.AutoSize = True
        Me.lblJSupClientClassID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJSupClientClassID.Location = New System.Drawing.Point(0, 4)
        Me.lblJSupClientClassID.Name = "lblJSupClientClassID"
        Me.lblJSupClientClassID.Size = New System.Drawing.Size(65, 12)
        Me.lblJSupClientClassID.TabIndex = 0
        Me.lblJSupClientClassID.Text = "供应商分类"
        '
        'pnlJSupClientID
        '
        Me.pnlJSupClientID.Controls.Add(Me.btnJSupClientID)
        Me.pnlJSupClientID.Controls.Add(Me.idxJSupClientID)
        Me.pnlJSupClientID.Controls.Add(Me.lblJSupClientID)
        Me.pnlJSupClientID.Location = New System.Drawing.Point(20, 108)
        Me.pnlJSupClientID.Name = "pnlJSupClientID"
        Me.pnlJSupClientID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJSupClientID.TabIndex = 7
        '
        'btnJSupClientID
        '
        Me.btnJSupClientID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJSupClientID.Image = CType(resources.GetObject("btnJSupClientID.Image"), System.Drawing.Image)
        Me.btnJSupClientID.Location = New System.Drawing.Point(160, 0)
        Me.btnJSupClientID.Name = "btnJSupClientID"
        Me.btnJSupClientID.Size = New System.Drawing.Size(20, 20)
        Me.btnJSupClientID.TabIndex = 11
        Me.btnJSupClientID.TabStop = False
        '
        'idxJSupClientID
        '
        Me.idxJSupClientID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJSupClientID.Location = New System.Drawing.Point(70, 0)
        Me.idxJSupClientID.Name = "idxJSupClientID"
        Me.idxJSupClientID.Size = New System.Drawing.Size(110, 21)
        Me.idxJSupClientID.TabIndex = 10
        Me.tipUISupport.SetToolTip(Me.idxJSupClientID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJSupClientID.WordWrap = False
        '
        'lblJSupClientID
        '
        Me.lblJSupClientID.AutoSize = True
        Me.lblJSupClientID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJSupClientID.Location = New System.Drawing.Point(0, 4)
        Me.lblJSupClientID.Name = "lblJSupClientID"
        Me.lblJSupClientID.Size = New System.Drawing.Size(65, 12)
        Me.lblJSupClientID.TabIndex = 0
        Me.lblJSupClientID.Text = "供 应 商："
        '
        'pnlJSeasonID
        '
        Me.pnlJSeasonID.Controls.Add(Me.btnJSeasonID)
        Me.pnlJSeasonID.Controls.Add(Me.idxJSeasonID)
        Me.pnlJSeasonID.Controls.Add(Me.lblJSeasonID)
        Me.pnlJSeasonID.Location = New System.Drawing.Point(16, 460)
        Me.pnlJSeasonID.Name = "pnlJSeasonID"
        Me.pnlJSeasonID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJSeasonID.TabIndex = 46
        Me.pnlJSeasonID.Visible = False
        '
        'btnJSeasonID
        '
        Me.btnJSeasonID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJSeasonID.Image = CType(resources.GetObject("btnJSeasonID.Image"), System.Drawing.Image)
        Me.btnJSeasonID.Location = New System.Drawing.Point(160, 0)
        Me.btnJSeasonID.Name = "btnJSeasonID"
        Me.btnJSeasonID.Size = New System.Drawing.Size(20, 20)
        Me.btnJSeasonID.TabIndex = 25
        Me.btnJSeasonID.TabStop = False
        '
        'idxJSeasonID
        '
        Me.idxJSeasonID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJSeasonID.Location = New System.Drawing.Point(70, 0)
        Me.idxJSeasonID.Name = "idxJSeasonID"
        Me.idxJSeasonID.Size = New System.Drawing.Size(110, 21)
        Me.idxJSeasonID.TabIndex = 24
        Me.tipUISupport.SetToolTip(Me.idxJSeasonID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJSeasonID.WordWrap = False
        '
        'lblJSeasonID
        '
        Me.lblJSeasonID.AutoSize = True
        Me.lblJSeasonID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJSeasonID.Location = New System.Drawing.Point(0, 4)
        Me.lblJSeasonID.Name = "lblJSeasonID"
        Me.lblJSeasonID.Size = New System.Drawing.Size(65, 12)
        Me.lblJSeasonID.TabIndex = 0
        Me.lblJSeasonID.Text = "季　　度："
        '
        'pnlJBillCode
        '
        Me.pnlJBillCode.Controls.Add(Me.txtJBillCode)
        Me.pnlJBillCode.Controls.Add(Me.lblJBillCode)
        Me.pnlJBillCode.Location = New System.Drawing.Point(224, 49)
        Me.pnlJBillCode.Name = "pnlJBillCode"
        Me.pnlJBillCode.Size = New System.Drawing.Size(180, 22)
        Me.pnlJBillCode.TabIndex = 3
        '
        'txtJBillCode
        '
        Me.txtJBillCode.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJBillCode.Location = New System.Drawing.Point(70, 0)
        Me.txtJBillCode.Name = "txtJBillCode"
        Me.txtJBillCode.Size = New System.Drawing.Size(110, 21)
        Me.txtJBillCode.TabIndex = 1
        Me.txtJBillCode.WordWrap = False
        '
        'lblJBillCode
        '
        Me.lblJBillCode.AutoSize = True
        Me.lblJBillCode.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJBillCode.Location = New System.Drawing.Point(0, 4)
        Me.lblJBillCode.Name = "lblJBillCode"
        Me.lblJBillCode.Size = New System.Drawing.Size(65, 12)
        Me.lblJBillCode.TabIndex = 0
        Me.lblJBillCode.Text = "单据编号："
        '
        'pnlJSex
        '
        Me.pnlJSex.Controls.Add(Me.cmbJSex)
        Me.pnlJSex.Controls.Add(Me.lblJSex)
        Me.pnlJSex.Location = New System.Drawing.Point(24, 480)
        Me.pnlJSex.Name = "pnlJSex"
        Me.pnlJSex.Size = New System.Drawing.Size(180, 22)
        Me.pnlJSex.TabIndex = 48
        Me.pnlJSex.Visible = False
        '
        'cmbJSex
        '
        Me.cmbJSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJSex.ItemHeight = 11
        Me.cmbJSex.Items.AddRange(New Object() {"全部", "男", "女", "不区分"})
        Me.cmbJSex.Location = New System.Drawing.Point(70, 0)
        Me.cmbJSex.Name = "cmbJSex"
        Me.cmbJSex.Size = New System.Drawing.Size(110, 19)
        Me.cmbJSex.TabIndex = 42
        '
        'lblJSex
        '
        Me.lblJSex.AutoSize = True
        Me.lblJSex.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJSex.Location = New System.Drawing.Point(0, 4)
        Me.lblJSex.Name = "lblJSex"
        Me.lblJSex.Size = New System.Drawing.Size(65, 12)
        Me.lblJSex.TabIndex = 43
        Me.lblJSex.Text = "性　　别："
        '
        'pnlJBrandID
        '
        Me.pnlJBrandID.Controls.Add(Me.btnJBrandID)
        Me.pnlJBrandID.Controls.Add(Me.idxJBrandID)
        Me.pnlJBrandID.Controls.Add(Me.lblJBrandID)
        Me.pnlJBrandID.Location = New System.Drawing.Point(242, 464)
        Me.pnlJBrandID.Name = "pnlJBrandID"
        Me.pnlJBrandID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJBrandID.TabIndex = 47
        Me.pnlJBrandID.Visible = False
        '
        'btnJBrandID
        '
        Me.btnJBrandID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJBrandID.Image = CType(resources.GetObject("btnJBrandID.Image"), System.Drawing.Image)
        Me.btnJBrandID.Location = New System.Drawing.Point(160, 0)
        Me.btnJBrandID.Name = "btnJBrandID"
        Me.btnJBrandID.Size = New System.Drawing.Size(20, 20)
        Me.btnJBrandID.TabIndex = 25
        Me.btnJBrandID.TabStop = False
        '
        'idxJBrandID
        '
        Me.idxJBrandID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJBrandID.Location = New System.Drawing.Point(70, 0)
        Me.idxJBrandID.Name = "idxJBrandID"
        Me.idxJBrandID.Size = New System.Drawing.Size(110, 21)
        Me.idxJBrandID.TabIndex = 24
        Me.tipUISupport.SetToolTip(Me.idxJBrandID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJBrandID.WordWrap = False
        '
        'lblJBrandID
        '
        Me.lblJBrandID.AutoSize = True
        Me.lblJBrandID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJBrandID.Location = New System.Drawing.Point(0, 4)
        Me.lblJBrandID.Name = "lblJBrandID"
        Me.lblJBrandID.Size = New System.Drawing.Size(65, 12)
        Me.lblJBrandID.TabIndex = 0
        Me.lblJBrandID.Text = "品　　牌："
        '
        'pnlJPlace
        '
        Me.pnlJPlace.Controls.Add(Me.txtJPlace)
        Me.pnlJPlace.Controls.Add(Me.lblJPlace)
        Me.pnlJPlace.Location = New System.Drawing.Point(224, 472)
        Me.pnlJPlace.Name = "pnlJPlace"
        Me.pnlJPlace.Size = New System.Drawing.Size(180, 22)
        Me.pnlJPlace.TabIndex = 49
        Me.pnlJPlace.Visible = False
        '
        'txtJPlace
        '
        Me.txtJPlace.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJPlace.Location = New System.Drawing.Point(70, 0)
        Me.txtJPlace.Name = "txtJPlace"
        Me.txtJPlace.Size = New System.Drawing.Size(110, 21)
        Me.txtJPlace.TabIndex = 27
        Me.txtJPlace.WordWrap = False
        '
        'lblJPlace
        '
        Me.lblJPlace.AutoSize = True
        Me.lblJPlace.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJPlace.Location = New System.Drawing.Point(0, 4)
        Me.lblJPlace.Name = "lblJPlace"
        Me.lblJPlace.Size = New System.Drawing.Size(65, 12)
        Me.lblJPlace.TabIndex = 0
        Me.lblJPlace.Text = "产　　地："
        '
        'pnlJTitle
        '
        Me.pnlJTitle.Controls.Add(Me.txtJTitle)
        Me.pnlJTitle.Controls.Add(Me.lblJTitle)
        Me.pnlJTitle.Location = New System.Drawing.Point(24, 600)
        Me.pnlJTitle.Name = "pnlJTitle"
        Me.pnlJTitle.Size = New System.Drawing.Size(180, 22)
        Me.pnlJTitle.TabIndex = 65
        Me.pnlJTitle.Visible = False
        '
        'txtJTitle
        '
        Me.txtJTitle.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJTitle.Location = New System.Drawing.Point(70, 0)
        Me.txtJTitle.Name = "txtJTitle"
        Me.txtJTitle.Size = New System.Drawing.Size(110, 21)
        Me.txtJTitle.TabIndex = 1
        Me.txtJTitle.WordWrap = False
        '
        'lblJTitle
        '
        Me.lblJTitle.AutoSize = True
        Me.lblJTitle.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJTitle.Location = New System.Drawing.Point(0, 4)
        Me.lblJTitle.Name = "lblJTitle"
        Me.lblJTitle.Size = New System.Drawing.Size(65, 12)
        Me.lblJTitle.TabIndex = 0
        Me.lblJTitle.Text = "主    题："
        '
        'pnlJHandleName
        '
        Me.pnlJHandleName.Controls.Add(Me.txtJHandleName)
        Me.pnlJHandleName.Controls.Add(Me.lblJHandleName)
        Me.pnlJHandleName.Location = New System.Drawing.Point(16, 624)
        Me.pnlJHandleName.Name = "pnlJHandleName"
        Me.pnlJHandleName.Size = New System.Drawing.Size(180, 22)
        Me.pnlJHandleName.TabIndex = 66
        Me.pnlJHandleName.Visible = False
        '
        'txtJHandleName
        '
        Me.txtJHandleName.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJHandleName.Location = New System.Drawing.Point(70, 0)
        Me.txtJHandleName.Name = "txtJHandleName"
        Me.txtJHandleName.Size = New System.Drawing.Size(110, 21)
        Me.txtJHandleName.TabIndex = 1
        Me.txtJHandleName.WordWrap = False
        '
        'lblJHandleName
        '
        Me.lblJHandleName.AutoSize = True
        Me.lblJHandleName.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJHandleName.Location = New System.Drawing.Point(0, 4)
        Me.lblJHandleName.Name = "lblJHandleName"
        Me.lblJHandleName.Size = New System.Drawing.Size(65, 12)
        Me.lblJHandleName.TabIndex = 0
        Me.lblJHandleName.Text = "执 行 人："
        '
        'pnlJArea
        '
        Me.pnlJArea.Controls.Add(Me.txtJArea)
        Me.pnlJArea.Controls.Add(Me.lblJArea)
        Me.pnlJArea.Location = New System.Drawing.Point(216, 616)
        Me.pnlJArea.Name = "pnlJArea"
        Me.pnlJArea.Size = New System.Drawing.Size(180, 22)
        Me.pnlJArea.TabIndex = 67
        Me.pnlJArea.Visible = False
        '
        'txtJArea
        '
        Me.txtJArea.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJArea.Location = New System.Drawing.Point(70, 0)
        Me.txtJArea.Name = "txtJArea"
        Me.txtJArea.Size = New System.Drawing.Size(110, 21)
        Me.txtJArea.TabIndex = 1
        Me.txtJArea.WordWrap = False
        '
        'lblJArea
        '
        Me.lblJArea.AutoSize = True
        Me.lblJArea.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJArea.Location = New System.Drawing.Point(0, 4)
        Me.lblJArea.Name = "lblJArea"
        Me.lblJArea.Size = New System.Drawing.Size(65, 12)
        Me.lblJArea.TabIndex = 0
        Me.lblJArea.Text = "市场区域："
        '
        'pnlJDescribe1
        '
        Me.pnlJDescribe1.Controls.Add(Me.txtJDescribe1)
        Me.pnlJDescribe1.Controls.Add(Me.lblJDescribe1)
        Me.pnlJDescribe1.Location = New System.Drawing.Point(16, 648)
        Me.pnlJDescribe1.Name = "pnlJDescribe1"
        Me.pnlJDescribe1.Size = New System.Drawing.Size(180, 22)
        Me.pnlJDescribe1.TabIndex = 68
        Me.pnlJDescribe1.Visible = False
        '
        'txtJDescribe1
        '
        Me.txtJDescribe1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJDescribe1.Location = New System.Drawing.Point(70, 0)
        Me.txtJDescribe1.Name = "txtJDescribe1"
        Me.txtJDescribe1.Size = New System.Drawing.Size(110, 21)
        Me.txtJDescribe1.TabIndex = 1
        Me.txtJDescribe1.WordWrap = False
        '
        'lblJDescribe1
        '
        Me.lblJDescribe1.AutoSize = True
        Me.lblJDescribe1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJDescribe1.Location = New System.Drawing.Point(0, 4)
        Me.lblJDescribe1.Name = "lblJDescribe1"
        Me.lblJDescribe1.Size = New System.Drawing.Size(65, 12)
        Me.lblJDescribe1.TabIndex = 0
        Me.lblJDescribe1.Text = "市场体系："
        '
        'pnlJDescribe2
        '
        Me.pnlJDescribe2.Controls.Add(Me.txtJDescribe2)
        Me.pnlJDescribe2.Controls.Add(Me.lblJDescribe2)
        Me.pnlJDescribe2.Location = New System.Drawing.Point(216, 640)
        Me.pnlJDescribe2.Name = "pnlJDescribe2"
        Me.pnlJDescribe2.Size = New System.Drawing.Size(180, 22)
        Me.pnlJDescribe2.TabIndex = 69
        Me.pnlJDescribe2.Visible = False
        '
        'txtJDescribe2
        '
        Me.txtJDescribe2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJDescribe2.Location = New System.Drawing.Point(70, 0)
        Me.txtJDescribe2.Name = "txtJDescribe2"
        Me.txtJDescribe2.Size = New System.Drawing.Size(110, 21)
        Me.txtJDescribe2.TabIndex = 1
        Me.txtJDescribe2.WordWrap = False
        '
        'lblJDescribe2
        '
        Me.lblJDescribe2.AutoSize = True
        Me.lblJDescribe2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJDescribe2.Location = New System.Drawing.Point(0, 4)
        Me.lblJDescribe2.Name = "lblJDescribe2"
        Me.lblJDescribe2.Size = New System.Drawing.Size(65, 12)
        Me.lblJDescribe2.TabIndex = 0
        Me.lblJDescribe2.Text = "产品不足："
        '
        'pnlJBrand
        '
        Me.pnlJBrand.Controls.Add(Me.txtJBrand)
        Me.pnlJBrand.Controls.Add(Me.lblJBrand)
        Me.pnlJBrand.Location = New System.Drawing.Point(16, 672)
        Me.pnlJBrand.Name = "pnlJBrand"
        Me.pnlJBrand.Size = New System.Drawing.Size(180, 22)
        Me.pnlJBrand.TabIndex = 70
        Me.pnlJBrand.Visible = False
        '
        'txtJBrand
        '
        Me.txtJBrand.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJBrand.Location = New System.Drawing.Point(70, 0)
        Me.txtJBrand.Name = "txtJBrand"
        Me.txtJBrand.Size = New System.Drawing.Size(110, 21)
        Me.txtJBrand.TabIndex = 1
        Me.txtJBrand.WordWrap = False
        '
        'lblJBrand
        '
        Me.lblJBrand.AutoSize = True
        Me.lblJBrand.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJBrand.Location = New System.Drawing.Point(0, 4)
        Me.lblJBrand.Name = "lblJBrand"
        Me.lblJBrand.Size = New System.Drawing.Size(65, 12)
        Me.lblJBrand.TabIndex = 0
        Me.lblJBrand.Text = "品    牌："
        '
        'pnlJAgency
        '
        Me.pnlJAgency.Controls.Add(Me.txtJAgency)
        Me.pnlJAgency.Controls.Add(Me.lblJAgency)
        Me.pnlJAgency.Location = New System.Drawing.Point(216, 664)
        Me.pnlJAgency.Name = "pnlJAgency"
        Me.pnlJAgency.Size = New System.Drawing.Size(180, 22)
        Me.pnlJAgency.TabIndex = 71
        Me.pnlJAgency.Visible = False
        '
        'txtJAgency
        '
        Me.txtJAgency.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJAgency.Location = New System.Drawing.Point(70, 0)
        Me.txtJAgency.Name = "txtJAgency"
        Me.txtJAgency.Size = New System.Drawing.Size(110, 21)
        Me.txtJAgency.TabIndex = 1
        Me.txtJAgency.WordWrap = False
        '
        'lblJAgency
        '
        Me.lblJAgency.AutoSize = True
        Me.lblJAgency.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJAgency.Location = New System.Drawing.Point(0, 4)
        Me.lblJAgency.Name = "lblJAgency"
        Me.lblJAgency.Size = New System.Drawing.Size(65, 12)
        Me.lblJAgency.TabIndex = 0
        Me.lblJAgency.Text = "代 理 商："
        '
        'pnlJDescribe
        '
        Me.pnlJDescribe.Controls.Add(Me.txtJDescribe)
        Me.pnlJDescribe.Controls.Add(Me.lblJDescribe)
        Me.pnlJDescribe.Location = New System.Drawing.Point(202, 666)
        Me.pnlJDescribe.Name = "pnlJDescribe"
        Me.pnlJDescribe.Size = New System.Drawing.Size(180, 22)
        Me.pnlJDescribe.TabIndex = 72
        Me.pnlJDescribe.Visible = False
        '
        'txtJDescribe
        '
        Me.txtJDescribe.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJDescribe.Location = New System.Drawing.Point(70, 0)
        Me.txtJDescribe.Name = "txtJDescribe"
        Me.txtJDescribe.Size = New System.Drawing.Size(110, 21)
        Me.txtJDescribe.TabIndex = 1
        Me.txtJDescribe.WordWrap = False
        '
        'lblJDescribe
        '
        Me.lblJDescribe.AutoSize = True
        Me.lblJDescribe.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJDescribe.Location = New System.Drawing.Point(0, 4)
        Me.lblJDescribe.Name = "lblJDescribe"
        Me.lblJDescribe.Size = New System.Drawing.Size(65, 12)
        Me.lblJDescribe.TabIndex = 0
        Me.lblJDescribe.Text = "综合描述："
        '
        'pnlJOperationType
        '
        Me.pnlJOperationType.Controls.Add(Me.cmbJOperationType)
        Me.pnlJOperationType.Controls.Add(Me.lblJOperationType)
        Me.pnlJOperationType.Location = New System.Drawing.Point(18, 344)
        Me.pnlJOperationType.Name = "pnlJOperationType"
        Me.pnlJOperationType.Size = New System.Drawing.Size(180, 22)
        Me.pnlJOperationType.TabIndex = 7
        '
        'cmbJOperationType
        '
        Me.cmbJOperationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJOperationType.Location = New System.Drawing.Point(70, 0)
        Me.cmbJOperationType.Name = "cmbJOperationType"
        Me.cmbJOperationType.Size = New System.Drawing.Size(110, 19)
        Me.cmbJOperationType.TabIndex = 42
        '
        'lblJOperationType
        '
        Me.lblJOperationType.AutoSize = True
        Me.lblJOperationType.Location = New System.Drawing.Point(0, 4)
        Me.lblJOperationType.Name = "lblJOperationType"
        Me.lblJOperationType.Size = New System.Drawing.Size(60, 11)
        Me.lblJOperationType.TabIndex = 43
        Me.lblJOperationType.Text = "业务类型："
        '
        'pnlJBankID
        '
        Me.pnlJBankID.Controls.Add(Me.btnJBankID)
        Me.pnlJBankID.Controls.Add(Me.idxJBankID)
        Me.pnlJBankID.Controls.Add(Me.lblJBankID)
        Me.pnlJBankID.Location = New System.Drawing.Point(226, 344)
        Me.pnlJBankID.Name = "pnlJBankID"
        Me.pnlJBankID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJBankID.TabIndex = 7
        '
        'btnJBankID
        '
        Me.btnJBankID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJBankID.Image = CType(resources.GetObject("btnJBankID.Image"), System.Drawing.Image)
        Me.btnJBankID.Location = New System.Drawing.Point(160, 0)
        Me.btnJBankID.Name = "btnJBankID"
        Me.btnJBankID.Size = New System.Drawing.Size(20, 20)
        Me.btnJBankID.TabIndex = 2
        Me.btnJBankID.TabStop = False
        '
        'idxJBankID
        '
        Me.idxJBankID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJBankID.Location = New System.Drawing.Point(70, 0)
        Me.idxJBankID.Name = "idxJBankID"
        Me.idxJBankID.Size = New System.Drawing.Size(110, 21)
        Me.idxJBankID.TabIndex = 1
        Me.tipUISupport.SetToolTip(Me.idxJBankID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJBankID.WordWrap = False
        '
        'lblJBankID
        '
        Me.lblJBankID.AutoSize = True
        Me.lblJBankID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJBankID.Location = New System.Drawing.Point(0, 4)
        Me.lblJBankID.Name = "lblJBankID"
        Me.lblJBankID.Size = New System.Drawing.Size(65, 12)
        Me.lblJBankID.TabIndex = 0
        Me.lblJBankID.Text = "账　　户："
        '
        'pnlJPayBankID
        '
        Me.pnlJPayBankID.Controls.Add(Me.btnJPayBankID)
        Me.pnlJPayBankID.Controls.Add(Me.idxJPayBankID)
        Me.pnlJPayBankID.Controls.Add(Me.Label1)
        Me.pnlJPayBankID.Location = New System.Drawing.Point(18, 368)
        Me.pnlJPayBankID.Name = "pnlJPayBankID"
        Me.pnlJPayBankID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJPayBankID.TabIndex = 7
        '
        'btnJPayBankID
        '
        Me.btnJPayBankID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJPayBankID.Image = CType(resources.GetObject("btnJPayBankID.Image"), System.Drawing.Image)
        Me.btnJPayBankID.Location = New System.Drawing.Point(160, 0)
        Me.btnJPayBankID.Name = "btnJPayBankID"
        Me.btnJPayBankID.Size = New System.Drawing.Size(20, 20)
        Me.btnJPayBankID.TabIndex = 2
        Me.btnJPayBankID.TabStop = False
        '
        'idxJPayBankID
        '
        Me.idxJPayBankID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJPayBankID.Location = New System.Drawing.Point(70, 0)
        Me.idxJPayBankID.Name = "idxJPayBankID"
        Me.idxJPayBankID.Size = New System.Drawing.Size(110, 21)
        Me.idxJPayBankID.TabIndex = 1
        Me.tipUISupport.SetToolTip(Me.idxJPayBankID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJPayBankID.WordWrap = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(0, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "转出账户："
        '
        'pnlJCollectBankID
        '
        Me.pnlJCollectBankID.Controls.Add(Me.btnJCollectBankID)
        Me.pnlJCollectBankID.Controls.Add(Me.idxJCollectBankID)
        Me.pnlJCollectBankID.Controls.Add(Me.lblJCollectBankID)
        Me.pnlJCollectBankID.Location = New System.Drawing.Point(226, 376)
        Me.pnlJCollectBankID.Name = "pnlJCollectBankID"
        Me.pnlJCollectBankID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJCollectBankID.TabIndex = 7
        '
        'btnJCollectBankID
        '
        Me.btnJCollectBankID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJCollectBankID.Image = CType(resources.GetObject("btnJCollectBankID.Image"), System.Drawing.Image)
        Me.btnJCollectBankID.Location = New System.Drawing.Point(160, 0)
        Me.btnJCollectBankID.Name = "btnJCollectBankID"
        Me.btnJCollectBankID.Size = New System.Drawing.Size(20, 20)
        Me.btnJCollectBankID.TabIndex = 2
        Me.btnJCollectBankID.TabStop = False
        '
        'idxJCollectBankID
        '
        Me.idxJCollectBankID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJCollectBankID.Location = New System.Drawing.Point(70, 0)
        Me.idxJCollectBankID.Name = "idxJCollectBankID"
        Me.idxJCollectBankID.Size = New System.Drawing.Size(110, 21)
        Me.idxJCollectBankID.TabIndex = 1
        Me.tipUISupport.SetToolTip(Me.idxJCollectBankID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJCollectBankID.WordWrap = False
        '
        'lblJCollectBankID
        '
        Me.lblJCollectBankID.AutoSize = True
        Me.lblJCollectBankID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJCollectBankID.Location = New System.Drawing.Point(0, 4)
        Me.lblJCollectBankID.Name = "lblJCollectBankID"
        Me.lblJCollectBankID.Size = New System.Drawing.Size(65, 12)
        Me.lblJCollectBankID.TabIndex = 0
        Me.lblJCollectBankID.Text = "转入账户："
        '
        'pnlJInputrID
        '
        Me.pnlJInputrID.Controls.Add(Me.btnJInputrID)
        Me.pnlJInputrID.Controls.Add(Me.idxJInputrID)
        Me.pnlJInputrID.Controls.Add(Me.lblJInputrID)
        Me.pnlJInputrID.Location = New System.Drawing.Point(226, 108)
        Me.pnlJInputrID.Name = "pnlJInputrID"
        Me.pnlJInputrID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJInputrID.TabIndex = 8
        '
        'btnJInputrID
        '
        Me.btnJInputrID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJInputrID.Image = CType(resources.GetObject("btnJInputrID.Image"), System.Drawing.Image)
        Me.btnJInputrID.Location = New System.Drawing.Point(160, 0)
        Me.btnJInputrID.Name = "btnJInputrID"
        Me.btnJInputrID.Size = New System.Drawing.Size(20, 20)
        Me.btnJInputrID.TabIndex = 9
        Me.btnJInputrID.TabStop = False
        '
        'idxJInputrID
        '
        Me.idxJInputrID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJInputrID.Location = New System.Drawing.Point(70, 0)
        Me.idxJInputrID.Name = "idxJInputrID"
        Me.idxJInputrID.Size = New System.Drawing.Size(110, 21)
        Me.idxJInputrID.TabIndex = 8
        Me.tipUISupport.SetToolTip(Me.idxJInputrID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJInputrID.WordWrap = False
        '
        'lblJInputrID
        '
        Me.lblJInputrID.AutoSize = True
        Me.lblJInputrID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJInputrID.Location = New System.Drawing.Point(0, 4)
        Me.lblJInputrID.Name = "lblJInputrID"
        Me.lblJInputrID.Size = New System.Drawing.Size(65, 12)
        Me.lblJInputrID.TabIndex = 0
        Me.lblJInputrID.Text = "制 单 人："
        '
        'pnlJChkrID
        '
        Me.pnlJChkrID.Controls.Add(Me.btnJChkrID)
        Me.pnlJChkrID.Controls.Add(Me.idxJChkrID)
        Me.pnlJChkrID.Controls.Add(Me.lblJChkrID)
        Me.pnlJChkrID.Location = New System.Drawing.Point(20, 138)
        Me.pnlJChkrID.Name = "pnlJChkrID"
        Me.pnlJChkrID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJChkrID.TabIndex = 9
        '
        'btnJChkrID
        '
        Me.btnJChkrID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJChkrID.Image = CType(resources.GetObject("btnJChkrID.Image"), System.Drawing.Image)
        Me.btnJChkrID.Location = New System.Drawing.Point(160, 0)
        Me.btnJChkrID.Name = "btnJChkrID"
        Me.btnJChkrID.Size = New System.Drawing.Size(20, 20)
        Me.btnJChkrID.TabIndex = 9
        Me.btnJChkrID.TabStop = False
        '
        'idxJChkrID
        '
        Me.idxJChkrID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJChkrID.Location = New System.Drawing.Point(70, 0)
        Me.idxJChkrID.Name = "idxJChkrID"
        Me.idxJChkrID.Size = New System.Drawing.Size(110, 21)
        Me.idxJChkrID.TabIndex = 8
        Me.tipUISupport.SetToolTip(Me.idxJChkrID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJChkrID.WordWrap = False
        '
        'lblJChkrID
        '
        Me.lblJChkrID.AutoSize = True
        Me.lblJChkrID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJChkrID.Location = New System.Drawing.Point(0, 4)
        Me.lblJChkrID.Name = "lblJChkrID"
        Me.lblJChkrID.Size = New System.Drawing.Size(65, 12)
        Me.lblJChkrID.TabIndex = 0
        Me.lblJChkrID.Text = "审 核 人："
        '
        'pnlJAskType
        '
        Me.pnlJAskType.Controls.Add(Me.btnJAskType)
        Me.pnlJAskType.Controls.Add(Me.idxJAskType)
        Me.pnlJAskType.Controls.Add(Me.lblJAskType)
        Me.pnlJAskType.Location = New System.Drawing.Point(226, 138)
        Me.pnlJAskType.Name = "pnlJAskType"
        Me.pnlJAskType.Size = New System.Drawing.Size(180, 22)
        Me.pnlJAskType.TabIndex = 10
        '
        'btnJAskType
        '
        Me.btnJAskType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJAskType.Image = CType(resources.GetObject("btnJAskType.Image"), System.Drawing.Image)
        Me.btnJAskType.Location = New System.Drawing.Point(160, 0)
        Me.btnJAskType.Name = "btnJAskType"
        Me.btnJAskType.Size = New System.Drawing.Size(20, 20)
        Me.btnJAskType.TabIndex = 14
        Me.btnJAskType.TabStop = False
        '
        'idxJAskType
        '
        Me.idxJAskType.BackColor = System.Drawing.SystemColors.Window
        Me.idxJAskType.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJAskType.Location = New System.Drawing.Point(70, 0)
        Me.idxJAskType.Name = "idxJAskType"
        Me.idxJAskType.ReadOnly = True
        Me.idxJAskType.Size = New System.Drawing.Size(110, 21)
        Me.idxJAskType.TabIndex = 13
        Me.tipUISupport.SetToolTip(Me.idxJAskType, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJAskType.WordWrap = False
        '
        'lblJAskType
        '
        Me.lblJAskType.AutoSize = True
        Me.lblJAskType.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJAskType.Location = New System.Drawing.Point(0, 4)
    End Sub
End Class
