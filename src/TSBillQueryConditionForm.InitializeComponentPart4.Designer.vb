Partial Class TSBillQueryConditionForm
    Inherits UISupportForm

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TSBillQueryConditionForm))
        '
        'pnlIncludePDA
        '
        Me.pnlIncludePDA.Name = "pnlIncludePDA"
        Me.pnlIncludePDA.Size = New System.Drawing.Size(180, 22)
        Me.pnlIncludePDA.TabIndex = 213
        Me.pnlIncludePDA.Visible = False
        '
        'chkIncludePDA
        '
        Me.chkIncludePDA.AutoSize = True
        Me.chkIncludePDA.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIncludePDA.Location = New System.Drawing.Point(3, 3)
        Me.chkIncludePDA.Name = "chkIncludePDA"
        Me.chkIncludePDA.Size = New System.Drawing.Size(108, 15)
        Me.chkIncludePDA.TabIndex = 0
        Me.chkIncludePDA.Text = "仅包括PDA单据："
        '
        'pnlJPriceAttID
        '
        Me.pnlJPriceAttID.Controls.Add(Me.cmbJPriceAttID)
        Me.pnlJPriceAttID.Controls.Add(Me.lblJPriceAttID)
        Me.pnlJPriceAttID.Location = New System.Drawing.Point(224, 608)
        Me.pnlJPriceAttID.Name = "pnlJPriceAttID"
        Me.pnlJPriceAttID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJPriceAttID.TabIndex = 217
        Me.pnlJPriceAttID.Visible = False
        '
        'cmbJPriceAttID
        '
        Me.cmbJPriceAttID.BackColor = System.Drawing.SystemColors.Window
        Me.cmbJPriceAttID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJPriceAttID.Items.AddRange(New Object() {"全部", "原价", "促销价", "买一送一", "分类打折", "分类特价", "会员价", "会员折扣", "赠送", "100+1促销", "组合促销", "同品第二件优惠", "100元N件优惠", "第二件半价", "加N元多一件"})
        Me.cmbJPriceAttID.Location = New System.Drawing.Point(70, 0)
        Me.cmbJPriceAttID.Name = "cmbJPriceAttID"
        Me.cmbJPriceAttID.Size = New System.Drawing.Size(112, 19)
        Me.cmbJPriceAttID.TabIndex = 42
        '
        'lblJPriceAttID
        '
        Me.lblJPriceAttID.AutoSize = True
        Me.lblJPriceAttID.Location = New System.Drawing.Point(0, 4)
        Me.lblJPriceAttID.Name = "lblJPriceAttID"
        Me.lblJPriceAttID.Size = New System.Drawing.Size(60, 11)
        Me.lblJPriceAttID.TabIndex = 43
        Me.lblJPriceAttID.Text = "促销方式："
        '
        'pnlJModel
        '
        Me.pnlJModel.Controls.Add(Me.txtJModel)
        Me.pnlJModel.Controls.Add(Me.lblJModel)
        Me.pnlJModel.Location = New System.Drawing.Point(273, 279)
        Me.pnlJModel.Name = "pnlJModel"
        Me.pnlJModel.Size = New System.Drawing.Size(180, 22)
        Me.pnlJModel.TabIndex = 218
        Me.pnlJModel.Visible = False
        '
        'txtJModel
        '
        Me.txtJModel.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.txtJModel.Location = New System.Drawing.Point(70, 0)
        Me.txtJModel.Name = "txtJModel"
        Me.txtJModel.Size = New System.Drawing.Size(110, 21)
        Me.txtJModel.TabIndex = 27
        Me.txtJModel.WordWrap = False
        '
        'lblJModel
        '
        Me.lblJModel.AutoSize = True
        Me.lblJModel.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJModel.Location = New System.Drawing.Point(0, 4)
        Me.lblJModel.Name = "lblJModel"
        Me.lblJModel.Size = New System.Drawing.Size(65, 12)
        Me.lblJModel.TabIndex = 0
        Me.lblJModel.Text = "规    格："
        '
        'pnlJClientID
        '
        Me.pnlJClientID.Controls.Add(Me.btnJClientID)
        Me.pnlJClientID.Controls.Add(Me.idxJClientID)
        Me.pnlJClientID.Controls.Add(Me.lblJClientID)
        Me.pnlJClientID.Location = New System.Drawing.Point(24, 128)
        Me.pnlJClientID.Name = "pnlJClientID"
        Me.pnlJClientID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJClientID.TabIndex = 78
        Me.pnlJClientID.Visible = False
        '
        'btnJClientID
        '
        Me.btnJClientID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJClientID.Image = CType(resources.GetObject("btnJClientID.Image"), System.Drawing.Image)
        Me.btnJClientID.Location = New System.Drawing.Point(160, 0)
        Me.btnJClientID.Name = "btnJClientID"
        Me.btnJClientID.Size = New System.Drawing.Size(20, 20)
        Me.btnJClientID.TabIndex = 11
        Me.btnJClientID.TabStop = False
        '
        'idxJClientID
        '
        Me.idxJClientID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJClientID.Location = New System.Drawing.Point(70, 0)
        Me.idxJClientID.Name = "idxJClientID"
        Me.idxJClientID.Size = New System.Drawing.Size(110, 21)
        Me.idxJClientID.TabIndex = 10
        Me.tipUISupport.SetToolTip(Me.idxJClientID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJClientID.WordWrap = False
        '
        'lblJClientID
        '
        Me.lblJClientID.AutoSize = True
        Me.lblJClientID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJClientID.Location = New System.Drawing.Point(0, 4)
        Me.lblJClientID.Name = "lblJClientID"
        Me.lblJClientID.Size = New System.Drawing.Size(59, 12)
        Me.lblJClientID.TabIndex = 0
        Me.lblJClientID.Text = "客   户："
        '
        'pnlJFillInID
        '
        Me.pnlJFillInID.Controls.Add(Me.pnlJReply)
        Me.pnlJFillInID.Controls.Add(Me.cmbJFillInID)
        Me.pnlJFillInID.Controls.Add(Me.lblJFillInID)
        Me.pnlJFillInID.Location = New System.Drawing.Point(160, 394)
        Me.pnlJFillInID.Name = "pnlJFillInID"
        Me.pnlJFillInID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJFillInID.TabIndex = 222
        Me.pnlJFillInID.Visible = False
        '
        'pnlJReply
        '
        Me.pnlJReply.Controls.Add(Me.cmbJReply)
        Me.pnlJReply.Controls.Add(Me.lblJReply)
        Me.pnlJReply.Location = New System.Drawing.Point(51, 8)
        Me.pnlJReply.Name = "pnlJReply"
        Me.pnlJReply.Size = New System.Drawing.Size(180, 22)
        Me.pnlJReply.TabIndex = 221
        Me.pnlJReply.Visible = False
        '
        'cmbJReply
        '
        Me.cmbJReply.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJReply.Items.AddRange(New Object() {"全部", "已回复", "未回复"})
        Me.cmbJReply.Location = New System.Drawing.Point(70, 0)
        Me.cmbJReply.Name = "cmbJReply"
        Me.cmbJReply.Size = New System.Drawing.Size(112, 19)
        Me.cmbJReply.TabIndex = 42
        '
        'lblJReply
        '
        Me.lblJReply.AutoSize = True
        Me.lblJReply.Location = New System.Drawing.Point(0, 4)
        Me.lblJReply.Name = "lblJReply"
        Me.lblJReply.Size = New System.Drawing.Size(60, 11)
        Me.lblJReply.TabIndex = 43
        Me.lblJReply.Text = "回复状态："
        '
        'cmbJFillInID
        '
        Me.cmbJFillInID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJFillInID.DropDownWidth = 120
        Me.cmbJFillInID.Items.AddRange(New Object() {"全部", "手工填制", "汇总下属机构生成", "合并本机构生成", "自动生成"})
        Me.cmbJFillInID.Location = New System.Drawing.Point(70, 0)
        Me.cmbJFillInID.Name = "cmbJFillInID"
        Me.cmbJFillInID.Size = New System.Drawing.Size(110, 19)
        Me.cmbJFillInID.TabIndex = 43
        '
        'lblJFillInID
        '
        Me.lblJFillInID.AutoSize = True
        Me.lblJFillInID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJFillInID.Location = New System.Drawing.Point(0, 4)
        Me.lblJFillInID.Name = "lblJFillInID"
        Me.lblJFillInID.Size = New System.Drawing.Size(65, 12)
        Me.lblJFillInID.TabIndex = 0
        Me.lblJFillInID.Text = "生成方式："
        '
        'pnlJGoodsConfirmID
        '
        Me.pnlJGoodsConfirmID.Controls.Add(Me.cmbJGoodsConfirmID)
        Me.pnlJGoodsConfirmID.Controls.Add(Me.lblJGoodsConfirmID)
        Me.pnlJGoodsConfirmID.Location = New System.Drawing.Point(168, 402)
        Me.pnlJGoodsConfirmID.Name = "pnlJGoodsConfirmID"
        Me.pnlJGoodsConfirmID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJGoodsConfirmID.TabIndex = 223
        Me.pnlJGoodsConfirmID.Visible = False
        '
        'cmbJGoodsConfirmID
        '
        Me.cmbJGoodsConfirmID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJGoodsConfirmID.ItemHeight = 11
        Me.cmbJGoodsConfirmID.Items.AddRange(New Object() {"全部", "未确认", "已确认"})
        Me.cmbJGoodsConfirmID.Location = New System.Drawing.Point(70, 0)
        Me.cmbJGoodsConfirmID.Name = "cmbJGoodsConfirmID"
        Me.cmbJGoodsConfirmID.Size = New System.Drawing.Size(112, 19)
        Me.cmbJGoodsConfirmID.TabIndex = 42
        '
        'lblJGoodsConfirmID
        '
        Me.lblJGoodsConfirmID.AutoSize = True
        Me.lblJGoodsConfirmID.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJGoodsConfirmID.Location = New System.Drawing.Point(0, 4)
        Me.lblJGoodsConfirmID.Name = "lblJGoodsConfirmID"
        Me.lblJGoodsConfirmID.Size = New System.Drawing.Size(65, 12)
        Me.lblJGoodsConfirmID.TabIndex = 43
        Me.lblJGoodsConfirmID.Text = "确认状态："
        '
        'pnlJBuildState
        '
        Me.pnlJBuildState.Controls.Add(Me.cmbJBuildState)
        Me.pnlJBuildState.Controls.Add(Me.lblJBuildState)
        Me.pnlJBuildState.Location = New System.Drawing.Point(176, 410)
        Me.pnlJBuildState.Name = "pnlJBuildState"
        Me.pnlJBuildState.Size = New System.Drawing.Size(180, 22)
        Me.pnlJBuildState.TabIndex = 224
        Me.pnlJBuildState.Visible = False
        '
        'cmbJBuildState
        '
        Me.cmbJBuildState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJBuildState.ItemHeight = 11
        Me.cmbJBuildState.Items.AddRange(New Object() {"未生成", "已生成", "全部"})
        Me.cmbJBuildState.Location = New System.Drawing.Point(80, 0)
        Me.cmbJBuildState.Name = "cmbJBuildState"
        Me.cmbJBuildState.Size = New System.Drawing.Size(100, 19)
        Me.cmbJBuildState.TabIndex = 42
        '
        'lblJBuildState
        '
        Me.lblJBuildState.AutoSize = True
        Me.lblJBuildState.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJBuildState.Location = New System.Drawing.Point(0, 4)
        Me.lblJBuildState.Name = "lblJBuildState"
        Me.lblJBuildState.Size = New System.Drawing.Size(65, 12)
        Me.lblJBuildState.TabIndex = 43
        Me.lblJBuildState.Text = "生成状态："
        '
        'pnlAccLevel
        '
        Me.pnlAccLevel.Controls.Add(Me.lblTo)
        Me.pnlAccLevel.Controls.Add(Me.nudMax)
        Me.pnlAccLevel.Controls.Add(Me.nudMin)
        Me.pnlAccLevel.Controls.Add(Me.lblAccLevel)
        Me.pnlAccLevel.Location = New System.Drawing.Point(10, 580)
        Me.pnlAccLevel.Name = "pnlAccLevel"
        Me.pnlAccLevel.Size = New System.Drawing.Size(184, 24)
        Me.pnlAccLevel.TabIndex = 211
        Me.pnlAccLevel.Visible = False
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(117, 7)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(16, 11)
        Me.lblTo.TabIndex = 46
        Me.lblTo.Text = "至"
        '
        'nudMax
        '
        Me.nudMax.Location = New System.Drawing.Point(136, 2)
        Me.nudMax.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMax.Name = "nudMax"
        Me.nudMax.Size = New System.Drawing.Size(44, 20)
        Me.nudMax.TabIndex = 45
        Me.nudMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMax.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudMin
        '
        Me.nudMin.Location = New System.Drawing.Point(70, 2)
        Me.nudMin.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMin.Name = "nudMin"
        Me.nudMin.Size = New System.Drawing.Size(44, 20)
        Me.nudMin.TabIndex = 44
        Me.nudMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMin.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblAccLevel
        '
        Me.lblAccLevel.AutoSize = True
        Me.lblAccLevel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblAccLevel.Location = New System.Drawing.Point(0, 7)
        Me.lblAccLevel.Name = "lblAccLevel"
        Me.lblAccLevel.Size = New System.Drawing.Size(65, 12)
        Me.lblAccLevel.TabIndex = 43
        Me.lblAccLevel.Text = "科目级次："
        '
        'pnlIncludeNoMarkBill
        '
        Me.pnlIncludeNoMarkBill.Controls.Add(Me.chkIncludeNoMarkBill)
        Me.pnlIncludeNoMarkBill.Location = New System.Drawing.Point(13, 565)
        Me.pnlIncludeNoMarkBill.Name = "pnlIncludeNoMarkBill"
        Me.pnlIncludeNoMarkBill.Size = New System.Drawing.Size(180, 22)
        Me.pnlIncludeNoMarkBill.TabIndex = 63
        Me.pnlIncludeNoMarkBill.Visible = False
        '
        'chkIncludeNoMarkBill
        '
        Me.chkIncludeNoMarkBill.Location = New System.Drawing.Point(6, 2)
        Me.chkIncludeNoMarkBill.Name = "chkIncludeNoMarkBill"
        Me.chkIncludeNoMarkBill.Size = New System.Drawing.Size(168, 20)
        Me.chkIncludeNoMarkBill.TabIndex = 4
        Me.chkIncludeNoMarkBill.Text = "包含未记账凭证"
        '
        'pnlJNomoney
        '
        Me.pnlJNomoney.Controls.Add(Me.chkJNomoney)
        Me.pnlJNomoney.Location = New System.Drawing.Point(211, 553)
        Me.pnlJNomoney.Name = "pnlJNomoney"
        Me.pnlJNomoney.Size = New System.Drawing.Size(175, 27)
        Me.pnlJNomoney.TabIndex = 226
        Me.pnlJNomoney.Visible = False
        '
        'chkJNomoney
        '
        Me.chkJNomoney.AutoSize = True
        Me.chkJNomoney.Location = New System.Drawing.Point(6, 3)
        Me.chkJNomoney.Name = "chkJNomoney"
        Me.chkJNomoney.Size = New System.Drawing.Size(101, 15)
        Me.chkJNomoney.TabIndex = 4
        Me.chkJNomoney.Text = "无发生额不显示"
        '
        'pnlJAccountID
        '
        Me.pnlJAccountID.Controls.Add(Me.btnJAccountID)
        Me.pnlJAccountID.Controls.Add(Me.idxJAccountID)
        Me.pnlJAccountID.Controls.Add(Me.lblJAccountID)
        Me.pnlJAccountID.Location = New System.Drawing.Point(16, 506)
        Me.pnlJAccountID.Name = "pnlJAccountID"
        Me.pnlJAccountID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJAccountID.TabIndex = 60
        Me.pnlJAccountID.Visible = False
        '
        'btnJAccountID
        '
        Me.btnJAccountID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJAccountID.Image = CType(resources.GetObject("btnJAccountID.Image"), System.Drawing.Image)
        Me.btnJAccountID.Location = New System.Drawing.Point(160, 0)
        Me.btnJAccountID.Name = "btnJAccountID"
        Me.btnJAccountID.Size = New System.Drawing.Size(20, 20)
        Me.btnJAccountID.TabIndex = 9
        Me.btnJAccountID.TabStop = False
        '
        'idxJAccountID
        '
        Me.idxJAccountID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJAccountID.Location = New System.Drawing.Point(70, 0)
        Me.idxJAccountID.Name = "idxJAccountID"
        Me.idxJAccountID.Size = New System.Drawing.Size(110, 21)
        Me.idxJAccountID.TabIndex = 8
        Me.tipUISupport.SetToolTip(Me.idxJAccountID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJAccountID.WordWrap = False
        '
        'lblJAccountID
        '
        Me.lblJAccountID.AutoSize = True
        Me.lblJAccountID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJAccountID.Location = New System.Drawing.Point(0, 4)
        Me.lblJAccountID.Name = "lblJAccountID"
        Me.lblJAccountID.Size = New System.Drawing.Size(65, 12)
        Me.lblJAccountID.TabIndex = 0
        Me.lblJAccountID.Text = "会计科目："
        '
        'pnlJLastAccount
        '
        Me.pnlJLastAccount.Controls.Add(Me.btnJLastAcountID)
        Me.pnlJLastAccount.Controls.Add(Me.idxJLastAccountID)
        Me.pnlJLastAccount.Controls.Add(Me.lblJLastAccoutID)
        Me.pnlJLastAccount.Location = New System.Drawing.Point(220, 504)
        Me.pnlJLastAccount.Name = "pnlJLastAccount"
        Me.pnlJLastAccount.Size = New System.Drawing.Size(180, 22)
        Me.pnlJLastAccount.TabIndex = 225
        Me.pnlJLastAccount.Visible = False
        '
        'btnJLastAcountID
        '
        Me.btnJLastAcountID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJLastAcountID.Image = CType(resources.GetObject("btnJLastAcountID.Image"), System.Drawing.Image)
        Me.btnJLastAcountID.Location = New System.Drawing.Point(160, 0)
        Me.btnJLastAcountID.Name = "btnJLastAcountID"
        Me.btnJLastAcountID.Size = New System.Drawing.Size(20, 20)
        Me.btnJLastAcountID.TabIndex = 9
        Me.btnJLastAcountID.TabStop = False
        '
        'idxJLastAccountID
        '
        Me.idxJLastAccountID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJLastAccountID.Location = New System.Drawing.Point(70, 0)
        Me.idxJLastAccountID.Name = "idxJLastAccountID"
        Me.idxJLastAccountID.Size = New System.Drawing.Size(110, 21)
        Me.idxJLastAccountID.TabIndex = 8
        Me.tipUISupport.SetToolTip(Me.idxJLastAccountID, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJLastAccountID.WordWrap = False
        '
        'lblJLastAccoutID
        '
        Me.lblJLastAccoutID.AutoSize = True
        Me.lblJLastAccoutID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJLastAccoutID.Location = New System.Drawing.Point(0, 4)
        Me.lblJLastAccoutID.Name = "lblJLastAccoutID"
        Me.lblJLastAccoutID.Size = New System.Drawing.Size(65, 12)
        Me.lblJLastAccoutID.TabIndex = 0
        Me.lblJLastAccoutID.Text = "结束科目："
        '
        'pnlJExcelModel
        '
        Me.pnlJExcelModel.Controls.Add(Me.btnJExcelModel)
        Me.pnlJExcelModel.Controls.Add(Me.idxJExcelModel)
        Me.pnlJExcelModel.Controls.Add(Me.lblJExcelModel)
        Me.pnlJExcelModel.Location = New System.Drawing.Point(227, 47)
        Me.pnlJExcelModel.Name = "pnlJExcelModel"
        Me.pnlJExcelModel.Size = New System.Drawing.Size(180, 22)
        Me.pnlJExcelModel.TabIndex = 4
        Me.pnlJExcelModel.Visible = False
        '
        'btnJExcelModel
        '
        Me.btnJExcelModel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJExcelModel.Image = CType(resources.GetObject("btnJExcelModel.Image"), System.Drawing.Image)
        Me.btnJExcelModel.Location = New System.Drawing.Point(159, 1)
        Me.btnJExcelModel.Name = "btnJExcelModel"
        Me.btnJExcelModel.Size = New System.Drawing.Size(20, 20)
        Me.btnJExcelModel.TabIndex = 10
        Me.btnJExcelModel.TabStop = False
        '
        'idxJExcelModel
        '
        Me.idxJExcelModel.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJExcelModel.Location = New System.Drawing.Point(69, 0)
        Me.idxJExcelModel.Name = "idxJExcelModel"
        Me.idxJExcelModel.Size = New System.Drawing.Size(110, 21)
        Me.idxJExcelModel.TabIndex = 9
        Me.tipUISupport.SetToolTip(Me.idxJExcelModel, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJExcelModel.WordWrap = False
        '
        'lblJExcelModel
        '
        Me.lblJExcelModel.AutoSize = True
        Me.lblJExcelModel.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJExcelModel.Location = New System.Drawing.Point(0, 4)
        Me.lblJExcelModel.Name = "lblJExcelModel"
        Me.lblJExcelModel.Size = New System.Drawing.Size(65, 12)
        Me.lblJExcelModel.TabIndex = 0
        Me.lblJExcelModel.Text = "所属模板："
        '
        'pnlJReceipt
        '
        Me.pnlJReceipt.Controls.Add(Me.cmbJReceipt)
        Me.pnlJReceipt.Controls.Add(Me.lblJReceipt)
        Me.pnlJReceipt.Location = New System.Drawing.Point(0, 0)
        Me.pnlJReceipt.Name = "pnlJReceipt"
        Me.pnlJReceipt.Size = New System.Drawing.Size(180, 22)
        Me.pnlJReceipt.TabIndex = 240
        Me.pnlJReceipt.Visible = False
        '
        'cmbJReceipt
        '
        Me.cmbJReceipt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJReceipt.ItemHeight = 11
        Me.cmbJReceipt.Items.AddRange(New Object() {"全部", "未回单", "已回单"})
        Me.cmbJReceipt.Location = New System.Drawing.Point(70, 0)
        Me.cmbJReceipt.Name = "cmbJReceipt"
        Me.cmbJReceipt.Size = New System.Drawing.Size(110, 19)
        Me.cmbJReceipt.TabIndex = 42
        '
        'lblJReceipt
        '
        Me.lblJReceipt.AutoSize = True
        Me.lblJReceipt.Location = New System.Drawing.Point(0, 4)
        Me.lblJReceipt.Name = "lblJReceipt"
        Me.lblJReceipt.Size = New System.Drawing.Size(60, 11)
        Me.lblJReceipt.TabIndex = 43
        Me.lblJReceipt.Text = "回单状态："
        '
        'pnlJAccJID
        '
        Me.pnlJAccJID.Controls.Add(Me.cmbJAccJID)
        Me.pnlJAccJID.Controls.Add(Me.lblJAccJID)
        Me.pnlJAccJID.Location = New System.Drawing.Point(15, 432)
        Me.pnlJAccJID.Name = "pnlJAccJID"
        Me.pnlJAccJID.Size = New System.Drawing.Size(180, 22)
        Me.pnlJAccJID.TabIndex = 234
        Me.pnlJAccJID.Visible = False
        '
        'cmbJAccJID
        '
        Me.cmbJAccJID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJAccJID.ItemHeight = 11
        Me.cmbJAccJID.Items.AddRange(New Object() {"全部", "未生成", "已生成"})
        Me.cmbJAccJID.Location = New System.Drawing.Point(70, 0)
        Me.cmbJAccJID.Name = "cmbJAccJID"
        Me.cmbJAccJID.Size = New System.Drawing.Size(110, 19)
        Me.cmbJAccJID.TabIndex = 42
        '
        'lblJAccJID
        '
        Me.lblJAccJID.AutoSize = True
        Me.lblJAccJID.Location = New System.Drawing.Point(0, 4)
        Me.lblJAccJID.Name = "lblJAccJID"
        Me.lblJAccJID.Size = New System.Drawing.Size(60, 11)
        Me.lblJAccJID.TabIndex = 43
        Me.lblJAccJID.Text = "生成凭证："
        '
        'pnlJGoodsID2
        '
        Me.pnlJGoodsID2.Controls.Add(Me.btnJGoodsID2)
        Me.pnlJGoodsID2.Controls.Add(Me.idxJGoodsID2)
        Me.pnlJGoodsID2.Controls.Add(Me.lblJGoodsID2)
        Me.pnlJGoodsID2.Location = New System.Drawing.Point(135, 416)
        Me.pnlJGoodsID2.Name = "pnlJGoodsID2"
        Me.pnlJGoodsID2.Size = New System.Drawing.Size(180, 22)
        Me.pnlJGoodsID2.TabIndex = 232
        Me.pnlJGoodsID2.Visible = False
        '
        'btnJGoodsID2
        '
        Me.btnJGoodsID2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJGoodsID2.Image = CType(resources.GetObject("btnJGoodsID2.Image"), System.Drawing.Image)
        Me.btnJGoodsID2.Location = New System.Drawing.Point(160, 0)
        Me.btnJGoodsID2.Name = "btnJGoodsID2"
        Me.btnJGoodsID2.Size = New System.Drawing.Size(20, 20)
        Me.btnJGoodsID2.TabIndex = 25
        Me.btnJGoodsID2.TabStop = False
        '
        'idxJGoodsID2
        '
        Me.idxJGoodsID2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJGoodsID2.Location = New System.Drawing.Point(70, 0)
        Me.idxJGoodsID2.Name = "idxJGoodsID2"
        Me.idxJGoodsID2.Size = New System.Drawing.Size(110, 21)
        Me.idxJGoodsID2.TabIndex = 24
        Me.tipUISupport.SetToolTip(Me.idxJGoodsID2, "该文本框获得焦点时按F8键弹出选择窗口")
        Me.idxJGoodsID2.WordWrap = False
        '
        'lblJGoodsID2
        '
        Me.lblJGoodsID2.AutoSize = True
        Me.lblJGoodsID2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJGoodsID2.Location = New System.Drawing.Point(0, 4)
        Me.lblJGoodsID2.Name = "lblJGoodsID2"
        Me.lblJGoodsID2.Size = New System.Drawing.Size(65, 12)
        Me.lblJGoodsID2.TabIndex = 0
        Me.lblJGoodsID2.Text = "货    品："
        '
        'btnPOk
        '
        Me.btnPOk.Location = New System.Drawing.Point(0, 0)
        Me.btnPOk.Name = "btnPOk"
        Me.btnPOk.Size = New System.Drawing.Size(93, 25)
        Me.btnPOk.TabIndex = 29
        Me.btnPOk.Text = "确定(&O)"
        '
        'btnPCancel
        '
        Me.btnPCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPCancel.Location = New System.Drawing.Point(147, 0)
        Me.btnPCancel.Name = "btnPCancel"
        Me.btnPCancel.Size = New System.Drawing.Size(93, 25)
        Me.btnPCancel.TabIndex = 30
        Me.btnPCancel.Text = "退出(&X)"
        '
        'pnlOkAndCancel
        '
        Me.pnlOkAndCancel.BackColor = System.Drawing.Color.Transparent
        Me.pnlOkAndCancel.Controls.Add(Me.btnPOk)
        Me.pnlOkAndCancel.Controls.Add(Me.btnPCancel)
        Me.pnlOkAndCancel.Location = New System.Drawing.Point(112, 720)
        Me.pnlOkAndCancel.Name = "pnlOkAndCancel"
        Me.pnlOkAndCancel.Size = New System.Drawing.Size(241, 25)
        Me.pnlOkAndCancel.TabIndex = 200
        '
        'TSBillQueryConditionForm
        '
        Me.ClientSize = New System.Drawing.Size(475, 496)
        Me.Controls.Add(Me.pnlOkAndCancel)
        Me.Controls.Add(Me.grbBillQuery)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(452, 762)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TSBillQueryConditionForm"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "进销存单据查询"
        Me.Controls.SetChildIndex(Me.grbBillQuery, 0)
        Me.Controls.SetChildIndex(Me.pnlOkAndCancel, 0)
        Me.Controls.SetChildIndex(Me.tlbUISupport, 0)
        Me.grbBillQuery.ResumeLayout(False)
        Me.pnlJAuxDeptID.ResumeLayout(False)
        Me.pnlJAuxDeptID.PerformLayout()
        Me.pnlJMoveType.ResumeLayout(False)
        Me.pnlJMoveType.PerformLayout()
        Me.pnlJMemParentID.ResumeLayout(False)
        Me.pnlJMemParentID.PerformLayout()
        Me.pnlJPayType.ResumeLayout(False)
        Me.pnlJPayType.PerformLayout()
        Me.pnlJBillDate1.ResumeLayout(False)
        Me.pnlJBillDate1.PerformLayout()
        Me.pnlJBillDate2.ResumeLayout(False)
        Me.pnlJBillDate2.PerformLayout()
        Me.pnlJBillDateTime.ResumeLayout(False)
        Me.pnlJBillDateTime.PerformLayout()
        Me.pnlJDeptType.ResumeLayout(False)
        Me.pnlJDeptType.PerformLayout()
        Me.pnlJOutMethod.ResumeLayout(False)
        Me.pnlJOutMethod.PerformLayout()
        Me.pnlJInOutTypeName.ResumeLayout(False)
        Me.pnlJInOutTypeName.PerformLayout()
        Me.pnlJSaleType.ResumeLayout(False)
        Me.pnlJSaleType.PerformLayout()
        Me.pnlJClientAddr.ResumeLayout(False)
        Me.pnlJClientAddr.PerformLayout()
        Me.pnlPreDay.ResumeLayout(False)
        Me.pnlPreDay.PerformLayout()
        Me.pnlJGridType2.ResumeLayout(False)
        Me.pnlJGridType2.PerformLayout()
        Me.pnlJBankClassID.ResumeLayout(False)
        Me.pnlJBankClassID.PerformLayout()
        Me.pnlJAuxAttID2.ResumeLayout(False)
        Me.pnlJAuxAttID2.PerformLayout()
        Me.pnlJDeptID.ResumeLayout(False)
        Me.pnlJDeptID.PerformLayout()
        Me.pnlJGoodsName.ResumeLayout(False)
        Me.pnlJGoodsName.PerformLayout()
        Me.pnlJGoodsCode.ResumeLayout(False)
        Me.pnlJGoodsCode.PerformLayout()
        Me.pnlSalePromDate.ResumeLayout(False)
        Me.pnlJMachineID.ResumeLayout(False)
        Me.pnlJMachineID.PerformLayout()
        Me.pnlJAccID.ResumeLayout(False)
        Me.pnlJAccID.PerformLayout()
        Me.pnlJStockID.ResumeLayout(False)
        Me.pnlJStockID.PerformLayout()
        Me.pnlJHandleID.ResumeLayout(False)
        Me.pnlJHandleID.PerformLayout()
        Me.pnlJSupClientType.ResumeLayout(False)
        Me.pnlJSupClientType.PerformLayout()
        Me.pnlJSupClientClassID.ResumeLayout(False)
        Me.pnlJSupClientClassID.PerformLayout()
        Me.pnlJSupClientID.ResumeLayout(False)
        Me.pnlJSupClientID.PerformLayout()
        Me.pnlJSeasonID.ResumeLayout(False)
        Me.pnlJSeasonID.PerformLayout()
        Me.pnlJBillCode.ResumeLayout(False)
        Me.pnlJBillCode.PerformLayout()
        Me.pnlJSex.ResumeLayout(False)
        Me.pnlJSex.PerformLayout()
        Me.pnlJBrandID.ResumeLayout(False)
        Me.pnlJBrandID.PerformLayout()
        Me.pnlJPlace.ResumeLayout(False)
        Me.pnlJPlace.PerformLayout()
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
        Me.pnlJOperationType.ResumeLayout(False)
        Me.pnlJOperationType.PerformLayout()
        Me.pnlJBankID.ResumeLayout(False)
        Me.pnlJBankID.PerformLayout()
        Me.pnlJPayBankID.ResumeLayout(False)
        Me.pnlJPayBankID.PerformLayout()
        Me.pnlJCollectBankID.ResumeLayout(False)
        Me.pnlJCollectBankID.PerformLayout()
        Me.pnlJInputrID.ResumeLayout(False)
        Me.pnlJInputrID.PerformLayout()
        Me.pnlJChkrID.ResumeLayout(False)
        Me.pnlJChkrID.PerformLayout()
        Me.pnlJAskType.ResumeLayout(False)
        Me.pnlJAskType.PerformLayout()
        Me.pnlJPurchSaleMethod.ResumeLayout(False)
        Me.pnlJPurchSaleMethod.PerformLayout()
        Me.pnlJGridType.ResumeLayout(False)
        Me.pnlJGridType.PerformLayout()
        Me.pnlJSecondDeptID.ResumeLayout(False)
        Me.pnlJSecondDeptID.PerformLayout()
        Me.pnlJOperType.ResumeLayout(False)
        Me.pnlJOperType.PerformLayout()
        Me.pnlJSettlementID.ResumeLayout(False)
        Me.pnlJSettlementID.PerformLayout()
        Me.pnlJSheetNumber.ResumeLayout(False)
        Me.pnlJSheetNumber.PerformLayout()
        Me.pnlJMaster.ResumeLayout(False)
        Me.pnlJMaster.PerformLayout()
        Me.pnlJHandleID2.ResumeLayout(False)
        Me.pnlJHandleID2.PerformLayout()
        Me.pnlJMemo.ResumeLayout(False)
        Me.pnlJMemo.PerformLayout()
        Me.pnlJProductCode.ResumeLayout(False)
        Me.pnlJProductCode.PerformLayout()
        Me.pnlInCludeCanBill.ResumeLayout(False)
        Me.pnlInCludeCanBill.PerformLayout()
        Me.pnlJBillName.ResumeLayout(False)
        Me.pnlJBillName.PerformLayout()
        Me.pnlSettState.ResumeLayout(False)
        Me.pnlSettState.PerformLayout()
        Me.pnlChkLevel.ResumeLayout(False)
        Me.pnlChkLevel.PerformLayout()
        Me.pnlJBillAmt.ResumeLayout(False)
        Me.pnlJBillAmt.PerformLayout()
        Me.pnlJBillType.ResumeLayout(False)
        Me.pnlJBillType.PerformLayout()
        Me.pnlJMoveInStockID.ResumeLayout(False)
        Me.pnlJMoveInStockID.PerformLayout()
        Me.pnlJSupplierID.ResumeLayout(False)
        Me.pnlJSupplierID.PerformLayout()
        Me.pnlJRedkey.ResumeLayout(False)
        Me.pnlJRedkey.PerformLayout()
        Me.pnlJSaveCardID.ResumeLayout(False)
        Me.pnlJSaveCardID.PerformLayout()
        Me.pnlJAccClassID.ResumeLayout(False)
        Me.pnlJAccClassID.PerformLayout()
        Me.pnlJKeepID.ResumeLayout(False)
        Me.pnlJKeepID.PerformLayout()
        Me.pnlJPropertiesID.ResumeLayout(False)
        Me.pnlJPropertiesID.PerformLayout()
        Me.pnlJContractBillID.ResumeLayout(False)
        Me.pnlJContractBillID.PerformLayout()
        Me.pnlJCardCode.ResumeLayout(False)
        Me.pnlJCardCode.PerformLayout()
        Me.pnlJMemberCosum.ResumeLayout(False)
        Me.pnlJMemberCosum.PerformLayout()
        Me.pnlJCardType.ResumeLayout(False)
        Me.pnlJCardType.PerformLayout()
        Me.pnlJToDeptID.ResumeLayout(False)
        Me.pnlJToDeptID.PerformLayout()
        Me.pnlClientName.ResumeLayout(False)
        Me.pnlClientName.PerformLayout()
        Me.pnlJPayCollID.ResumeLayout(False)
        Me.pnlJPayCollID.PerformLayout()
        Me.pnlJPayDate.ResumeLayout(False)
        Me.pnlJPayDate.PerformLayout()
        Me.pnlJPayDate1.ResumeLayout(False)
        Me.pnlJPayDate1.PerformLayout()
        Me.pnlJChkState.ResumeLayout(False)
        Me.pnlJChkState.PerformLayout()
        Me.pnlIncludePDA.ResumeLayout(False)
        Me.pnlIncludePDA.PerformLayout()
        Me.pnlJPriceAttID.ResumeLayout(False)
        Me.pnlJPriceAttID.PerformLayout()
        Me.pnlJModel.ResumeLayout(False)
        Me.pnlJModel.PerformLayout()
        Me.pnlJClientID.ResumeLayout(False)
        Me.pnlJClientID.PerformLayout()
        Me.pnlJFillInID.ResumeLayout(False)
        Me.pnlJFillInID.PerformLayout()
        Me.pnlJReply.ResumeLayout(False)
        Me.pnlJReply.PerformLayout()
        Me.pnlJGoodsConfirmID.ResumeLayout(False)
        Me.pnlJGoodsConfirmID.PerformLayout()
        Me.pnlJBuildState.ResumeLayout(False)
        Me.pnlJBuildState.PerformLayout()
        Me.pnlAccLevel.ResumeLayout(False)
        Me.pnlAccLevel.PerformLayout()
        CType(Me.nudMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlIncludeNoMarkBill.ResumeLayout(False)
        Me.pnlJNomoney.ResumeLayout(False)
        Me.pnlJNomoney.PerformLayout()
        Me.pnlJAccountID.ResumeLayout(False)
        Me.pnlJAccountID.PerformLayout()
        Me.pnlJLastAccount.ResumeLayout(False)
        Me.pnlJLastAccount.PerformLayout()
        Me.pnlJExcelModel.ResumeLayout(False)
        Me.pnlJExcelModel.PerformLayout()
        Me.pnlJReceipt.ResumeLayout(False)
        Me.pnlJReceipt.PerformLayout()
        Me.pnlJAccJID.ResumeLayout(False)
        Me.pnlJAccJID.PerformLayout()
        Me.pnlJGoodsID2.ResumeLayout(False)
        Me.pnlJGoodsID2.PerformLayout()
        Me.pnlOkAndCancel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
