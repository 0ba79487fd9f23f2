Partial Class BasicDataSeekForm
    Inherits UISupportForm

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BasicDataSeekForm))
        Me.pnlJCode = New System.Windows.Forms.Panel
        Me.lblJCode = New System.Windows.Forms.Label
        Me.txtJCode = New System.Windows.Forms.TextBox
        Me.pnlJName = New System.Windows.Forms.Panel
        Me.txtJName = New System.Windows.Forms.TextBox
        Me.lblJName = New System.Windows.Forms.Label
        Me.pnlJDeptID = New System.Windows.Forms.Panel
        Me.idxJDeptID = New System.Windows.Forms.TextBox
        Me.lblJDeptID = New System.Windows.Forms.Label
        Me.btnJDeptID = New System.Windows.Forms.Button
        Me.pnlJClassID = New System.Windows.Forms.Panel
        Me.idxJClassID = New System.Windows.Forms.TextBox
        Me.lblJClassID = New System.Windows.Forms.Label
        Me.btnJClassID = New System.Windows.Forms.Button
        Me.pnlJModel = New System.Windows.Forms.Panel
        Me.txtJModel = New System.Windows.Forms.TextBox
        Me.lblJModel = New System.Windows.Forms.Label
        Me.pnlJSupClientID = New System.Windows.Forms.Panel
        Me.idxJSupClientID = New System.Windows.Forms.TextBox
        Me.lblJSupClientID = New System.Windows.Forms.Label
        Me.btnJSupClientID = New System.Windows.Forms.Button
        Me.pnlJAreaID = New System.Windows.Forms.Panel
        Me.idxJAreaID = New System.Windows.Forms.TextBox
        Me.lblJAreaID = New System.Windows.Forms.Label
        Me.btnJAreaID = New System.Windows.Forms.Button
        Me.pnlJBarCode = New System.Windows.Forms.Panel
        Me.txtJBarCode = New System.Windows.Forms.TextBox
        Me.lblJBarCode = New System.Windows.Forms.Label
        Me.pnlJStockID = New System.Windows.Forms.Panel
        Me.idxJStockID = New System.Windows.Forms.TextBox
        Me.lblJStockID = New System.Windows.Forms.Label
        Me.btnJStockID = New System.Windows.Forms.Button
        Me.btnPCancel = New System.Windows.Forms.Button
        Me.btnPSure = New System.Windows.Forms.Button
        Me.chkJStockOverZero = New System.Windows.Forms.CheckBox
        Me.lblJStockOverZero = New System.Windows.Forms.Label
        Me.pnlJStockOverZero = New System.Windows.Forms.Panel
        Me.pnlJSupClientType = New System.Windows.Forms.Panel
        Me.cmbJSupClientType = New System.Windows.Forms.ComboBox
        Me.lblJSupClientType = New System.Windows.Forms.Label
        Me.pnlOKCacel = New System.Windows.Forms.Panel
        Me.pnlBtn = New System.Windows.Forms.Panel
        Me.pnlJUseDeptID = New System.Windows.Forms.Panel
        Me.lblJUseDeptID = New System.Windows.Forms.Label
        Me.idxJUseDeptID = New UseControlLibrary.uscTextBox
        Me.pnlJProductPlace = New System.Windows.Forms.Panel
        Me.lblJProductPlace = New System.Windows.Forms.Label
        Me.txtJProductPlace = New System.Windows.Forms.TextBox
        Me.pnlJAddType = New System.Windows.Forms.Panel
        Me.cmbJAddType = New System.Windows.Forms.ComboBox
        Me.lblJAddType = New System.Windows.Forms.Label
        Me.pnlJDepreciationMethod = New System.Windows.Forms.Panel
        Me.cmbJDepreciationMethod = New System.Windows.Forms.ComboBox
        Me.lblJDepreciationMethod = New System.Windows.Forms.Label
        Me.pnlJUseStateID = New System.Windows.Forms.Panel
        Me.idxJUseStateID = New UseControlLibrary.uscTextBox
        Me.lblJUseStateID = New System.Windows.Forms.Label
        Me.pnlJFixClassID = New System.Windows.Forms.Panel
        Me.idxJFixClassID = New UseControlLibrary.uscTextBox
        Me.lblJFixClassID = New System.Windows.Forms.Label
        Me.pnlJAssetName = New System.Windows.Forms.Panel
        Me.txtJAssetName = New System.Windows.Forms.TextBox
        Me.lblJAssetName = New System.Windows.Forms.Label
        Me.pnlJAssetCode = New System.Windows.Forms.Panel
        Me.txtJAssetCode = New System.Windows.Forms.TextBox
        Me.lblJAssetCode = New System.Windows.Forms.Label
        Me.pnlJCardCode = New System.Windows.Forms.Panel
        Me.txtJCardCode = New System.Windows.Forms.TextBox
        Me.lblJCardCode = New System.Windows.Forms.Label
        Me.pnlJServiceCode = New System.Windows.Forms.Panel
        Me.txtJServiceCode = New System.Windows.Forms.TextBox
        Me.lblJServiceCode = New System.Windows.Forms.Label
        Me.pnlJServiceName = New System.Windows.Forms.Panel
        Me.txtJServiceName = New System.Windows.Forms.TextBox
        Me.lblJServiceName = New System.Windows.Forms.Label
        Me.pnlJGoodsCode = New System.Windows.Forms.Panel
        Me.txtJGoodsCode = New System.Windows.Forms.TextBox
        Me.lblJGoodsCode = New System.Windows.Forms.Label
        Me.pnlJGoodsName = New System.Windows.Forms.Panel
        Me.txtJGoodsName = New System.Windows.Forms.TextBox
        Me.lblJGoodsName = New System.Windows.Forms.Label
        Me.pnlJClassCode = New System.Windows.Forms.Panel
        Me.idxJClassCode = New System.Windows.Forms.TextBox
        Me.lblJClassCode = New System.Windows.Forms.Label
        Me.btnJClassCode = New System.Windows.Forms.Button
        Me.pnlJClassName2 = New System.Windows.Forms.Panel
        Me.idxJClassName2 = New System.Windows.Forms.TextBox
        Me.lblJClassName2 = New System.Windows.Forms.Label
        Me.btnJClassName2 = New System.Windows.Forms.Button
        Me.pnlJClassName3 = New System.Windows.Forms.Panel
        Me.idxJClassName3 = New System.Windows.Forms.TextBox
        Me.lblJClassName3 = New System.Windows.Forms.Label
        Me.btnJClassName3 = New System.Windows.Forms.Button
        Me.pnlJPyCode = New System.Windows.Forms.Panel
        Me.txtJPyCode = New System.Windows.Forms.TextBox
        Me.lblJPyCode = New System.Windows.Forms.Label
        Me.pnlJMBarCode = New System.Windows.Forms.Panel
        Me.txtJMBarCode = New System.Windows.Forms.TextBox
        Me.lblJMBarCode = New System.Windows.Forms.Label
        Me.pnlJDrawingNumber = New System.Windows.Forms.Panel
        Me.txtJDrawingNumber = New System.Windows.Forms.TextBox
        Me.lblJDrawingNumber = New System.Windows.Forms.Label
        Me.pnlJSecondDeptID = New System.Windows.Forms.Panel
        Me.idxJSecondDeptID = New System.Windows.Forms.TextBox
        Me.lblJSecondDeptID = New System.Windows.Forms.Label
        Me.btnJSecondDeptID = New System.Windows.Forms.Button
        Me.pnlJStateID = New System.Windows.Forms.Panel
        Me.cmbJStateID = New System.Windows.Forms.ComboBox
        Me.lblJStateID = New System.Windows.Forms.Label
        Me.pnlJGoodsClassID = New System.Windows.Forms.Panel
        Me.idxJGoodsClassID = New System.Windows.Forms.TextBox
        Me.lblJGoodsClassID = New System.Windows.Forms.Label
        Me.btnJGoodsClassID = New System.Windows.Forms.Button
        Me.pnlJBrandID = New System.Windows.Forms.Panel
        Me.idxJBrandID = New System.Windows.Forms.TextBox
        Me.lblJBrandID = New System.Windows.Forms.Label
        Me.btnJBrandID = New System.Windows.Forms.Button
        Me.pnlJSeasonID = New System.Windows.Forms.Panel
        Me.idxJSeasonID = New System.Windows.Forms.TextBox
        Me.lblJSeasonID = New System.Windows.Forms.Label
        Me.btnJSeasonID = New System.Windows.Forms.Button
        Me.pnlSex = New System.Windows.Forms.Panel
        Me.lblSex = New System.Windows.Forms.Label
        Me.cmbJSex = New System.Windows.Forms.ComboBox
        Me.pnlClientPropertiesID = New System.Windows.Forms.Panel
        Me.lblClientPropertiesID = New System.Windows.Forms.Label
        Me.cmbClientPropertiesID = New System.Windows.Forms.ComboBox
        Me.pnlGoodsState = New System.Windows.Forms.Panel
        Me.cmbGoodsState = New System.Windows.Forms.ComboBox
        Me.lblGoodsState = New System.Windows.Forms.Label
        Me.pnlJMainProductsMark = New System.Windows.Forms.Panel
        Me.cmbJMainProductsMark = New System.Windows.Forms.ComboBox
        Me.lblJMainProductsMark = New System.Windows.Forms.Label
        Me.pnlJEducation = New System.Windows.Forms.Panel
        Me.cmbJEducation = New System.Windows.Forms.ComboBox
        Me.lblJEducation = New System.Windows.Forms.Label
        Me.pnlJPosition = New System.Windows.Forms.Panel
        Me.txtJPosition = New System.Windows.Forms.TextBox
        Me.lblJPosition = New System.Windows.Forms.Label
        Me.pnlJUseState = New System.Windows.Forms.Panel
        Me.cmbJUseState = New System.Windows.Forms.ComboBox
        Me.lblJUseState = New System.Windows.Forms.Label
        Me.pnlJMemCardCode = New System.Windows.Forms.Panel
        Me.txtJMemCardCode = New System.Windows.Forms.TextBox
        Me.lblJMemCardCode = New System.Windows.Forms.Label
        Me.pnlImportCon = New System.Windows.Forms.Panel
        Me.cmbImportCon = New System.Windows.Forms.ComboBox
        Me.lblImportCon = New System.Windows.Forms.Label
        Me.pnlJBillDate1 = New System.Windows.Forms.Panel
        Me.dtpJBillDate2 = New System.Windows.Forms.DateTimePicker
        Me.lblJBillDate2 = New System.Windows.Forms.Label
        Me.dtpJBillDate1 = New System.Windows.Forms.DateTimePicker
        Me.lblJBillDate1 = New System.Windows.Forms.Label
        Me.pnlCondition = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlJDataType = New System.Windows.Forms.Panel
        Me.cmbJDataType = New System.Windows.Forms.ComboBox
        Me.lblJDataType = New System.Windows.Forms.Label
        Me.pnlJIdentityCode = New System.Windows.Forms.Panel
        Me.txtJIdentityCode = New System.Windows.Forms.TextBox
        Me.lblJIdentityCode = New System.Windows.Forms.Label
        Me.pnlJTele = New System.Windows.Forms.Panel
        Me.txtJTele = New System.Windows.Forms.TextBox
        Me.lblJTele = New System.Windows.Forms.Label
        Me.pnlJMobileNumber = New System.Windows.Forms.Panel
        Me.txtJMobileNumber = New System.Windows.Forms.TextBox
        Me.lblJMobileNumber = New System.Windows.Forms.Label
        Me.pnlJQQNumber = New System.Windows.Forms.Panel
        Me.txtJQQNumber = New System.Windows.Forms.TextBox
        Me.lblJQQNumber = New System.Windows.Forms.Label
        Me.pnlJBankAccount = New System.Windows.Forms.Panel
        Me.txtJBankAccount = New System.Windows.Forms.TextBox
        Me.lblJBankAccount = New System.Windows.Forms.Label
        Me.pnlJTaxCode = New System.Windows.Forms.Panel
        Me.txtJTaxCode = New System.Windows.Forms.TextBox
        Me.lblJTaxCode = New System.Windows.Forms.Label
        Me.pnlJArtPerson = New System.Windows.Forms.Panel
        Me.txtJArtPerson = New System.Windows.Forms.TextBox
        Me.lblJArtPerson = New System.Windows.Forms.Label
        Me.pnlJContact = New System.Windows.Forms.Panel
        Me.txtJContact = New System.Windows.Forms.TextBox
        Me.lblJContact = New System.Windows.Forms.Label
        Me.pnlJGroupCode = New System.Windows.Forms.Panel
        Me.txtJGroupCode = New System.Windows.Forms.TextBox
        Me.lblJGroupCode = New System.Windows.Forms.Label
        Me.pnlJSpeciality = New System.Windows.Forms.Panel
        Me.txtJSpeciality = New System.Windows.Forms.TextBox
        Me.lblJSpeciality = New System.Windows.Forms.Label
        Me.pnlJPublicist = New System.Windows.Forms.Panel
        Me.txtJPublicist = New System.Windows.Forms.TextBox
        Me.lblJPublicist = New System.Windows.Forms.Label
        Me.pnlJAcademy = New System.Windows.Forms.Panel
        Me.txtJAcademy = New System.Windows.Forms.TextBox
        Me.lblJAcademy = New System.Windows.Forms.Label
        Me.pnlJBirthDayPlace = New System.Windows.Forms.Panel
        Me.txtJBirthDayPlace = New System.Windows.Forms.TextBox
        Me.lbllblJBirthDayPlace = New System.Windows.Forms.Label
        Me.pnlJEnterDaten = New System.Windows.Forms.Panel
        Me.dptJEnterDaten2 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.dptJEnterDaten1 = New System.Windows.Forms.DateTimePicker
        Me.lblJEnterDaten = New System.Windows.Forms.Label
        Me.pnlJCode.SuspendLayout()
        Me.pnlJName.SuspendLayout()
        Me.pnlJDeptID.SuspendLayout()
        Me.pnlJClassID.SuspendLayout()
        Me.pnlJModel.SuspendLayout()
        Me.pnlJSupClientID.SuspendLayout()
        Me.pnlJAreaID.SuspendLayout()
        Me.pnlJBarCode.SuspendLayout()
        Me.pnlJStockID.SuspendLayout()
        Me.pnlJStockOverZero.SuspendLayout()
        Me.pnlJSupClientType.SuspendLayout()
        Me.pnlOKCacel.SuspendLayout()
        Me.pnlBtn.SuspendLayout()
        Me.pnlJUseDeptID.SuspendLayout()
        Me.pnlJProductPlace.SuspendLayout()
        Me.pnlJAddType.SuspendLayout()
        Me.pnlJDepreciationMethod.SuspendLayout()
        Me.pnlJUseStateID.SuspendLayout()
        Me.pnlJFixClassID.SuspendLayout()
        Me.pnlJAssetName.SuspendLayout()
        Me.pnlJAssetCode.SuspendLayout()
        Me.pnlJCardCode.SuspendLayout()
        Me.pnlJServiceCode.SuspendLayout()
        Me.pnlJServiceName.SuspendLayout()
        Me.pnlJGoodsCode.SuspendLayout()
        Me.pnlJGoodsName.SuspendLayout()
        Me.pnlJClassCode.SuspendLayout()
        Me.pnlJClassName2.SuspendLayout()
        Me.pnlJClassName3.SuspendLayout()
        Me.pnlJPyCode.SuspendLayout()
        Me.pnlJMBarCode.SuspendLayout()
        Me.pnlJDrawingNumber.SuspendLayout()
        Me.pnlJSecondDeptID.SuspendLayout()
        Me.pnlJStateID.SuspendLayout()
        Me.pnlJGoodsClassID.SuspendLayout()
        Me.pnlJBrandID.SuspendLayout()
        Me.pnlJSeasonID.SuspendLayout()
        Me.pnlSex.SuspendLayout()
        Me.pnlClientPropertiesID.SuspendLayout()
        Me.pnlGoodsState.SuspendLayout()
        Me.pnlJMainProductsMark.SuspendLayout()
        Me.pnlJEducation.SuspendLayout()
        Me.pnlJPosition.SuspendLayout()
        Me.pnlJUseState.SuspendLayout()
        Me.pnlJMemCardCode.SuspendLayout()
        Me.pnlImportCon.SuspendLayout()
        Me.pnlJBillDate1.SuspendLayout()
        Me.pnlCondition.SuspendLayout()
        Me.pnlJDataType.SuspendLayout()
        Me.pnlJIdentityCode.SuspendLayout()
        Me.pnlJTele.SuspendLayout()
        Me.pnlJMobileNumber.SuspendLayout()
        Me.pnlJQQNumber.SuspendLayout()
        Me.pnlJBankAccount.SuspendLayout()
        Me.pnlJTaxCode.SuspendLayout()
        Me.pnlJArtPerson.SuspendLayout()
        Me.pnlJContact.SuspendLayout()
        Me.pnlJGroupCode.SuspendLayout()
        Me.pnlJSpeciality.SuspendLayout()
        Me.pnlJPublicist.SuspendLayout()
        Me.pnlJAcademy.SuspendLayout()
        Me.pnlJBirthDayPlace.SuspendLayout()
        Me.pnlJEnterDaten.SuspendLayout()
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
        Me.tlbUISupport.Size = New System.Drawing.Size(1, 48)
        Me.tlbUISupport.Visible = False
        '
        'pnlJCode
        '
        Me.pnlJCode.Controls.Add(Me.lblJCode)
        Me.pnlJCode.Controls.Add(Me.txtJCode)
        Me.pnlJCode.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.pnlJCode.Location = New System.Drawing.Point(14, 5)
        Me.pnlJCode.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJCode.Name = "pnlJCode"
        Me.pnlJCode.Size = New System.Drawing.Size(180, 21)
        Me.pnlJCode.TabIndex = 0
        Me.pnlJCode.Visible = False
        '
        'lblJCode
        '
        Me.lblJCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJCode.Location = New System.Drawing.Point(0, 0)
        Me.lblJCode.Name = "lblJCode"
        Me.lblJCode.Size = New System.Drawing.Size(80, 21)
        Me.lblJCode.TabIndex = 0
        Me.lblJCode.Text = "编码："
        Me.lblJCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtJCode
        '
        Me.txtJCode.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJCode.Location = New System.Drawing.Point(80, 0)
        Me.txtJCode.MaxLength = 20
        Me.txtJCode.Name = "txtJCode"
        Me.txtJCode.Size = New System.Drawing.Size(100, 21)
        Me.txtJCode.TabIndex = 1
        '
        'pnlJName
        '
        Me.pnlJName.Controls.Add(Me.txtJName)
        Me.pnlJName.Controls.Add(Me.lblJName)
        Me.pnlJName.Location = New System.Drawing.Point(222, 36)
        Me.pnlJName.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJName.Name = "pnlJName"
        Me.pnlJName.Size = New System.Drawing.Size(180, 21)
        Me.pnlJName.TabIndex = 1
        Me.pnlJName.Visible = False
        '
        'txtJName
        '
        Me.txtJName.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJName.Location = New System.Drawing.Point(80, 0)
        Me.txtJName.MaxLength = 30
        Me.txtJName.Name = "txtJName"
        Me.txtJName.Size = New System.Drawing.Size(100, 21)
        Me.txtJName.TabIndex = 2
        '
        'lblJName
        '
        Me.lblJName.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJName.Location = New System.Drawing.Point(0, 0)
        Me.lblJName.Name = "lblJName"
        Me.lblJName.Size = New System.Drawing.Size(80, 21)
        Me.lblJName.TabIndex = 0
        Me.lblJName.Text = "名称："
        Me.lblJName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJDeptID
        '
        Me.pnlJDeptID.Controls.Add(Me.idxJDeptID)
        Me.pnlJDeptID.Controls.Add(Me.lblJDeptID)
        Me.pnlJDeptID.Controls.Add(Me.btnJDeptID)
        Me.pnlJDeptID.Location = New System.Drawing.Point(222, 315)
        Me.pnlJDeptID.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJDeptID.Name = "pnlJDeptID"
        Me.pnlJDeptID.Size = New System.Drawing.Size(180, 21)
        Me.pnlJDeptID.TabIndex = 21
        Me.pnlJDeptID.Visible = False
        '
        'idxJDeptID
        '
        Me.idxJDeptID.BackColor = System.Drawing.SystemColors.Window
        Me.idxJDeptID.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJDeptID.Location = New System.Drawing.Point(80, 0)
        Me.idxJDeptID.MaxLength = 20
        Me.idxJDeptID.Name = "idxJDeptID"
        Me.idxJDeptID.Size = New System.Drawing.Size(84, 21)
        Me.idxJDeptID.TabIndex = 54
        Me.tipUISupport.SetToolTip(Me.idxJDeptID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'lblJDeptID
        '
        Me.lblJDeptID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJDeptID.Location = New System.Drawing.Point(0, 0)
        Me.lblJDeptID.Name = "lblJDeptID"
        Me.lblJDeptID.Size = New System.Drawing.Size(80, 21)
        Me.lblJDeptID.TabIndex = 0
        Me.lblJDeptID.Text = "机构："
        Me.lblJDeptID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnJDeptID
        '
        Me.btnJDeptID.BackColor = System.Drawing.Color.White
        Me.btnJDeptID.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJDeptID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJDeptID.Image = My.Resources.Resources.BkgImage
        Me.btnJDeptID.Location = New System.Drawing.Point(164, 0)
        Me.btnJDeptID.Name = "btnJDeptID"
        Me.btnJDeptID.Size = New System.Drawing.Size(16, 21)
        Me.btnJDeptID.TabIndex = 55
        Me.btnJDeptID.TabStop = False
        Me.btnJDeptID.Text = "　"
        Me.btnJDeptID.UseVisualStyleBackColor = False
        '
        'pnlJClassID
        '
        Me.pnlJClassID.Controls.Add(Me.idxJClassID)
        Me.pnlJClassID.Controls.Add(Me.lblJClassID)
        Me.pnlJClassID.Controls.Add(Me.btnJClassID)
        Me.pnlJClassID.Location = New System.Drawing.Point(14, 346)
        Me.pnlJClassID.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJClassID.Name = "pnlJClassID"
        Me.pnlJClassID.Size = New System.Drawing.Size(180, 21)
        Me.pnlJClassID.TabIndex = 18
        Me.pnlJClassID.Visible = False
        '
        'idxJClassID
        '
        Me.idxJClassID.BackColor = System.Drawing.SystemColors.Window
        Me.idxJClassID.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJClassID.Location = New System.Drawing.Point(80, 0)
        Me.idxJClassID.MaxLength = 20
        Me.idxJClassID.Name = "idxJClassID"
        Me.idxJClassID.Size = New System.Drawing.Size(84, 21)
        Me.idxJClassID.TabIndex = 54
        Me.tipUISupport.SetToolTip(Me.idxJClassID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'lblJClassID
        '
        Me.lblJClassID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJClassID.Location = New System.Drawing.Point(0, 0)
        Me.lblJClassID.Name = "lblJClassID"
        Me.lblJClassID.Size = New System.Drawing.Size(80, 21)
        Me.lblJClassID.TabIndex = 10
        Me.lblJClassID.Text = "所属分类："
        Me.lblJClassID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnJClassID
        '
        Me.btnJClassID.BackColor = System.Drawing.Color.White
        Me.btnJClassID.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJClassID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJClassID.Image = CType(resources.GetObject("btnJClassID.Image"), System.Drawing.Image)
        Me.btnJClassID.Location = New System.Drawing.Point(164, 0)
        Me.btnJClassID.Name = "btnJClassID"
        Me.btnJClassID.Size = New System.Drawing.Size(16, 21)
        Me.btnJClassID.TabIndex = 56
        Me.btnJClassID.TabStop = False
        Me.btnJClassID.Text = "　"
        Me.btnJClassID.UseVisualStyleBackColor = False
        '
        'pnlJModel
        '
        Me.pnlJModel.Controls.Add(Me.txtJModel)
        Me.pnlJModel.Controls.Add(Me.lblJModel)
        Me.pnlJModel.Location = New System.Drawing.Point(222, 408)
        Me.pnlJModel.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJModel.Name = "pnlJModel"
        Me.pnlJModel.Size = New System.Drawing.Size(180, 21)
        Me.pnlJModel.TabIndex = 2
        Me.pnlJModel.Visible = False
        '
        'txtJModel
        '
        Me.txtJModel.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJModel.Location = New System.Drawing.Point(80, 0)
        Me.txtJModel.MaxLength = 20
        Me.txtJModel.Name = "txtJModel"
        Me.txtJModel.Size = New System.Drawing.Size(100, 21)
        Me.txtJModel.TabIndex = 54
        '
        'lblJModel
        '
        Me.lblJModel.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJModel.Location = New System.Drawing.Point(0, 0)
        Me.lblJModel.Name = "lblJModel"
        Me.lblJModel.Size = New System.Drawing.Size(80, 21)
        Me.lblJModel.TabIndex = 53
        Me.lblJModel.Text = "规格："
        Me.lblJModel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJSupClientID
        '
        Me.pnlJSupClientID.Controls.Add(Me.idxJSupClientID)
        Me.pnlJSupClientID.Controls.Add(Me.lblJSupClientID)
        Me.pnlJSupClientID.Controls.Add(Me.btnJSupClientID)
        Me.pnlJSupClientID.Location = New System.Drawing.Point(14, 284)
        Me.pnlJSupClientID.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJSupClientID.Name = "pnlJSupClientID"
        Me.pnlJSupClientID.Size = New System.Drawing.Size(180, 21)
        Me.pnlJSupClientID.TabIndex = 27
        Me.pnlJSupClientID.Visible = False
        '
        'idxJSupClientID
        '
        Me.idxJSupClientID.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJSupClientID.Location = New System.Drawing.Point(80, 0)
        Me.idxJSupClientID.MaxLength = 20
        Me.idxJSupClientID.Name = "idxJSupClientID"
        Me.idxJSupClientID.Size = New System.Drawing.Size(84, 21)
        Me.idxJSupClientID.TabIndex = 54
        Me.tipUISupport.SetToolTip(Me.idxJSupClientID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'lblJSupClientID
        '
        Me.lblJSupClientID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJSupClientID.Location = New System.Drawing.Point(0, 0)
        Me.lblJSupClientID.Name = "lblJSupClientID"
        Me.lblJSupClientID.Size = New System.Drawing.Size(80, 21)
        Me.lblJSupClientID.TabIndex = 53
        Me.lblJSupClientID.Text = "供应商："
        Me.lblJSupClientID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnJSupClientID
        '
        Me.btnJSupClientID.BackColor = System.Drawing.Color.White
        Me.btnJSupClientID.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJSupClientID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJSupClientID.Image = CType(resources.GetObject("btnJSupClientID.Image"), System.Drawing.Image)
        Me.btnJSupClientID.Location = New System.Drawing.Point(164, 0)
        Me.btnJSupClientID.Name = "btnJSupClientID"
        Me.btnJSupClientID.Size = New System.Drawing.Size(16, 21)
        Me.btnJSupClientID.TabIndex = 55
        Me.btnJSupClientID.TabStop = False
        Me.btnJSupClientID.Text = "　"
        Me.btnJSupClientID.UseVisualStyleBackColor = False
        '
        'pnlJAreaID
        '
        Me.pnlJAreaID.Controls.Add(Me.idxJAreaID)
        Me.pnlJAreaID.Controls.Add(Me.lblJAreaID)
        Me.pnlJAreaID.Controls.Add(Me.btnJAreaID)
        Me.pnlJAreaID.Location = New System.Drawing.Point(222, 253)
        Me.pnlJAreaID.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJAreaID.Name = "pnlJAreaID"
        Me.pnlJAreaID.Size = New System.Drawing.Size(180, 21)
        Me.pnlJAreaID.TabIndex = 30
        Me.pnlJAreaID.Visible = False
        '
        'idxJAreaID
        '
        Me.idxJAreaID.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJAreaID.Location = New System.Drawing.Point(80, 0)
        Me.idxJAreaID.MaxLength = 20
        Me.idxJAreaID.Name = "idxJAreaID"
        Me.idxJAreaID.Size = New System.Drawing.Size(84, 21)
        Me.idxJAreaID.TabIndex = 54
        Me.tipUISupport.SetToolTip(Me.idxJAreaID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'lblJAreaID
        '
        Me.lblJAreaID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJAreaID.Location = New System.Drawing.Point(0, 0)
        Me.lblJAreaID.Name = "lblJAreaID"
        Me.lblJAreaID.Size = New System.Drawing.Size(80, 21)
        Me.lblJAreaID.TabIndex = 0
        Me.lblJAreaID.Text = "所属地区："
        Me.lblJAreaID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnJAreaID
        '
        Me.btnJAreaID.BackColor = System.Drawing.Color.White
        Me.btnJAreaID.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJAreaID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJAreaID.Image = CType(resources.GetObject("btnJAreaID.Image"), System.Drawing.Image)
        Me.btnJAreaID.Location = New System.Drawing.Point(164, 0)
        Me.btnJAreaID.Name = "btnJAreaID"
        Me.btnJAreaID.Size = New System.Drawing.Size(16, 21)
        Me.btnJAreaID.TabIndex = 55
        Me.btnJAreaID.TabStop = False
        Me.btnJAreaID.Text = "　"
        Me.btnJAreaID.UseVisualStyleBackColor = False
        '
        'pnlJBarCode
        '
        Me.pnlJBarCode.Controls.Add(Me.txtJBarCode)
        Me.pnlJBarCode.Controls.Add(Me.lblJBarCode)
        Me.pnlJBarCode.Location = New System.Drawing.Point(14, 408)
        Me.pnlJBarCode.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJBarCode.Name = "pnlJBarCode"
        Me.pnlJBarCode.Size = New System.Drawing.Size(180, 21)
        Me.pnlJBarCode.TabIndex = 6
        Me.pnlJBarCode.Visible = False
        '
        'txtJBarCode
        '
        Me.txtJBarCode.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJBarCode.Location = New System.Drawing.Point(80, 0)
        Me.txtJBarCode.MaxLength = 20
        Me.txtJBarCode.Name = "txtJBarCode"
        Me.txtJBarCode.Size = New System.Drawing.Size(100, 21)
        Me.txtJBarCode.TabIndex = 54
        '
        'lblJBarCode
        '
        Me.lblJBarCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJBarCode.Location = New System.Drawing.Point(0, 0)
        Me.lblJBarCode.Name = "lblJBarCode"
        Me.lblJBarCode.Size = New System.Drawing.Size(80, 21)
        Me.lblJBarCode.TabIndex = 53
        Me.lblJBarCode.Text = "条形码："
        Me.lblJBarCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJStockID
        '
        Me.pnlJStockID.Controls.Add(Me.idxJStockID)
        Me.pnlJStockID.Controls.Add(Me.lblJStockID)
        Me.pnlJStockID.Controls.Add(Me.btnJStockID)
        Me.pnlJStockID.Location = New System.Drawing.Point(14, 253)
        Me.pnlJStockID.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJStockID.Name = "pnlJStockID"
        Me.pnlJStockID.Size = New System.Drawing.Size(180, 21)
        Me.pnlJStockID.TabIndex = 33
        Me.pnlJStockID.Visible = False
        '
        'idxJStockID
        '
        Me.idxJStockID.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJStockID.Location = New System.Drawing.Point(80, 0)
        Me.idxJStockID.MaxLength = 20
        Me.idxJStockID.Name = "idxJStockID"
        Me.idxJStockID.Size = New System.Drawing.Size(84, 21)
        Me.idxJStockID.TabIndex = 54
        Me.tipUISupport.SetToolTip(Me.idxJStockID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'lblJStockID
        '
        Me.lblJStockID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJStockID.Location = New System.Drawing.Point(0, 0)
        Me.lblJStockID.Name = "lblJStockID"
        Me.lblJStockID.Size = New System.Drawing.Size(80, 21)
        Me.lblJStockID.TabIndex = 53
        Me.lblJStockID.Text = "仓库："
        Me.lblJStockID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnJStockID
        '
        Me.btnJStockID.BackColor = System.Drawing.Color.White
        Me.btnJStockID.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJStockID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJStockID.Image = CType(resources.GetObject("btnJStockID.Image"), System.Drawing.Image)
        Me.btnJStockID.Location = New System.Drawing.Point(164, 0)
        Me.btnJStockID.Name = "btnJStockID"
        Me.btnJStockID.Size = New System.Drawing.Size(16, 21)
        Me.btnJStockID.TabIndex = 55
        Me.btnJStockID.TabStop = False
        Me.btnJStockID.Text = "　"
        Me.btnJStockID.UseVisualStyleBackColor = False
        '
        'btnPCancel
        '
        Me.btnPCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnPCancel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnPCancel.Location = New System.Drawing.Point(128, 0)
        Me.btnPCancel.Name = "btnPCancel"
        Me.btnPCancel.Size = New System.Drawing.Size(87, 23)
        Me.btnPCancel.TabIndex = 101
        Me.btnPCancel.Text = "取消(&X)"
        Me.btnPCancel.UseVisualStyleBackColor = False
        '
        'btnPSure
        '
        Me.btnPSure.BackColor = System.Drawing.Color.Transparent
        Me.btnPSure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnPSure.Location = New System.Drawing.Point(1, 0)
        Me.btnPSure.Name = "btnPSure"
        Me.btnPSure.Size = New System.Drawing.Size(87, 23)
        Me.btnPSure.TabIndex = 100
        Me.btnPSure.Text = "确认(&O)"
        Me.btnPSure.UseVisualStyleBackColor = False
        '
        'chkJStockOverZero
        '
        Me.chkJStockOverZero.AutoSize = True
        Me.chkJStockOverZero.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkJStockOverZero.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkJStockOverZero.Location = New System.Drawing.Point(165, 0)
        Me.chkJStockOverZero.Name = "chkJStockOverZero"
        Me.chkJStockOverZero.Size = New System.Drawing.Size(15, 21)
        Me.chkJStockOverZero.TabIndex = 54
        '
        'lblJStockOverZero
        '
        Me.lblJStockOverZero.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJStockOverZero.Location = New System.Drawing.Point(0, 0)
        Me.lblJStockOverZero.Name = "lblJStockOverZero"
        Me.lblJStockOverZero.Size = New System.Drawing.Size(150, 21)
        Me.lblJStockOverZero.TabIndex = 0
        Me.lblJStockOverZero.Text = "只显示库存数非零货品："
        Me.lblJStockOverZero.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJStockOverZero
        '
        Me.pnlJStockOverZero.Controls.Add(Me.chkJStockOverZero)
        Me.pnlJStockOverZero.Controls.Add(Me.lblJStockOverZero)
        Me.pnlJStockOverZero.Location = New System.Drawing.Point(222, 222)
        Me.pnlJStockOverZero.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJStockOverZero.Name = "pnlJStockOverZero"
        Me.pnlJStockOverZero.Size = New System.Drawing.Size(180, 21)
        Me.pnlJStockOverZero.TabIndex = 36
        Me.pnlJStockOverZero.Visible = False
        '
        'pnlJSupClientType
        '
        Me.pnlJSupClientType.Controls.Add(Me.cmbJSupClientType)
        Me.pnlJSupClientType.Controls.Add(Me.lblJSupClientType)
        Me.pnlJSupClientType.Location = New System.Drawing.Point(222, 284)
        Me.pnlJSupClientType.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJSupClientType.Name = "pnlJSupClientType"
        Me.pnlJSupClientType.Size = New System.Drawing.Size(180, 21)
        Me.pnlJSupClientType.TabIndex = 24
        Me.pnlJSupClientType.Visible = False
        '
        'cmbJSupClientType
        '
        Me.cmbJSupClientType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbJSupClientType.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmbJSupClientType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJSupClientType.ItemHeight = 12
        Me.cmbJSupClientType.Items.AddRange(New Object() {"供应商", "加盟供应商"})
        Me.cmbJSupClientType.Location = New System.Drawing.Point(80, 0)
        Me.cmbJSupClientType.Name = "cmbJSupClientType"
        Me.cmbJSupClientType.Size = New System.Drawing.Size(100, 20)
        Me.cmbJSupClientType.TabIndex = 54
        '
        'lblJSupClientType
        '
        Me.lblJSupClientType.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJSupClientType.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJSupClientType.Location = New System.Drawing.Point(0, 0)
        Me.lblJSupClientType.Name = "lblJSupClientType"
        Me.lblJSupClientType.Size = New System.Drawing.Size(80, 21)
        Me.lblJSupClientType.TabIndex = 43
        Me.lblJSupClientType.Text = "供应商类型："
        Me.lblJSupClientType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlOKCacel
        '
        Me.pnlOKCacel.Controls.Add(Me.btnPSure)
        Me.pnlOKCacel.Controls.Add(Me.btnPCancel)
        Me.pnlOKCacel.Location = New System.Drawing.Point(108, 24)
        Me.pnlOKCacel.Name = "pnlOKCacel"
        Me.pnlOKCacel.Size = New System.Drawing.Size(216, 24)
        Me.pnlOKCacel.TabIndex = 102
        '
        'pnlBtn
        '
        Me.pnlBtn.BackColor = System.Drawing.Color.Transparent
        Me.pnlBtn.Controls.Add(Me.pnlOKCacel)
        Me.pnlBtn.Location = New System.Drawing.Point(12, 624)
        Me.pnlBtn.Name = "pnlBtn"
        Me.pnlBtn.Size = New System.Drawing.Size(432, 78)
        Me.pnlBtn.TabIndex = 1
        '
        'pnlJUseDeptID
        '
        Me.pnlJUseDeptID.Controls.Add(Me.lblJUseDeptID)
        Me.pnlJUseDeptID.Controls.Add(Me.idxJUseDeptID)
        Me.pnlJUseDeptID.Location = New System.Drawing.Point(222, 656)
        Me.pnlJUseDeptID.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJUseDeptID.Name = "pnlJUseDeptID"
        Me.pnlJUseDeptID.Size = New System.Drawing.Size(180, 21)
        Me.pnlJUseDeptID.TabIndex = 87
        Me.pnlJUseDeptID.Visible = False
        '
        'lblJUseDeptID
        '
        Me.lblJUseDeptID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblJUseDeptID.Location = New System.Drawing.Point(0, 0)
        Me.lblJUseDeptID.Margin = New System.Windows.Forms.Padding(0)
        Me.lblJUseDeptID.Name = "lblJUseDeptID"
        Me.lblJUseDeptID.Size = New System.Drawing.Size(80, 21)
        Me.lblJUseDeptID.TabIndex = 0
        Me.lblJUseDeptID.Text = "使用部门："
        Me.lblJUseDeptID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'idxJUseDeptID
        '
        Me.idxJUseDeptID.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJUseDeptID.IsPass = False
        Me.idxJUseDeptID.Location = New System.Drawing.Point(80, 0)
        Me.idxJUseDeptID.Margin = New System.Windows.Forms.Padding(0)
        Me.idxJUseDeptID.Name = "idxJUseDeptID"
        Me.idxJUseDeptID.NotForField = False
        Me.idxJUseDeptID.Size = New System.Drawing.Size(100, 21)
        Me.idxJUseDeptID.TabIndex = 1
        Me.idxJUseDeptID.uAppendCondition = "(JID IN (SELECT JID FROM TDepartment WHERE JParentID = -1 AND JDeptType = 0))"
        Me.idxJUseDeptID.uButton = True
        Me.idxJUseDeptID.uCodeField = "JClassCode"
        Me.idxJUseDeptID.uFieldsColCaption = "JID, 部门编号, 部门名称"
        Me.idxJUseDeptID.uFieldsColName = "JID, JClassCode, JClassName"
        Me.idxJUseDeptID.uNameField = "JClassName"
        Me.idxJUseDeptID.uTableName = "TDepartment"
        Me.idxJUseDeptID.uValue = CType(0, Long)
        Me.idxJUseDeptID.WatermarkColor = System.Drawing.Color.Empty
        Me.idxJUseDeptID.WatermarkText = Nothing
        '
        'pnlJProductPlace
        '
        Me.pnlJProductPlace.Controls.Add(Me.lblJProductPlace)
        Me.pnlJProductPlace.Controls.Add(Me.txtJProductPlace)
        Me.pnlJProductPlace.Location = New System.Drawing.Point(14, 656)
        Me.pnlJProductPlace.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJProductPlace.Name = "pnlJProductPlace"
        Me.pnlJProductPlace.Size = New System.Drawing.Size(180, 21)
        Me.pnlJProductPlace.TabIndex = 86
        Me.pnlJProductPlace.Visible = False
        '
        'lblJProductPlace
        '
        Me.lblJProductPlace.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblJProductPlace.Location = New System.Drawing.Point(0, 0)
        Me.lblJProductPlace.Margin = New System.Windows.Forms.Padding(0)
        Me.lblJProductPlace.Name = "lblJProductPlace"
        Me.lblJProductPlace.Size = New System.Drawing.Size(80, 21)
        Me.lblJProductPlace.TabIndex = 0
        Me.lblJProductPlace.Text = "存放处："
        Me.lblJProductPlace.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtJProductPlace
        '
        Me.txtJProductPlace.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJProductPlace.Location = New System.Drawing.Point(80, 0)
        Me.txtJProductPlace.Margin = New System.Windows.Forms.Padding(0)
        Me.txtJProductPlace.Name = "txtJProductPlace"
        Me.txtJProductPlace.Size = New System.Drawing.Size(100, 21)
        Me.txtJProductPlace.TabIndex = 1
        '
        'pnlJAddType
        '
        Me.pnlJAddType.Controls.Add(Me.cmbJAddType)
        Me.pnlJAddType.Controls.Add(Me.lblJAddType)
        Me.pnlJAddType.Location = New System.Drawing.Point(222, 625)
        Me.pnlJAddType.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJAddType.Name = "pnlJAddType"
        Me.pnlJAddType.Size = New System.Drawing.Size(180, 21)
        Me.pnlJAddType.TabIndex = 85
        Me.pnlJAddType.Visible = False
        '
        'cmbJAddType
        '
        Me.cmbJAddType.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmbJAddType.FormattingEnabled = True
        Me.cmbJAddType.Items.AddRange(New Object() {"原始资产", "本期增加"})
        Me.cmbJAddType.Location = New System.Drawing.Point(80, 0)
        Me.cmbJAddType.Name = "cmbJAddType"
        Me.cmbJAddType.Size = New System.Drawing.Size(100, 20)
        Me.cmbJAddType.TabIndex = 1
        '
        'lblJAddType
        '
        Me.lblJAddType.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJAddType.Location = New System.Drawing.Point(0, 0)
        Me.lblJAddType.Name = "lblJAddType"
        Me.lblJAddType.Size = New System.Drawing.Size(80, 21)
        Me.lblJAddType.TabIndex = 0
        Me.lblJAddType.Text = "资产类型："
        Me.lblJAddType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJDepreciationMethod
        '
        Me.pnlJDepreciationMethod.Controls.Add(Me.cmbJDepreciationMethod)
        Me.pnlJDepreciationMethod.Controls.Add(Me.lblJDepreciationMethod)
        Me.pnlJDepreciationMethod.Location = New System.Drawing.Point(14, 625)
        Me.pnlJDepreciationMethod.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJDepreciationMethod.Name = "pnlJDepreciationMethod"
        Me.pnlJDepreciationMethod.Size = New System.Drawing.Size(180, 21)
        Me.pnlJDepreciationMethod.TabIndex = 84
        Me.pnlJDepreciationMethod.Visible = False
        '
        'cmbJDepreciationMethod
        '
        Me.cmbJDepreciationMethod.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmbJDepreciationMethod.FormattingEnabled = True
        Me.cmbJDepreciationMethod.Items.AddRange(New Object() {"不计提折旧", "年限平均法", "工作量法", "双倍余额递减法", "年数总和法"})
        Me.cmbJDepreciationMethod.Location = New System.Drawing.Point(80, 0)
        Me.cmbJDepreciationMethod.Name = "cmbJDepreciationMethod"
        Me.cmbJDepreciationMethod.Size = New System.Drawing.Size(100, 20)
        Me.cmbJDepreciationMethod.TabIndex = 2
        '
        'lblJDepreciationMethod
        '
        Me.lblJDepreciationMethod.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJDepreciationMethod.Location = New System.Drawing.Point(0, 0)
        Me.lblJDepreciationMethod.Name = "lblJDepreciationMethod"
        Me.lblJDepreciationMethod.Size = New System.Drawing.Size(80, 21)
        Me.lblJDepreciationMethod.TabIndex = 0
        Me.lblJDepreciationMethod.Text = "折旧方法："
        Me.lblJDepreciationMethod.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJUseStateID
        '
        Me.pnlJUseStateID.Controls.Add(Me.idxJUseStateID)
        Me.pnlJUseStateID.Controls.Add(Me.lblJUseStateID)
        Me.pnlJUseStateID.Location = New System.Drawing.Point(222, 594)
        Me.pnlJUseStateID.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJUseStateID.Name = "pnlJUseStateID"
        Me.pnlJUseStateID.Size = New System.Drawing.Size(180, 21)
        Me.pnlJUseStateID.TabIndex = 83
        Me.pnlJUseStateID.Visible = False
        '
        'idxJUseStateID
        '
        Me.idxJUseStateID.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJUseStateID.IsPass = False
        Me.idxJUseStateID.Location = New System.Drawing.Point(80, 0)
        Me.idxJUseStateID.Name = "idxJUseStateID"
        Me.idxJUseStateID.NotForField = False
        Me.idxJUseStateID.Size = New System.Drawing.Size(100, 21)
        Me.idxJUseStateID.TabIndex = 2
        Me.idxJUseStateID.uAppendCondition = "JFunctionID = 30168"
        Me.idxJUseStateID.uButton = True
        Me.idxJUseStateID.uCodeField = "JClassCode"
        Me.idxJUseStateID.uFieldsColCaption = "JID,状态编号,状态名称"
        Me.idxJUseStateID.uFieldsColName = "JID,JClassCode,JClassName"
        Me.idxJUseStateID.uNameField = "JClassName"
        Me.idxJUseStateID.uTableName = "TFixAssetClass"
        Me.idxJUseStateID.uValue = CType(0, Long)
        Me.idxJUseStateID.WatermarkColor = System.Drawing.Color.Empty
        Me.idxJUseStateID.WatermarkText = Nothing
        '
        'lblJUseStateID
        '
        Me.lblJUseStateID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJUseStateID.Location = New System.Drawing.Point(0, 0)
        Me.lblJUseStateID.Name = "lblJUseStateID"
        Me.lblJUseStateID.Size = New System.Drawing.Size(80, 21)
        Me.lblJUseStateID.TabIndex = 0
        Me.lblJUseStateID.Text = "使用状态："
        Me.lblJUseStateID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJFixClassID
        '
        Me.pnlJFixClassID.Controls.Add(Me.idxJFixClassID)
        Me.pnlJFixClassID.Controls.Add(Me.lblJFixClassID)
        Me.pnlJFixClassID.Location = New System.Drawing.Point(14, 594)
        Me.pnlJFixClassID.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJFixClassID.Name = "pnlJFixClassID"
        Me.pnlJFixClassID.Size = New System.Drawing.Size(180, 21)
        Me.pnlJFixClassID.TabIndex = 81
        Me.pnlJFixClassID.Visible = False
        '
        'idxJFixClassID
        '
        Me.idxJFixClassID.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJFixClassID.IsPass = False
        Me.idxJFixClassID.Location = New System.Drawing.Point(80, 0)
        Me.idxJFixClassID.Name = "idxJFixClassID"
        Me.idxJFixClassID.NotForField = False
        Me.idxJFixClassID.Size = New System.Drawing.Size(100, 21)
        Me.idxJFixClassID.TabIndex = 1
        Me.idxJFixClassID.uAppendCondition = "JFunctionID = 30165"
        Me.idxJFixClassID.uButton = True
        Me.idxJFixClassID.uCodeField = "JClassCode"
        Me.idxJFixClassID.uFieldsColCaption = "JID,分类编号,分类名称"
        Me.idxJFixClassID.uFieldsColName = "JID,JClassCode,JClassName"
        Me.idxJFixClassID.uNameField = "JClassName"
        Me.idxJFixClassID.uTableName = "TFixAssetClass"
        Me.idxJFixClassID.uValue = CType(0, Long)
        Me.idxJFixClassID.WatermarkColor = System.Drawing.Color.Empty
        Me.idxJFixClassID.WatermarkText = Nothing
        '
        'lblJFixClassID
        '
        Me.lblJFixClassID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJFixClassID.Location = New System.Drawing.Point(0, 0)
        Me.lblJFixClassID.Name = "lblJFixClassID"
        Me.lblJFixClassID.Size = New System.Drawing.Size(80, 21)
        Me.lblJFixClassID.TabIndex = 0
        Me.lblJFixClassID.Text = "资产分类："
        Me.lblJFixClassID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJAssetName
        '
        Me.pnlJAssetName.Controls.Add(Me.txtJAssetName)
        Me.pnlJAssetName.Controls.Add(Me.lblJAssetName)
        Me.pnlJAssetName.Location = New System.Drawing.Point(222, 563)
        Me.pnlJAssetName.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJAssetName.Name = "pnlJAssetName"
        Me.pnlJAssetName.Size = New System.Drawing.Size(180, 21)
        Me.pnlJAssetName.TabIndex = 80
        Me.pnlJAssetName.Visible = False
        '
        'txtJAssetName
        '
        Me.txtJAssetName.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJAssetName.Location = New System.Drawing.Point(80, 0)
        Me.txtJAssetName.Name = "txtJAssetName"
        Me.txtJAssetName.Size = New System.Drawing.Size(100, 21)
        Me.txtJAssetName.TabIndex = 1
        '
        'lblJAssetName
        '
        Me.lblJAssetName.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJAssetName.Location = New System.Drawing.Point(0, 0)
        Me.lblJAssetName.Name = "lblJAssetName"
        Me.lblJAssetName.Size = New System.Drawing.Size(80, 21)
        Me.lblJAssetName.TabIndex = 0
        Me.lblJAssetName.Text = "资产名称："
        Me.lblJAssetName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJAssetCode
        '
        Me.pnlJAssetCode.Controls.Add(Me.txtJAssetCode)
        Me.pnlJAssetCode.Controls.Add(Me.lblJAssetCode)
        Me.pnlJAssetCode.Location = New System.Drawing.Point(14, 563)
        Me.pnlJAssetCode.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJAssetCode.Name = "pnlJAssetCode"
        Me.pnlJAssetCode.Size = New System.Drawing.Size(180, 21)
        Me.pnlJAssetCode.TabIndex = 79
        Me.pnlJAssetCode.Visible = False
        '
        'txtJAssetCode
        '
        Me.txtJAssetCode.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJAssetCode.Location = New System.Drawing.Point(80, 0)
        Me.txtJAssetCode.Name = "txtJAssetCode"
        Me.txtJAssetCode.Size = New System.Drawing.Size(100, 21)
        Me.txtJAssetCode.TabIndex = 1
        '
        'lblJAssetCode
        '
        Me.lblJAssetCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJAssetCode.Location = New System.Drawing.Point(0, 0)
        Me.lblJAssetCode.Name = "lblJAssetCode"
        Me.lblJAssetCode.Size = New System.Drawing.Size(80, 21)
        Me.lblJAssetCode.TabIndex = 0
        Me.lblJAssetCode.Text = "资产编号："
        Me.lblJAssetCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJCardCode
        '
        Me.pnlJCardCode.Controls.Add(Me.txtJCardCode)
        Me.pnlJCardCode.Controls.Add(Me.lblJCardCode)
        Me.pnlJCardCode.Location = New System.Drawing.Point(222, 532)
        Me.pnlJCardCode.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJCardCode.Name = "pnlJCardCode"
        Me.pnlJCardCode.Size = New System.Drawing.Size(180, 21)
        Me.pnlJCardCode.TabIndex = 78
        Me.pnlJCardCode.Visible = False
        '
        'txtJCardCode
        '
        Me.txtJCardCode.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJCardCode.Location = New System.Drawing.Point(80, 0)
        Me.txtJCardCode.Name = "txtJCardCode"
        Me.txtJCardCode.Size = New System.Drawing.Size(100, 21)
        Me.txtJCardCode.TabIndex = 1
        '
        'lblJCardCode
        '
        Me.lblJCardCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJCardCode.Location = New System.Drawing.Point(0, 0)
        Me.lblJCardCode.Name = "lblJCardCode"
        Me.lblJCardCode.Size = New System.Drawing.Size(80, 21)
        Me.lblJCardCode.TabIndex = 0
        Me.lblJCardCode.Text = "卡片编号："
        Me.lblJCardCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJServiceCode
        '
        Me.pnlJServiceCode.Controls.Add(Me.txtJServiceCode)
        Me.pnlJServiceCode.Controls.Add(Me.lblJServiceCode)
        Me.pnlJServiceCode.Location = New System.Drawing.Point(14, 532)
        Me.pnlJServiceCode.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJServiceCode.Name = "pnlJServiceCode"
        Me.pnlJServiceCode.Size = New System.Drawing.Size(180, 21)
        Me.pnlJServiceCode.TabIndex = 74
        Me.pnlJServiceCode.Visible = False
        '
        'txtJServiceCode
        '
        Me.txtJServiceCode.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJServiceCode.Location = New System.Drawing.Point(80, 0)
        Me.txtJServiceCode.MaxLength = 20
        Me.txtJServiceCode.Name = "txtJServiceCode"
        Me.txtJServiceCode.Size = New System.Drawing.Size(100, 21)
        Me.txtJServiceCode.TabIndex = 54
        '
        'lblJServiceCode
        '
        Me.lblJServiceCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJServiceCode.Location = New System.Drawing.Point(0, 0)
        Me.lblJServiceCode.Name = "lblJServiceCode"
        Me.lblJServiceCode.Size = New System.Drawing.Size(80, 21)
        Me.lblJServiceCode.TabIndex = 53
        Me.lblJServiceCode.Text = "项目编码："
        Me.lblJServiceCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJServiceName
        '
        Me.pnlJServiceName.Controls.Add(Me.txtJServiceName)
        Me.pnlJServiceName.Controls.Add(Me.lblJServiceName)
        Me.pnlJServiceName.Location = New System.Drawing.Point(222, 501)
        Me.pnlJServiceName.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJServiceName.Name = "pnlJServiceName"
        Me.pnlJServiceName.Size = New System.Drawing.Size(180, 21)
        Me.pnlJServiceName.TabIndex = 75
        Me.pnlJServiceName.Visible = False
        '
        'txtJServiceName
        '
        Me.txtJServiceName.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJServiceName.Location = New System.Drawing.Point(80, 0)
        Me.txtJServiceName.MaxLength = 20
        Me.txtJServiceName.Name = "txtJServiceName"
        Me.txtJServiceName.Size = New System.Drawing.Size(100, 21)
        Me.txtJServiceName.TabIndex = 54
        '
        'lblJServiceName
        '
        Me.lblJServiceName.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJServiceName.Location = New System.Drawing.Point(0, 0)
        Me.lblJServiceName.Name = "lblJServiceName"
        Me.lblJServiceName.Size = New System.Drawing.Size(80, 21)
        Me.lblJServiceName.TabIndex = 53
        Me.lblJServiceName.Text = "项目名称："
        Me.lblJServiceName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJGoodsCode
        '
        Me.pnlJGoodsCode.Controls.Add(Me.txtJGoodsCode)
        Me.pnlJGoodsCode.Controls.Add(Me.lblJGoodsCode)
        Me.pnlJGoodsCode.Location = New System.Drawing.Point(14, 501)
        Me.pnlJGoodsCode.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJGoodsCode.Name = "pnlJGoodsCode"
        Me.pnlJGoodsCode.Size = New System.Drawing.Size(180, 21)
        Me.pnlJGoodsCode.TabIndex = 68
        Me.pnlJGoodsCode.Visible = False
        '
        'txtJGoodsCode
        '
        Me.txtJGoodsCode.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJGoodsCode.Location = New System.Drawing.Point(80, 0)
        Me.txtJGoodsCode.MaxLength = 20
        Me.txtJGoodsCode.Name = "txtJGoodsCode"
        Me.txtJGoodsCode.Size = New System.Drawing.Size(100, 21)
        Me.txtJGoodsCode.TabIndex = 54
        '
        'lblJGoodsCode
        '
        Me.lblJGoodsCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJGoodsCode.Location = New System.Drawing.Point(0, 0)
        Me.lblJGoodsCode.Name = "lblJGoodsCode"
        Me.lblJGoodsCode.Size = New System.Drawing.Size(80, 21)
        Me.lblJGoodsCode.TabIndex = 53
        Me.lblJGoodsCode.Text = "项目编码："
        Me.lblJGoodsCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJGoodsName
        '
        Me.pnlJGoodsName.Controls.Add(Me.txtJGoodsName)
        Me.pnlJGoodsName.Controls.Add(Me.lblJGoodsName)
        Me.pnlJGoodsName.Location = New System.Drawing.Point(222, 470)
        Me.pnlJGoodsName.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJGoodsName.Name = "pnlJGoodsName"
        Me.pnlJGoodsName.Size = New System.Drawing.Size(180, 21)
        Me.pnlJGoodsName.TabIndex = 70
        Me.pnlJGoodsName.Visible = False
        '
        'txtJGoodsName
        '
        Me.txtJGoodsName.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJGoodsName.Location = New System.Drawing.Point(80, 0)
        Me.txtJGoodsName.MaxLength = 20
        Me.txtJGoodsName.Name = "txtJGoodsName"
        Me.txtJGoodsName.Size = New System.Drawing.Size(100, 21)
        Me.txtJGoodsName.TabIndex = 54
        '
        'lblJGoodsName
        '
        Me.lblJGoodsName.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJGoodsName.Location = New System.Drawing.Point(0, 0)
        Me.lblJGoodsName.Name = "lblJGoodsName"
        Me.lblJGoodsName.Size = New System.Drawing.Size(80, 21)
        Me.lblJGoodsName.TabIndex = 53
        Me.lblJGoodsName.Text = "项目名称："
        Me.lblJGoodsName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJClassCode
        '
        Me.pnlJClassCode.Controls.Add(Me.idxJClassCode)
        Me.pnlJClassCode.Controls.Add(Me.lblJClassCode)
        Me.pnlJClassCode.Controls.Add(Me.btnJClassCode)
        Me.pnlJClassCode.Location = New System.Drawing.Point(14, 470)
        Me.pnlJClassCode.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJClassCode.Name = "pnlJClassCode"
        Me.pnlJClassCode.Size = New System.Drawing.Size(180, 21)
        Me.pnlJClassCode.TabIndex = 73
        Me.pnlJClassCode.Visible = False
        '
        'idxJClassCode
        '
        Me.idxJClassCode.BackColor = System.Drawing.SystemColors.Window
        Me.idxJClassCode.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJClassCode.Location = New System.Drawing.Point(80, 0)
        Me.idxJClassCode.MaxLength = 20
        Me.idxJClassCode.Name = "idxJClassCode"
        Me.idxJClassCode.Size = New System.Drawing.Size(84, 21)
        Me.idxJClassCode.TabIndex = 54
        Me.tipUISupport.SetToolTip(Me.idxJClassCode, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'lblJClassCode
        '
        Me.lblJClassCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJClassCode.Location = New System.Drawing.Point(0, 0)
        Me.lblJClassCode.Name = "lblJClassCode"
        Me.lblJClassCode.Size = New System.Drawing.Size(80, 21)
        Me.lblJClassCode.TabIndex = 0
        Me.lblJClassCode.Text = "产品分类："
        Me.lblJClassCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnJClassCode
        '
        Me.btnJClassCode.BackColor = System.Drawing.Color.White
        Me.btnJClassCode.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJClassCode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJClassCode.Image = CType(resources.GetObject("btnJClassCode.Image"), System.Drawing.Image)
        Me.btnJClassCode.Location = New System.Drawing.Point(164, 0)
        Me.btnJClassCode.Name = "btnJClassCode"
        Me.btnJClassCode.Size = New System.Drawing.Size(16, 21)
        Me.btnJClassCode.TabIndex = 55
        Me.btnJClassCode.TabStop = False
        Me.btnJClassCode.Text = "　"
        Me.btnJClassCode.UseVisualStyleBackColor = False
        '
        'pnlJClassName2
        '
        Me.pnlJClassName2.Controls.Add(Me.idxJClassName2)
        Me.pnlJClassName2.Controls.Add(Me.lblJClassName2)
        Me.pnlJClassName2.Controls.Add(Me.btnJClassName2)
        Me.pnlJClassName2.Location = New System.Drawing.Point(222, 439)
        Me.pnlJClassName2.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJClassName2.Name = "pnlJClassName2"
        Me.pnlJClassName2.Size = New System.Drawing.Size(180, 21)
        Me.pnlJClassName2.TabIndex = 69
        Me.pnlJClassName2.Visible = False
        '
        'idxJClassName2
        '
        Me.idxJClassName2.BackColor = System.Drawing.SystemColors.Window
        Me.idxJClassName2.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJClassName2.Location = New System.Drawing.Point(80, 0)
        Me.idxJClassName2.MaxLength = 20
        Me.idxJClassName2.Name = "idxJClassName2"
        Me.idxJClassName2.Size = New System.Drawing.Size(84, 21)
        Me.idxJClassName2.TabIndex = 54
        Me.tipUISupport.SetToolTip(Me.idxJClassName2, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'lblJClassName2
        '
        Me.lblJClassName2.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJClassName2.Location = New System.Drawing.Point(0, 0)
        Me.lblJClassName2.Name = "lblJClassName2"
        Me.lblJClassName2.Size = New System.Drawing.Size(80, 21)
        Me.lblJClassName2.TabIndex = 0
        Me.lblJClassName2.Text = "功能分类："
        Me.lblJClassName2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnJClassName2
        '
        Me.btnJClassName2.BackColor = System.Drawing.Color.White
        Me.btnJClassName2.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJClassName2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJClassName2.Image = CType(resources.GetObject("btnJClassName2.Image"), System.Drawing.Image)
        Me.btnJClassName2.Location = New System.Drawing.Point(164, 0)
        Me.btnJClassName2.Name = "btnJClassName2"
        Me.btnJClassName2.Size = New System.Drawing.Size(16, 21)
        Me.btnJClassName2.TabIndex = 55
        Me.btnJClassName2.TabStop = False
        Me.btnJClassName2.Text = "　"
        Me.btnJClassName2.UseVisualStyleBackColor = False
        '
        'pnlJClassName3
        '
        Me.pnlJClassName3.Controls.Add(Me.idxJClassName3)
        Me.pnlJClassName3.Controls.Add(Me.lblJClassName3)
        Me.pnlJClassName3.Controls.Add(Me.btnJClassName3)
        Me.pnlJClassName3.Location = New System.Drawing.Point(14, 439)
        Me.pnlJClassName3.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJClassName3.Name = "pnlJClassName3"
        Me.pnlJClassName3.Size = New System.Drawing.Size(180, 21)
        Me.pnlJClassName3.TabIndex = 71
        Me.pnlJClassName3.Visible = False
        '
        'idxJClassName3
        '
        Me.idxJClassName3.BackColor = System.Drawing.SystemColors.Window
        Me.idxJClassName3.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJClassName3.Location = New System.Drawing.Point(80, 0)
        Me.idxJClassName3.MaxLength = 20
        Me.idxJClassName3.Name = "idxJClassName3"
        Me.idxJClassName3.Size = New System.Drawing.Size(84, 21)
        Me.idxJClassName3.TabIndex = 54
        Me.tipUISupport.SetToolTip(Me.idxJClassName3, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'lblJClassName3
        '
        Me.lblJClassName3.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJClassName3.Location = New System.Drawing.Point(0, 0)
        Me.lblJClassName3.Name = "lblJClassName3"
        Me.lblJClassName3.Size = New System.Drawing.Size(80, 21)
        Me.lblJClassName3.TabIndex = 0
        Me.lblJClassName3.Text = "部位分类："
        Me.lblJClassName3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnJClassName3
        '
        Me.btnJClassName3.BackColor = System.Drawing.Color.White
        Me.btnJClassName3.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJClassName3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJClassName3.Image = CType(resources.GetObject("btnJClassName3.Image"), System.Drawing.Image)
        Me.btnJClassName3.Location = New System.Drawing.Point(164, 0)
        Me.btnJClassName3.Name = "btnJClassName3"
        Me.btnJClassName3.Size = New System.Drawing.Size(16, 21)
        Me.btnJClassName3.TabIndex = 55
        Me.btnJClassName3.TabStop = False
        Me.btnJClassName3.Text = "　"
        Me.btnJClassName3.UseVisualStyleBackColor = False
        '
        'pnlJPyCode
        '
        Me.pnlJPyCode.Controls.Add(Me.txtJPyCode)
        Me.pnlJPyCode.Controls.Add(Me.lblJPyCode)
        Me.pnlJPyCode.Location = New System.Drawing.Point(222, 377)
        Me.pnlJPyCode.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJPyCode.Name = "pnlJPyCode"
        Me.pnlJPyCode.Size = New System.Drawing.Size(180, 21)
        Me.pnlJPyCode.TabIndex = 9
        Me.pnlJPyCode.Visible = False
        '
        'txtJPyCode
        '
        Me.txtJPyCode.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJPyCode.Location = New System.Drawing.Point(80, 0)
        Me.txtJPyCode.MaxLength = 20
        Me.txtJPyCode.Name = "txtJPyCode"
        Me.txtJPyCode.Size = New System.Drawing.Size(100, 21)
        Me.txtJPyCode.TabIndex = 54
        '
        'lblJPyCode
        '
        Me.lblJPyCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJPyCode.Location = New System.Drawing.Point(0, 0)
        Me.lblJPyCode.Name = "lblJPyCode"
        Me.lblJPyCode.Size = New System.Drawing.Size(80, 21)
        Me.lblJPyCode.TabIndex = 53
        Me.lblJPyCode.Text = "拼音码："
        Me.lblJPyCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJMBarCode
        '
        Me.pnlJMBarCode.Controls.Add(Me.txtJMBarCode)
        Me.pnlJMBarCode.Controls.Add(Me.lblJMBarCode)
        Me.pnlJMBarCode.Location = New System.Drawing.Point(14, 377)
        Me.pnlJMBarCode.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJMBarCode.Name = "pnlJMBarCode"
        Me.pnlJMBarCode.Size = New System.Drawing.Size(180, 21)
        Me.pnlJMBarCode.TabIndex = 15
        Me.pnlJMBarCode.Visible = False
        '
        'txtJMBarCode
        '
        Me.txtJMBarCode.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJMBarCode.Location = New System.Drawing.Point(80, 0)
        Me.txtJMBarCode.MaxLength = 20
        Me.txtJMBarCode.Name = "txtJMBarCode"
        Me.txtJMBarCode.Size = New System.Drawing.Size(100, 21)
        Me.txtJMBarCode.TabIndex = 54
        '
        'lblJMBarCode
        '
        Me.lblJMBarCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJMBarCode.Location = New System.Drawing.Point(0, 0)
        Me.lblJMBarCode.Name = "lblJMBarCode"
        Me.lblJMBarCode.Size = New System.Drawing.Size(80, 21)
        Me.lblJMBarCode.TabIndex = 53
        Me.lblJMBarCode.Text = "多计量条码："
        Me.lblJMBarCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJDrawingNumber
        '
        Me.pnlJDrawingNumber.Controls.Add(Me.txtJDrawingNumber)
        Me.pnlJDrawingNumber.Controls.Add(Me.lblJDrawingNumber)
        Me.pnlJDrawingNumber.Location = New System.Drawing.Point(222, 346)
        Me.pnlJDrawingNumber.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJDrawingNumber.Name = "pnlJDrawingNumber"
        Me.pnlJDrawingNumber.Size = New System.Drawing.Size(180, 21)
        Me.pnlJDrawingNumber.TabIndex = 12
        Me.pnlJDrawingNumber.Visible = False
        '
        'txtJDrawingNumber
        '
        Me.txtJDrawingNumber.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJDrawingNumber.Location = New System.Drawing.Point(80, 0)
        Me.txtJDrawingNumber.MaxLength = 20
        Me.txtJDrawingNumber.Name = "txtJDrawingNumber"
        Me.txtJDrawingNumber.Size = New System.Drawing.Size(100, 21)
        Me.txtJDrawingNumber.TabIndex = 54
        '
        'lblJDrawingNumber
        '
        Me.lblJDrawingNumber.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJDrawingNumber.Location = New System.Drawing.Point(0, 0)
        Me.lblJDrawingNumber.Name = "lblJDrawingNumber"
        Me.lblJDrawingNumber.Size = New System.Drawing.Size(80, 21)
        Me.lblJDrawingNumber.TabIndex = 53
        Me.lblJDrawingNumber.Text = "图纸号："
        Me.lblJDrawingNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJSecondDeptID
        '
        Me.pnlJSecondDeptID.Controls.Add(Me.idxJSecondDeptID)
        Me.pnlJSecondDeptID.Controls.Add(Me.lblJSecondDeptID)
        Me.pnlJSecondDeptID.Controls.Add(Me.btnJSecondDeptID)
        Me.pnlJSecondDeptID.Location = New System.Drawing.Point(14, 315)
        Me.pnlJSecondDeptID.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJSecondDeptID.Name = "pnlJSecondDeptID"
        Me.pnlJSecondDeptID.Size = New System.Drawing.Size(180, 21)
        Me.pnlJSecondDeptID.TabIndex = 64
        Me.pnlJSecondDeptID.Visible = False
        '
        'idxJSecondDeptID
        '
        Me.idxJSecondDeptID.BackColor = System.Drawing.SystemColors.Window
        Me.idxJSecondDeptID.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJSecondDeptID.Location = New System.Drawing.Point(80, 0)
        Me.idxJSecondDeptID.MaxLength = 20
        Me.idxJSecondDeptID.Name = "idxJSecondDeptID"
        Me.idxJSecondDeptID.Size = New System.Drawing.Size(84, 21)
        Me.idxJSecondDeptID.TabIndex = 54
        Me.tipUISupport.SetToolTip(Me.idxJSecondDeptID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'lblJSecondDeptID
        '
        Me.lblJSecondDeptID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJSecondDeptID.Location = New System.Drawing.Point(0, 0)
        Me.lblJSecondDeptID.Name = "lblJSecondDeptID"
        Me.lblJSecondDeptID.Size = New System.Drawing.Size(80, 21)
        Me.lblJSecondDeptID.TabIndex = 0
        Me.lblJSecondDeptID.Text = "领用机构："
        Me.lblJSecondDeptID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnJSecondDeptID
        '
        Me.btnJSecondDeptID.BackColor = System.Drawing.Color.White
        Me.btnJSecondDeptID.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJSecondDeptID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJSecondDeptID.Image = CType(resources.GetObject("btnJSecondDeptID.Image"), System.Drawing.Image)
        Me.btnJSecondDeptID.Location = New System.Drawing.Point(164, 0)
        Me.btnJSecondDeptID.Name = "btnJSecondDeptID"
        Me.btnJSecondDeptID.Size = New System.Drawing.Size(16, 21)
        Me.btnJSecondDeptID.TabIndex = 55
        Me.btnJSecondDeptID.TabStop = False
        Me.btnJSecondDeptID.Text = "　"
        Me.btnJSecondDeptID.UseVisualStyleBackColor = False
        '
        'pnlJStateID
        '
        Me.pnlJStateID.Controls.Add(Me.cmbJStateID)
        Me.pnlJStateID.Controls.Add(Me.lblJStateID)
        Me.pnlJStateID.Location = New System.Drawing.Point(14, 222)
        Me.pnlJStateID.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJStateID.Name = "pnlJStateID"
        Me.pnlJStateID.Size = New System.Drawing.Size(180, 21)
        Me.pnlJStateID.TabIndex = 39
        Me.pnlJStateID.Visible = False
        '
        'cmbJStateID
        '
        Me.cmbJStateID.BackColor = System.Drawing.SystemColors.Window
        Me.cmbJStateID.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmbJStateID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJStateID.ItemHeight = 12
        Me.cmbJStateID.Items.AddRange(New Object() {"全部", "未发放", "生效", "挂失", "停用", "作废", "失效"})
        Me.cmbJStateID.Location = New System.Drawing.Point(80, 0)
        Me.cmbJStateID.Name = "cmbJStateID"
        Me.cmbJStateID.Size = New System.Drawing.Size(100, 20)
        Me.cmbJStateID.TabIndex = 54
        '
        'lblJStateID
        '
        Me.lblJStateID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJStateID.Location = New System.Drawing.Point(0, 0)
        Me.lblJStateID.Name = "lblJStateID"
        Me.lblJStateID.Size = New System.Drawing.Size(80, 21)
        Me.lblJStateID.TabIndex = 53
        Me.lblJStateID.Text = "状态："
        Me.lblJStateID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJGoodsClassID
        '
        Me.pnlJGoodsClassID.Controls.Add(Me.idxJGoodsClassID)
        Me.pnlJGoodsClassID.Controls.Add(Me.lblJGoodsClassID)
        Me.pnlJGoodsClassID.Controls.Add(Me.btnJGoodsClassID)
        Me.pnlJGoodsClassID.Location = New System.Drawing.Point(222, 191)
        Me.pnlJGoodsClassID.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJGoodsClassID.Name = "pnlJGoodsClassID"
        Me.pnlJGoodsClassID.Size = New System.Drawing.Size(180, 21)
        Me.pnlJGoodsClassID.TabIndex = 41
        Me.pnlJGoodsClassID.Visible = False
        '
        'idxJGoodsClassID
        '
        Me.idxJGoodsClassID.BackColor = System.Drawing.SystemColors.Window
        Me.idxJGoodsClassID.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJGoodsClassID.Location = New System.Drawing.Point(80, 0)
        Me.idxJGoodsClassID.MaxLength = 20
        Me.idxJGoodsClassID.Name = "idxJGoodsClassID"
        Me.idxJGoodsClassID.Size = New System.Drawing.Size(84, 21)
        Me.idxJGoodsClassID.TabIndex = 54
        Me.tipUISupport.SetToolTip(Me.idxJGoodsClassID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'lblJGoodsClassID
        '
        Me.lblJGoodsClassID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJGoodsClassID.Location = New System.Drawing.Point(0, 0)
        Me.lblJGoodsClassID.Name = "lblJGoodsClassID"
        Me.lblJGoodsClassID.Size = New System.Drawing.Size(80, 21)
        Me.lblJGoodsClassID.TabIndex = 10
        Me.lblJGoodsClassID.Text = "货品分类："
        Me.lblJGoodsClassID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnJGoodsClassID
        '
        Me.btnJGoodsClassID.BackColor = System.Drawing.Color.White
        Me.btnJGoodsClassID.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJGoodsClassID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJGoodsClassID.Image = CType(resources.GetObject("btnJGoodsClassID.Image"), System.Drawing.Image)
        Me.btnJGoodsClassID.Location = New System.Drawing.Point(164, 0)
        Me.btnJGoodsClassID.Name = "btnJGoodsClassID"
        Me.btnJGoodsClassID.Size = New System.Drawing.Size(16, 21)
        Me.btnJGoodsClassID.TabIndex = 56
        Me.btnJGoodsClassID.TabStop = False
        Me.btnJGoodsClassID.Text = "　"
        Me.btnJGoodsClassID.UseVisualStyleBackColor = False
        '
        'pnlJBrandID
        '
        Me.pnlJBrandID.Controls.Add(Me.idxJBrandID)
        Me.pnlJBrandID.Controls.Add(Me.lblJBrandID)
        Me.pnlJBrandID.Controls.Add(Me.btnJBrandID)
        Me.pnlJBrandID.Location = New System.Drawing.Point(14, 191)
        Me.pnlJBrandID.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJBrandID.Name = "pnlJBrandID"
        Me.pnlJBrandID.Size = New System.Drawing.Size(180, 21)
        Me.pnlJBrandID.TabIndex = 44
        Me.pnlJBrandID.Visible = False
        '
        'idxJBrandID
        '
        Me.idxJBrandID.AccessibleDescription = ""
        Me.idxJBrandID.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJBrandID.Location = New System.Drawing.Point(80, 0)
        Me.idxJBrandID.MaxLength = 30
        Me.idxJBrandID.Name = "idxJBrandID"
        Me.idxJBrandID.Size = New System.Drawing.Size(84, 21)
        Me.idxJBrandID.TabIndex = 54
        Me.tipUISupport.SetToolTip(Me.idxJBrandID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'lblJBrandID
        '
        Me.lblJBrandID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJBrandID.Location = New System.Drawing.Point(0, 0)
        Me.lblJBrandID.Name = "lblJBrandID"
        Me.lblJBrandID.Size = New System.Drawing.Size(80, 21)
        Me.lblJBrandID.TabIndex = 27
        Me.lblJBrandID.Text = "品牌系列："
        Me.lblJBrandID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnJBrandID
        '
        Me.btnJBrandID.BackColor = System.Drawing.Color.White
        Me.btnJBrandID.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJBrandID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJBrandID.Image = CType(resources.GetObject("btnJBrandID.Image"), System.Drawing.Image)
        Me.btnJBrandID.Location = New System.Drawing.Point(164, 0)
        Me.btnJBrandID.Name = "btnJBrandID"
        Me.btnJBrandID.Size = New System.Drawing.Size(16, 21)
        Me.btnJBrandID.TabIndex = 29
        Me.btnJBrandID.TabStop = False
        Me.btnJBrandID.Text = "　"
        Me.btnJBrandID.UseVisualStyleBackColor = False
        '
        'pnlJSeasonID
        '
        Me.pnlJSeasonID.Controls.Add(Me.idxJSeasonID)
        Me.pnlJSeasonID.Controls.Add(Me.lblJSeasonID)
        Me.pnlJSeasonID.Controls.Add(Me.btnJSeasonID)
        Me.pnlJSeasonID.Location = New System.Drawing.Point(222, 160)
        Me.pnlJSeasonID.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJSeasonID.Name = "pnlJSeasonID"
        Me.pnlJSeasonID.Size = New System.Drawing.Size(180, 21)
        Me.pnlJSeasonID.TabIndex = 47
        Me.pnlJSeasonID.Visible = False
        '
        'idxJSeasonID
        '
        Me.idxJSeasonID.AccessibleDescription = ""
        Me.idxJSeasonID.BackColor = System.Drawing.SystemColors.Window
        Me.idxJSeasonID.Dock = System.Windows.Forms.DockStyle.Right
        Me.idxJSeasonID.Location = New System.Drawing.Point(80, 0)
        Me.idxJSeasonID.MaxLength = 30
        Me.idxJSeasonID.Name = "idxJSeasonID"
        Me.idxJSeasonID.Size = New System.Drawing.Size(84, 21)
        Me.idxJSeasonID.TabIndex = 54
        Me.tipUISupport.SetToolTip(Me.idxJSeasonID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'lblJSeasonID
        '
        Me.lblJSeasonID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJSeasonID.Location = New System.Drawing.Point(0, 0)
        Me.lblJSeasonID.Name = "lblJSeasonID"
        Me.lblJSeasonID.Size = New System.Drawing.Size(80, 21)
        Me.lblJSeasonID.TabIndex = 34
        Me.lblJSeasonID.Text = "季度："
        Me.lblJSeasonID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnJSeasonID
        '
        Me.btnJSeasonID.BackColor = System.Drawing.Color.White
        Me.btnJSeasonID.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJSeasonID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJSeasonID.Image = CType(resources.GetObject("btnJSeasonID.Image"), System.Drawing.Image)
        Me.btnJSeasonID.Location = New System.Drawing.Point(164, 0)
        Me.btnJSeasonID.Name = "btnJSeasonID"
        Me.btnJSeasonID.Size = New System.Drawing.Size(16, 21)
        Me.btnJSeasonID.TabIndex = 36
        Me.btnJSeasonID.TabStop = False
        Me.btnJSeasonID.Text = "　"
        Me.btnJSeasonID.UseVisualStyleBackColor = False
        '
        'pnlSex
        '
        Me.pnlSex.Controls.Add(Me.lblSex)
        Me.pnlSex.Controls.Add(Me.cmbJSex)
        Me.pnlSex.Location = New System.Drawing.Point(14, 160)
        Me.pnlSex.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlSex.Name = "pnlSex"
        Me.pnlSex.Size = New System.Drawing.Size(180, 21)
        Me.pnlSex.TabIndex = 50
        Me.pnlSex.Visible = False
        '
        'lblSex
        '
        Me.lblSex.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSex.Location = New System.Drawing.Point(0, 0)
        Me.lblSex.Name = "lblSex"
        Me.lblSex.Size = New System.Drawing.Size(80, 21)
        Me.lblSex.TabIndex = 37
        Me.lblSex.Text = "性别："
        Me.lblSex.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbJSex
        '
        Me.cmbJSex.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmbJSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJSex.Items.AddRange(New Object() {"全部", "男", "女", "不区分"})
        Me.cmbJSex.Location = New System.Drawing.Point(80, 0)
        Me.cmbJSex.Name = "cmbJSex"
        Me.cmbJSex.Size = New System.Drawing.Size(100, 20)
        Me.cmbJSex.TabIndex = 54
        '
        'pnlClientPropertiesID
        '
        Me.pnlClientPropertiesID.Controls.Add(Me.lblClientPropertiesID)
        Me.pnlClientPropertiesID.Controls.Add(Me.cmbClientPropertiesID)
        Me.pnlClientPropertiesID.Location = New System.Drawing.Point(222, 129)
        Me.pnlClientPropertiesID.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlClientPropertiesID.Name = "pnlClientPropertiesID"
        Me.pnlClientPropertiesID.Size = New System.Drawing.Size(180, 21)
        Me.pnlClientPropertiesID.TabIndex = 57
        Me.pnlClientPropertiesID.Visible = False
        '
        'lblClientPropertiesID
        '
        Me.lblClientPropertiesID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblClientPropertiesID.Location = New System.Drawing.Point(0, 0)
        Me.lblClientPropertiesID.Name = "lblClientPropertiesID"
        Me.lblClientPropertiesID.Size = New System.Drawing.Size(80, 21)
        Me.lblClientPropertiesID.TabIndex = 37
        Me.lblClientPropertiesID.Text = "客户属性："
        Me.lblClientPropertiesID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbClientPropertiesID
        '
        Me.cmbClientPropertiesID.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmbClientPropertiesID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClientPropertiesID.Items.AddRange(New Object() {"一般客户", "货运公司", "全部"})
        Me.cmbClientPropertiesID.Location = New System.Drawing.Point(80, 0)
        Me.cmbClientPropertiesID.Name = "cmbClientPropertiesID"
        Me.cmbClientPropertiesID.Size = New System.Drawing.Size(100, 20)
        Me.cmbClientPropertiesID.TabIndex = 54
        '
        'pnlGoodsState
        '
        Me.pnlGoodsState.Controls.Add(Me.cmbGoodsState)
        Me.pnlGoodsState.Controls.Add(Me.lblGoodsState)
        Me.pnlGoodsState.Location = New System.Drawing.Point(14, 129)
        Me.pnlGoodsState.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlGoodsState.Name = "pnlGoodsState"
        Me.pnlGoodsState.Size = New System.Drawing.Size(180, 21)
        Me.pnlGoodsState.TabIndex = 60
        Me.pnlGoodsState.Visible = False
        '
        'cmbGoodsState
        '
        Me.cmbGoodsState.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGoodsState.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmbGoodsState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGoodsState.ItemHeight = 12
        Me.cmbGoodsState.Items.AddRange(New Object() {"全部", "使用", "已停用"})
        Me.cmbGoodsState.Location = New System.Drawing.Point(80, 0)
        Me.cmbGoodsState.Name = "cmbGoodsState"
        Me.cmbGoodsState.Size = New System.Drawing.Size(100, 20)
        Me.cmbGoodsState.TabIndex = 54
        '
        'lblGoodsState
        '
        Me.lblGoodsState.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblGoodsState.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblGoodsState.Location = New System.Drawing.Point(0, 0)
        Me.lblGoodsState.Name = "lblGoodsState"
        Me.lblGoodsState.Size = New System.Drawing.Size(80, 21)
        Me.lblGoodsState.TabIndex = 43
        Me.lblGoodsState.Text = "使用状态："
        Me.lblGoodsState.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJMainProductsMark
        '
        Me.pnlJMainProductsMark.Controls.Add(Me.cmbJMainProductsMark)
        Me.pnlJMainProductsMark.Controls.Add(Me.lblJMainProductsMark)
        Me.pnlJMainProductsMark.Location = New System.Drawing.Point(222, 98)
        Me.pnlJMainProductsMark.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJMainProductsMark.Name = "pnlJMainProductsMark"
        Me.pnlJMainProductsMark.Size = New System.Drawing.Size(180, 21)
        Me.pnlJMainProductsMark.TabIndex = 63
        Me.pnlJMainProductsMark.Visible = False
        '
        'cmbJMainProductsMark
        '
        Me.cmbJMainProductsMark.BackColor = System.Drawing.SystemColors.Window
        Me.cmbJMainProductsMark.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmbJMainProductsMark.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJMainProductsMark.ItemHeight = 12
        Me.cmbJMainProductsMark.Items.AddRange(New Object() {"全部", "库存商品", "服务性商品", "联营商品"})
        Me.cmbJMainProductsMark.Location = New System.Drawing.Point(80, 0)
        Me.cmbJMainProductsMark.Name = "cmbJMainProductsMark"
        Me.cmbJMainProductsMark.Size = New System.Drawing.Size(100, 20)
        Me.cmbJMainProductsMark.TabIndex = 54
        '
        'lblJMainProductsMark
        '
        Me.lblJMainProductsMark.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJMainProductsMark.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJMainProductsMark.Location = New System.Drawing.Point(0, 0)
        Me.lblJMainProductsMark.Name = "lblJMainProductsMark"
        Me.lblJMainProductsMark.Size = New System.Drawing.Size(80, 21)
        Me.lblJMainProductsMark.TabIndex = 43
        Me.lblJMainProductsMark.Text = "商品属性："
        Me.lblJMainProductsMark.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJEducation
        '
        Me.pnlJEducation.Controls.Add(Me.cmbJEducation)
        Me.pnlJEducation.Controls.Add(Me.lblJEducation)
        Me.pnlJEducation.Location = New System.Drawing.Point(14, 98)
        Me.pnlJEducation.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJEducation.Name = "pnlJEducation"
        Me.pnlJEducation.Size = New System.Drawing.Size(180, 21)
        Me.pnlJEducation.TabIndex = 65
        Me.pnlJEducation.Visible = False
        '
        'cmbJEducation
        '
        Me.cmbJEducation.BackColor = System.Drawing.SystemColors.Window
        Me.cmbJEducation.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmbJEducation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJEducation.ItemHeight = 12
        Me.cmbJEducation.Items.AddRange(New Object() {"初中", "中专", "高中", "大专", "本科", "硕士", "博士"})
        Me.cmbJEducation.Location = New System.Drawing.Point(80, 0)
        Me.cmbJEducation.Name = "cmbJEducation"
        Me.cmbJEducation.Size = New System.Drawing.Size(100, 20)
        Me.cmbJEducation.TabIndex = 54
        '
        'lblJEducation
        '
        Me.lblJEducation.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJEducation.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJEducation.Location = New System.Drawing.Point(0, 0)
        Me.lblJEducation.Name = "lblJEducation"
        Me.lblJEducation.Size = New System.Drawing.Size(80, 21)
        Me.lblJEducation.TabIndex = 43
        Me.lblJEducation.Text = "学历："
        Me.lblJEducation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJPosition
        '
        Me.pnlJPosition.Controls.Add(Me.txtJPosition)
        Me.pnlJPosition.Controls.Add(Me.lblJPosition)
        Me.pnlJPosition.Location = New System.Drawing.Point(222, 67)
        Me.pnlJPosition.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJPosition.Name = "pnlJPosition"
        Me.pnlJPosition.Size = New System.Drawing.Size(180, 21)
        Me.pnlJPosition.TabIndex = 66
        Me.pnlJPosition.Visible = False
        '
        'txtJPosition
        '
        Me.txtJPosition.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJPosition.Location = New System.Drawing.Point(80, 0)
        Me.txtJPosition.MaxLength = 20
        Me.txtJPosition.Name = "txtJPosition"
        Me.txtJPosition.Size = New System.Drawing.Size(100, 21)
        Me.txtJPosition.TabIndex = 54
        '
        'lblJPosition
        '
        Me.lblJPosition.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJPosition.Location = New System.Drawing.Point(0, 0)
        Me.lblJPosition.Name = "lblJPosition"
        Me.lblJPosition.Size = New System.Drawing.Size(80, 21)
        Me.lblJPosition.TabIndex = 53
        Me.lblJPosition.Text = "职位："
        Me.lblJPosition.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJUseState
        '
        Me.pnlJUseState.Controls.Add(Me.cmbJUseState)
        Me.pnlJUseState.Controls.Add(Me.lblJUseState)
        Me.pnlJUseState.Location = New System.Drawing.Point(14, 67)
        Me.pnlJUseState.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJUseState.Name = "pnlJUseState"
        Me.pnlJUseState.Size = New System.Drawing.Size(180, 21)
        Me.pnlJUseState.TabIndex = 67
        Me.pnlJUseState.Visible = False
        '
        'cmbJUseState
        '
        Me.cmbJUseState.BackColor = System.Drawing.SystemColors.Window
        Me.cmbJUseState.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmbJUseState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJUseState.ItemHeight = 12
        Me.cmbJUseState.Items.AddRange(New Object() {"到职", "离职", "未到职", "试用", "实习"})
        Me.cmbJUseState.Location = New System.Drawing.Point(80, 0)
        Me.cmbJUseState.Name = "cmbJUseState"
        Me.cmbJUseState.Size = New System.Drawing.Size(100, 20)
        Me.cmbJUseState.TabIndex = 54
        '
        'lblJUseState
        '
        Me.lblJUseState.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJUseState.Location = New System.Drawing.Point(0, 0)
        Me.lblJUseState.Name = "lblJUseState"
        Me.lblJUseState.Size = New System.Drawing.Size(80, 21)
        Me.lblJUseState.TabIndex = 53
        Me.lblJUseState.Text = "当前状态："
        Me.lblJUseState.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJMemCardCode
        '
        Me.pnlJMemCardCode.Controls.Add(Me.txtJMemCardCode)
        Me.pnlJMemCardCode.Controls.Add(Me.lblJMemCardCode)
        Me.pnlJMemCardCode.Location = New System.Drawing.Point(14, 36)
        Me.pnlJMemCardCode.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJMemCardCode.Name = "pnlJMemCardCode"
        Me.pnlJMemCardCode.Size = New System.Drawing.Size(180, 21)
        Me.pnlJMemCardCode.TabIndex = 76
        Me.pnlJMemCardCode.Visible = False
        '
        'txtJMemCardCode
        '
        Me.txtJMemCardCode.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJMemCardCode.Location = New System.Drawing.Point(80, 0)
        Me.txtJMemCardCode.Name = "txtJMemCardCode"
        Me.txtJMemCardCode.Size = New System.Drawing.Size(100, 21)
        Me.txtJMemCardCode.TabIndex = 1
        '
        'lblJMemCardCode
        '
        Me.lblJMemCardCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJMemCardCode.Location = New System.Drawing.Point(0, 0)
        Me.lblJMemCardCode.Name = "lblJMemCardCode"
        Me.lblJMemCardCode.Size = New System.Drawing.Size(80, 21)
        Me.lblJMemCardCode.TabIndex = 0
        Me.lblJMemCardCode.Text = "会员编码："
        Me.lblJMemCardCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlImportCon
        '
        Me.pnlImportCon.Controls.Add(Me.cmbImportCon)
        Me.pnlImportCon.Controls.Add(Me.lblImportCon)
        Me.pnlImportCon.Location = New System.Drawing.Point(222, 5)
        Me.pnlImportCon.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlImportCon.Name = "pnlImportCon"
        Me.pnlImportCon.Size = New System.Drawing.Size(180, 21)
        Me.pnlImportCon.TabIndex = 77
        Me.pnlImportCon.Visible = False
        '
        'cmbImportCon
        '
        Me.cmbImportCon.BackColor = System.Drawing.SystemColors.Window
        Me.cmbImportCon.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmbImportCon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImportCon.ItemHeight = 12
        Me.cmbImportCon.Items.AddRange(New Object() {"库存非零货品", "使用过货品"})
        Me.cmbImportCon.Location = New System.Drawing.Point(80, 0)
        Me.cmbImportCon.Name = "cmbImportCon"
        Me.cmbImportCon.Size = New System.Drawing.Size(100, 20)
        Me.cmbImportCon.TabIndex = 54
        '
        'lblImportCon
        '
        Me.lblImportCon.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblImportCon.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblImportCon.Location = New System.Drawing.Point(0, 0)
        Me.lblImportCon.Name = "lblImportCon"
        Me.lblImportCon.Size = New System.Drawing.Size(80, 21)
        Me.lblImportCon.TabIndex = 43
        Me.lblImportCon.Text = "导入条件："
        Me.lblImportCon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJBillDate1
        '
        Me.pnlJBillDate1.Controls.Add(Me.dtpJBillDate2)
        Me.pnlJBillDate1.Controls.Add(Me.lblJBillDate2)
        Me.pnlJBillDate1.Controls.Add(Me.dtpJBillDate1)
        Me.pnlJBillDate1.Controls.Add(Me.lblJBillDate1)
        Me.pnlJBillDate1.Location = New System.Drawing.Point(14, 687)
        Me.pnlJBillDate1.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJBillDate1.Name = "pnlJBillDate1"
        Me.pnlJBillDate1.Size = New System.Drawing.Size(388, 22)
        Me.pnlJBillDate1.TabIndex = 88
        Me.pnlJBillDate1.Visible = False
        '
        'dtpJBillDate2
        '
        Me.dtpJBillDate2.CalendarFont = New System.Drawing.Font("宋体", 9.0!)
        Me.dtpJBillDate2.CustomFormat = "yyyy-MM-dd"
        Me.dtpJBillDate2.Dock = System.Windows.Forms.DockStyle.Left
        Me.dtpJBillDate2.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtpJBillDate2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.dtpJBillDate2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpJBillDate2.Location = New System.Drawing.Point(288, 0)
        Me.dtpJBillDate2.Name = "dtpJBillDate2"
        Me.dtpJBillDate2.Size = New System.Drawing.Size(100, 21)
        Me.dtpJBillDate2.TabIndex = 1
        '
        'lblJBillDate2
        '
        Me.lblJBillDate2.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJBillDate2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJBillDate2.Location = New System.Drawing.Point(180, 0)
        Me.lblJBillDate2.Name = "lblJBillDate2"
        Me.lblJBillDate2.Size = New System.Drawing.Size(108, 22)
        Me.lblJBillDate2.TabIndex = 0
        Me.lblJBillDate2.Text = "至"
        Me.lblJBillDate2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtpJBillDate1
        '
        Me.dtpJBillDate1.CalendarFont = New System.Drawing.Font("宋体", 9.0!)
        Me.dtpJBillDate1.CustomFormat = "yyyy-MM-dd"
        Me.dtpJBillDate1.Dock = System.Windows.Forms.DockStyle.Left
        Me.dtpJBillDate1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.dtpJBillDate1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpJBillDate1.Location = New System.Drawing.Point(80, 0)
        Me.dtpJBillDate1.Name = "dtpJBillDate1"
        Me.dtpJBillDate1.Size = New System.Drawing.Size(100, 21)
        Me.dtpJBillDate1.TabIndex = 1
        '
        'lblJBillDate1
        '
        Me.lblJBillDate1.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJBillDate1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJBillDate1.Location = New System.Drawing.Point(0, 0)
        Me.lblJBillDate1.Name = "lblJBillDate1"
        Me.lblJBillDate1.Size = New System.Drawing.Size(80, 22)
        Me.lblJBillDate1.TabIndex = 0
        Me.lblJBillDate1.Text = "日    期："
        Me.lblJBillDate1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlCondition
        '
        Me.pnlCondition.BackColor = System.Drawing.Color.Transparent
        Me.pnlCondition.Controls.Add(Me.pnlJCode)
        Me.pnlCondition.Controls.Add(Me.pnlImportCon)
        Me.pnlCondition.Controls.Add(Me.pnlJMemCardCode)
        Me.pnlCondition.Controls.Add(Me.pnlJName)
        Me.pnlCondition.Controls.Add(Me.pnlJUseState)
        Me.pnlCondition.Controls.Add(Me.pnlJPosition)
        Me.pnlCondition.Controls.Add(Me.pnlJEducation)
        Me.pnlCondition.Controls.Add(Me.pnlJMainProductsMark)
        Me.pnlCondition.Controls.Add(Me.pnlGoodsState)
        Me.pnlCondition.Controls.Add(Me.pnlClientPropertiesID)
        Me.pnlCondition.Controls.Add(Me.pnlSex)
        Me.pnlCondition.Controls.Add(Me.pnlJSeasonID)
        Me.pnlCondition.Controls.Add(Me.pnlJBrandID)
        Me.pnlCondition.Controls.Add(Me.pnlJGoodsClassID)
        Me.pnlCondition.Controls.Add(Me.pnlJStateID)
        Me.pnlCondition.Controls.Add(Me.pnlJStockOverZero)
        Me.pnlCondition.Controls.Add(Me.pnlJStockID)
        Me.pnlCondition.Controls.Add(Me.pnlJAreaID)
        Me.pnlCondition.Controls.Add(Me.pnlJSupClientID)
        Me.pnlCondition.Controls.Add(Me.pnlJSupClientType)
        Me.pnlCondition.Controls.Add(Me.pnlJSecondDeptID)
        Me.pnlCondition.Controls.Add(Me.pnlJDeptID)
        Me.pnlCondition.Controls.Add(Me.pnlJClassID)
        Me.pnlCondition.Controls.Add(Me.pnlJDrawingNumber)
        Me.pnlCondition.Controls.Add(Me.pnlJMBarCode)
        Me.pnlCondition.Controls.Add(Me.pnlJPyCode)
        Me.pnlCondition.Controls.Add(Me.pnlJBarCode)
        Me.pnlCondition.Controls.Add(Me.pnlJModel)
        Me.pnlCondition.Controls.Add(Me.pnlJClassName3)
        Me.pnlCondition.Controls.Add(Me.pnlJClassName2)
        Me.pnlCondition.Controls.Add(Me.pnlJClassCode)
        Me.pnlCondition.Controls.Add(Me.pnlJGoodsName)
        Me.pnlCondition.Controls.Add(Me.pnlJGoodsCode)
        Me.pnlCondition.Controls.Add(Me.pnlJServiceName)
        Me.pnlCondition.Controls.Add(Me.pnlJServiceCode)
        Me.pnlCondition.Controls.Add(Me.pnlJCardCode)
        Me.pnlCondition.Controls.Add(Me.pnlJAssetCode)
        Me.pnlCondition.Controls.Add(Me.pnlJAssetName)
        Me.pnlCondition.Controls.Add(Me.pnlJFixClassID)
        Me.pnlCondition.Controls.Add(Me.pnlJUseStateID)
        Me.pnlCondition.Controls.Add(Me.pnlJDepreciationMethod)
        Me.pnlCondition.Controls.Add(Me.pnlJAddType)
        Me.pnlCondition.Controls.Add(Me.pnlJProductPlace)
        Me.pnlCondition.Controls.Add(Me.pnlJUseDeptID)
        Me.pnlCondition.Controls.Add(Me.pnlJBillDate1)
        Me.pnlCondition.Controls.Add(Me.pnlJDataType)
        Me.pnlCondition.Controls.Add(Me.pnlJIdentityCode)
        Me.pnlCondition.Controls.Add(Me.pnlJTele)
        Me.pnlCondition.Controls.Add(Me.pnlJMobileNumber)
        Me.pnlCondition.Controls.Add(Me.pnlJQQNumber)
        Me.pnlCondition.Controls.Add(Me.pnlJBankAccount)
        Me.pnlCondition.Controls.Add(Me.pnlJTaxCode)
        Me.pnlCondition.Controls.Add(Me.pnlJArtPerson)
        Me.pnlCondition.Controls.Add(Me.pnlJContact)
        Me.pnlCondition.Controls.Add(Me.pnlJGroupCode)
        Me.pnlCondition.Controls.Add(Me.pnlJSpeciality)
        Me.pnlCondition.Controls.Add(Me.pnlJPublicist)
        Me.pnlCondition.Controls.Add(Me.pnlJAcademy)
        Me.pnlCondition.Controls.Add(Me.pnlJBirthDayPlace)
        Me.pnlCondition.Controls.Add(Me.pnlJEnterDaten)
        Me.pnlCondition.Location = New System.Drawing.Point(22, 13)
        Me.pnlCondition.Name = "pnlCondition"
        Me.pnlCondition.Size = New System.Drawing.Size(419, 971)
        Me.pnlCondition.TabIndex = 3
        '
        'pnlJDataType
        '
        Me.pnlJDataType.Controls.Add(Me.cmbJDataType)
        Me.pnlJDataType.Controls.Add(Me.lblJDataType)
        Me.pnlJDataType.Location = New System.Drawing.Point(14, 719)
        Me.pnlJDataType.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJDataType.Name = "pnlJDataType"
        Me.pnlJDataType.Size = New System.Drawing.Size(180, 21)
        Me.pnlJDataType.TabIndex = 89
        Me.pnlJDataType.Visible = False
        '
        'cmbJDataType
        '
        Me.cmbJDataType.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmbJDataType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJDataType.FormattingEnabled = True
        Me.cmbJDataType.Items.AddRange(New Object() {"资产减少", "资产变动", "资产增加"})
        Me.cmbJDataType.Location = New System.Drawing.Point(80, 0)
        Me.cmbJDataType.Margin = New System.Windows.Forms.Padding(0)
        Me.cmbJDataType.Name = "cmbJDataType"
        Me.cmbJDataType.Size = New System.Drawing.Size(100, 20)
        Me.cmbJDataType.TabIndex = 91
        '
        'lblJDataType
        '
        Me.lblJDataType.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJDataType.Location = New System.Drawing.Point(0, 0)
        Me.lblJDataType.Name = "lblJDataType"
        Me.lblJDataType.Size = New System.Drawing.Size(80, 21)
        Me.lblJDataType.TabIndex = 90
        Me.lblJDataType.Text = "变动类型："
        Me.lblJDataType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJIdentityCode
        '
        Me.pnlJIdentityCode.Controls.Add(Me.txtJIdentityCode)
        Me.pnlJIdentityCode.Controls.Add(Me.lblJIdentityCode)
        Me.pnlJIdentityCode.Location = New System.Drawing.Point(222, 719)
        Me.pnlJIdentityCode.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJIdentityCode.Name = "pnlJIdentityCode"
        Me.pnlJIdentityCode.Size = New System.Drawing.Size(180, 21)
        Me.pnlJIdentityCode.TabIndex = 90
        Me.pnlJIdentityCode.Visible = False
        '
        'txtJIdentityCode
        '
        Me.txtJIdentityCode.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJIdentityCode.Location = New System.Drawing.Point(80, 0)
        Me.txtJIdentityCode.Name = "txtJIdentityCode"
        Me.txtJIdentityCode.Size = New System.Drawing.Size(100, 21)
        Me.txtJIdentityCode.TabIndex = 1
        '
        'lblJIdentityCode
        '
        Me.lblJIdentityCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJIdentityCode.Location = New System.Drawing.Point(0, 0)
        Me.lblJIdentityCode.Name = "lblJIdentityCode"
        Me.lblJIdentityCode.Size = New System.Drawing.Size(80, 21)
        Me.lblJIdentityCode.TabIndex = 0
        Me.lblJIdentityCode.Text = "身份证号："
        Me.lblJIdentityCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJTele
        '
        Me.pnlJTele.Controls.Add(Me.txtJTele)
        Me.pnlJTele.Controls.Add(Me.lblJTele)
        Me.pnlJTele.Location = New System.Drawing.Point(14, 750)
        Me.pnlJTele.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJTele.Name = "pnlJTele"
        Me.pnlJTele.Size = New System.Drawing.Size(180, 21)
        Me.pnlJTele.TabIndex = 91
        Me.pnlJTele.Visible = False
        '
        'txtJTele
        '
        Me.txtJTele.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJTele.Location = New System.Drawing.Point(80, 0)
        Me.txtJTele.Name = "txtJTele"
        Me.txtJTele.Size = New System.Drawing.Size(100, 21)
        Me.txtJTele.TabIndex = 1
        '
        'lblJTele
        '
        Me.lblJTele.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJTele.Location = New System.Drawing.Point(0, 0)
        Me.lblJTele.Name = "lblJTele"
        Me.lblJTele.Size = New System.Drawing.Size(80, 21)
        Me.lblJTele.TabIndex = 0
        Me.lblJTele.Text = "联系电话："
        Me.lblJTele.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJMobileNumber
        '
        Me.pnlJMobileNumber.Controls.Add(Me.txtJMobileNumber)
        Me.pnlJMobileNumber.Controls.Add(Me.lblJMobileNumber)
        Me.pnlJMobileNumber.Location = New System.Drawing.Point(222, 750)
        Me.pnlJMobileNumber.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJMobileNumber.Name = "pnlJMobileNumber"
        Me.pnlJMobileNumber.Size = New System.Drawing.Size(180, 21)
        Me.pnlJMobileNumber.TabIndex = 92
        Me.pnlJMobileNumber.Visible = False
        '
        'txtJMobileNumber
        '
        Me.txtJMobileNumber.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJMobileNumber.Location = New System.Drawing.Point(80, 0)
        Me.txtJMobileNumber.Name = "txtJMobileNumber"
        Me.txtJMobileNumber.Size = New System.Drawing.Size(100, 21)
        Me.txtJMobileNumber.TabIndex = 1
        '
        'lblJMobileNumber
        '
        Me.lblJMobileNumber.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJMobileNumber.Location = New System.Drawing.Point(0, 0)
        Me.lblJMobileNumber.Name = "lblJMobileNumber"
        Me.lblJMobileNumber.Size = New System.Drawing.Size(80, 21)
        Me.lblJMobileNumber.TabIndex = 0
        Me.lblJMobileNumber.Text = "手机："
        Me.lblJMobileNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJQQNumber
        '
        Me.pnlJQQNumber.Controls.Add(Me.txtJQQNumber)
        Me.pnlJQQNumber.Controls.Add(Me.lblJQQNumber)
        Me.pnlJQQNumber.Location = New System.Drawing.Point(14, 781)
        Me.pnlJQQNumber.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJQQNumber.Name = "pnlJQQNumber"
        Me.pnlJQQNumber.Size = New System.Drawing.Size(180, 21)
        Me.pnlJQQNumber.TabIndex = 93
        Me.pnlJQQNumber.Visible = False
        '
        'txtJQQNumber
        '
        Me.txtJQQNumber.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJQQNumber.Location = New System.Drawing.Point(80, 0)
        Me.txtJQQNumber.Name = "txtJQQNumber"
        Me.txtJQQNumber.Size = New System.Drawing.Size(100, 21)
        Me.txtJQQNumber.TabIndex = 1
        '
        'lblJQQNumber
        '
        Me.lblJQQNumber.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJQQNumber.Location = New System.Drawing.Point(0, 0)
        Me.lblJQQNumber.Name = "lblJQQNumber"
        Me.lblJQQNumber.Size = New System.Drawing.Size(80, 21)
        Me.lblJQQNumber.TabIndex = 0
        Me.lblJQQNumber.Text = "QQ："
        Me.lblJQQNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJBankAccount
        '
        Me.pnlJBankAccount.Controls.Add(Me.txtJBankAccount)
        Me.pnlJBankAccount.Controls.Add(Me.lblJBankAccount)
        Me.pnlJBankAccount.Location = New System.Drawing.Point(222, 781)
        Me.pnlJBankAccount.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJBankAccount.Name = "pnlJBankAccount"
        Me.pnlJBankAccount.Size = New System.Drawing.Size(180, 21)
        Me.pnlJBankAccount.TabIndex = 94
        Me.pnlJBankAccount.Visible = False
        '
        'txtJBankAccount
        '
        Me.txtJBankAccount.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJBankAccount.Location = New System.Drawing.Point(80, 0)
        Me.txtJBankAccount.Name = "txtJBankAccount"
        Me.txtJBankAccount.Size = New System.Drawing.Size(100, 21)
        Me.txtJBankAccount.TabIndex = 1
        '
        'lblJBankAccount
        '
        Me.lblJBankAccount.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJBankAccount.Location = New System.Drawing.Point(0, 0)
        Me.lblJBankAccount.Name = "lblJBankAccount"
        Me.lblJBankAccount.Size = New System.Drawing.Size(80, 21)
        Me.lblJBankAccount.TabIndex = 0
        Me.lblJBankAccount.Text = "账号："
        Me.lblJBankAccount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJTaxCode
        '
        Me.pnlJTaxCode.Controls.Add(Me.txtJTaxCode)
        Me.pnlJTaxCode.Controls.Add(Me.lblJTaxCode)
        Me.pnlJTaxCode.Location = New System.Drawing.Point(14, 812)
        Me.pnlJTaxCode.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJTaxCode.Name = "pnlJTaxCode"
        Me.pnlJTaxCode.Size = New System.Drawing.Size(180, 21)
        Me.pnlJTaxCode.TabIndex = 95
        Me.pnlJTaxCode.Visible = False
        '
        'txtJTaxCode
        '
        Me.txtJTaxCode.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJTaxCode.Location = New System.Drawing.Point(80, 0)
        Me.txtJTaxCode.Name = "txtJTaxCode"
        Me.txtJTaxCode.Size = New System.Drawing.Size(100, 21)
        Me.txtJTaxCode.TabIndex = 1
        '
        'lblJTaxCode
        '
        Me.lblJTaxCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJTaxCode.Location = New System.Drawing.Point(0, 0)
        Me.lblJTaxCode.Name = "lblJTaxCode"
        Me.lblJTaxCode.Size = New System.Drawing.Size(80, 21)
        Me.lblJTaxCode.TabIndex = 0
        Me.lblJTaxCode.Text = "税号："
        Me.lblJTaxCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJArtPerson
        '
        Me.pnlJArtPerson.Controls.Add(Me.txtJArtPerson)
        Me.pnlJArtPerson.Controls.Add(Me.lblJArtPerson)
        Me.pnlJArtPerson.Location = New System.Drawing.Point(222, 812)
        Me.pnlJArtPerson.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJArtPerson.Name = "pnlJArtPerson"
        Me.pnlJArtPerson.Size = New System.Drawing.Size(180, 21)
        Me.pnlJArtPerson.TabIndex = 96
        Me.pnlJArtPerson.Visible = False
        '
        'txtJArtPerson
        '
        Me.txtJArtPerson.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJArtPerson.Location = New System.Drawing.Point(80, 0)
        Me.txtJArtPerson.Name = "txtJArtPerson"
        Me.txtJArtPerson.Size = New System.Drawing.Size(100, 21)
        Me.txtJArtPerson.TabIndex = 1
        '
        'lblJArtPerson
        '
        Me.lblJArtPerson.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJArtPerson.Location = New System.Drawing.Point(0, 0)
        Me.lblJArtPerson.Name = "lblJArtPerson"
        Me.lblJArtPerson.Size = New System.Drawing.Size(80, 21)
        Me.lblJArtPerson.TabIndex = 0
        Me.lblJArtPerson.Text = "法人代表："
        Me.lblJArtPerson.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJContact
        '
        Me.pnlJContact.Controls.Add(Me.txtJContact)
        Me.pnlJContact.Controls.Add(Me.lblJContact)
        Me.pnlJContact.Location = New System.Drawing.Point(14, 843)
        Me.pnlJContact.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJContact.Name = "pnlJContact"
        Me.pnlJContact.Size = New System.Drawing.Size(180, 21)
        Me.pnlJContact.TabIndex = 97
        Me.pnlJContact.Visible = False
        '
        'txtJContact
        '
        Me.txtJContact.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJContact.Location = New System.Drawing.Point(80, 0)
        Me.txtJContact.Name = "txtJContact"
        Me.txtJContact.Size = New System.Drawing.Size(100, 21)
        Me.txtJContact.TabIndex = 1
        '
        'lblJContact
        '
        Me.lblJContact.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJContact.Location = New System.Drawing.Point(0, 0)
        Me.lblJContact.Name = "lblJContact"
        Me.lblJContact.Size = New System.Drawing.Size(80, 21)
        Me.lblJContact.TabIndex = 0
        Me.lblJContact.Text = "联系人："
        Me.lblJContact.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJGroupCode
        '
        Me.pnlJGroupCode.Controls.Add(Me.txtJGroupCode)
        Me.pnlJGroupCode.Controls.Add(Me.lblJGroupCode)
        Me.pnlJGroupCode.Location = New System.Drawing.Point(222, 843)
        Me.pnlJGroupCode.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJGroupCode.Name = "pnlJGroupCode"
        Me.pnlJGroupCode.Size = New System.Drawing.Size(180, 21)
        Me.pnlJGroupCode.TabIndex = 98
        Me.pnlJGroupCode.Visible = False
        '
        'txtJGroupCode
        '
        Me.txtJGroupCode.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJGroupCode.Location = New System.Drawing.Point(80, 0)
        Me.txtJGroupCode.MaxLength = 20
        Me.txtJGroupCode.Name = "txtJGroupCode"
        Me.txtJGroupCode.Size = New System.Drawing.Size(100, 21)
        Me.txtJGroupCode.TabIndex = 54
        '
        'lblJGroupCode
        '
        Me.lblJGroupCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJGroupCode.Location = New System.Drawing.Point(0, 0)
        Me.lblJGroupCode.Name = "lblJGroupCode"
        Me.lblJGroupCode.Size = New System.Drawing.Size(80, 21)
        Me.lblJGroupCode.TabIndex = 53
        Me.lblJGroupCode.Text = "导入组号："
        Me.lblJGroupCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJSpeciality
        '
        Me.pnlJSpeciality.Controls.Add(Me.txtJSpeciality)
        Me.pnlJSpeciality.Controls.Add(Me.lblJSpeciality)
        Me.pnlJSpeciality.Location = New System.Drawing.Point(14, 874)
        Me.pnlJSpeciality.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJSpeciality.Name = "pnlJSpeciality"
        Me.pnlJSpeciality.Size = New System.Drawing.Size(180, 21)
        Me.pnlJSpeciality.TabIndex = 99
        Me.pnlJSpeciality.Visible = False
        '
        'txtJSpeciality
        '
        Me.txtJSpeciality.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJSpeciality.Location = New System.Drawing.Point(80, 0)
        Me.txtJSpeciality.Name = "txtJSpeciality"
        Me.txtJSpeciality.Size = New System.Drawing.Size(100, 21)
        Me.txtJSpeciality.TabIndex = 1
        '
        'lblJSpeciality
        '
        Me.lblJSpeciality.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJSpeciality.Location = New System.Drawing.Point(0, 0)
        Me.lblJSpeciality.Name = "lblJSpeciality"
        Me.lblJSpeciality.Size = New System.Drawing.Size(80, 21)
        Me.lblJSpeciality.TabIndex = 0
        Me.lblJSpeciality.Text = "专业："
        Me.lblJSpeciality.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJPublicist
        '
        Me.pnlJPublicist.Controls.Add(Me.txtJPublicist)
        Me.pnlJPublicist.Controls.Add(Me.lblJPublicist)
        Me.pnlJPublicist.Location = New System.Drawing.Point(222, 874)
        Me.pnlJPublicist.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJPublicist.Name = "pnlJPublicist"
        Me.pnlJPublicist.Size = New System.Drawing.Size(180, 21)
        Me.pnlJPublicist.TabIndex = 100
        Me.pnlJPublicist.Visible = False
        '
        'txtJPublicist
        '
        Me.txtJPublicist.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJPublicist.Location = New System.Drawing.Point(80, 0)
        Me.txtJPublicist.MaxLength = 20
        Me.txtJPublicist.Name = "txtJPublicist"
        Me.txtJPublicist.Size = New System.Drawing.Size(100, 21)
        Me.txtJPublicist.TabIndex = 54
        '
        'lblJPublicist
        '
        Me.lblJPublicist.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJPublicist.Location = New System.Drawing.Point(0, 0)
        Me.lblJPublicist.Name = "lblJPublicist"
        Me.lblJPublicist.Size = New System.Drawing.Size(80, 21)
        Me.lblJPublicist.TabIndex = 53
        Me.lblJPublicist.Text = "政治面貌："
        Me.lblJPublicist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJAcademy
        '
        Me.pnlJAcademy.Controls.Add(Me.txtJAcademy)
        Me.pnlJAcademy.Controls.Add(Me.lblJAcademy)
        Me.pnlJAcademy.Location = New System.Drawing.Point(14, 905)
        Me.pnlJAcademy.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJAcademy.Name = "pnlJAcademy"
        Me.pnlJAcademy.Size = New System.Drawing.Size(180, 21)
        Me.pnlJAcademy.TabIndex = 100
        Me.pnlJAcademy.Visible = False
        '
        'txtJAcademy
        '
        Me.txtJAcademy.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJAcademy.Location = New System.Drawing.Point(80, 0)
        Me.txtJAcademy.Name = "txtJAcademy"
        Me.txtJAcademy.Size = New System.Drawing.Size(100, 21)
        Me.txtJAcademy.TabIndex = 1
        '
        'lblJAcademy
        '
        Me.lblJAcademy.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJAcademy.Location = New System.Drawing.Point(0, 0)
        Me.lblJAcademy.Name = "lblJAcademy"
        Me.lblJAcademy.Size = New System.Drawing.Size(80, 21)
        Me.lblJAcademy.TabIndex = 0
        Me.lblJAcademy.Text = "毕业学院："
        Me.lblJAcademy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJBirthDayPlace
        '
        Me.pnlJBirthDayPlace.Controls.Add(Me.txtJBirthDayPlace)
        Me.pnlJBirthDayPlace.Controls.Add(Me.lbllblJBirthDayPlace)
        Me.pnlJBirthDayPlace.Location = New System.Drawing.Point(222, 905)
        Me.pnlJBirthDayPlace.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJBirthDayPlace.Name = "pnlJBirthDayPlace"
        Me.pnlJBirthDayPlace.Size = New System.Drawing.Size(180, 21)
        Me.pnlJBirthDayPlace.TabIndex = 102
        Me.pnlJBirthDayPlace.Visible = False
        '
        'txtJBirthDayPlace
        '
        Me.txtJBirthDayPlace.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtJBirthDayPlace.Location = New System.Drawing.Point(80, 0)
        Me.txtJBirthDayPlace.MaxLength = 20
        Me.txtJBirthDayPlace.Name = "txtJBirthDayPlace"
        Me.txtJBirthDayPlace.Size = New System.Drawing.Size(100, 21)
        Me.txtJBirthDayPlace.TabIndex = 54
        '
        'lbllblJBirthDayPlace
        '
        Me.lbllblJBirthDayPlace.Dock = System.Windows.Forms.DockStyle.Left
        Me.lbllblJBirthDayPlace.Location = New System.Drawing.Point(0, 0)
        Me.lbllblJBirthDayPlace.Name = "lbllblJBirthDayPlace"
        Me.lbllblJBirthDayPlace.Size = New System.Drawing.Size(80, 21)
        Me.lbllblJBirthDayPlace.TabIndex = 53
        Me.lbllblJBirthDayPlace.Text = "出生地："
        Me.lbllblJBirthDayPlace.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlJEnterDaten
        '
        Me.pnlJEnterDaten.Controls.Add(Me.dptJEnterDaten2)
        Me.pnlJEnterDaten.Controls.Add(Me.Label1)
        Me.pnlJEnterDaten.Controls.Add(Me.dptJEnterDaten1)
        Me.pnlJEnterDaten.Controls.Add(Me.lblJEnterDaten)
        Me.pnlJEnterDaten.Location = New System.Drawing.Point(14, 936)
        Me.pnlJEnterDaten.Margin = New System.Windows.Forms.Padding(14, 5, 14, 5)
        Me.pnlJEnterDaten.Name = "pnlJEnterDaten"
        Me.pnlJEnterDaten.Size = New System.Drawing.Size(388, 21)
        Me.pnlJEnterDaten.TabIndex = 103
        Me.pnlJEnterDaten.Visible = False
        '
        'dptJEnterDaten2
        '
        Me.dptJEnterDaten2.CalendarFont = New System.Drawing.Font("宋体", 9.0!)
        Me.dptJEnterDaten2.CustomFormat = "yyyy-MM-dd"
        Me.dptJEnterDaten2.Dock = System.Windows.Forms.DockStyle.Left
        Me.dptJEnterDaten2.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dptJEnterDaten2.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.dptJEnterDaten2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dptJEnterDaten2.Location = New System.Drawing.Point(288, 0)
        Me.dptJEnterDaten2.Name = "dptJEnterDaten2"
        Me.dptJEnterDaten2.Size = New System.Drawing.Size(100, 21)
        Me.dptJEnterDaten2.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(180, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 21)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "至"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dptJEnterDaten1
        '
        Me.dptJEnterDaten1.CalendarFont = New System.Drawing.Font("宋体", 9.0!)
        Me.dptJEnterDaten1.CustomFormat = "yyyy-MM-dd"
        Me.dptJEnterDaten1.Dock = System.Windows.Forms.DockStyle.Left
        Me.dptJEnterDaten1.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.dptJEnterDaten1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dptJEnterDaten1.Location = New System.Drawing.Point(80, 0)
        Me.dptJEnterDaten1.Name = "dptJEnterDaten1"
        Me.dptJEnterDaten1.Size = New System.Drawing.Size(100, 21)
        Me.dptJEnterDaten1.TabIndex = 2
        Me.dptJEnterDaten1.Value = New Date(1990, 1, 1, 11, 19, 0, 0)
        '
        'lblJEnterDaten
        '
        Me.lblJEnterDaten.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblJEnterDaten.Location = New System.Drawing.Point(0, 0)
        Me.lblJEnterDaten.Name = "lblJEnterDaten"
        Me.lblJEnterDaten.Size = New System.Drawing.Size(80, 21)
        Me.lblJEnterDaten.TabIndex = 0
        Me.lblJEnterDaten.Text = "入职时间："
        Me.lblJEnterDaten.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BasicDataSeekForm
        '
        Me.ClientSize = New System.Drawing.Size(497, 630)
        Me.Controls.Add(Me.pnlCondition)
        Me.Controls.Add(Me.pnlBtn)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BasicDataSeekForm"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "请输入查询条件"
        Me.Controls.SetChildIndex(Me.pnlBtn, 0)
        Me.Controls.SetChildIndex(Me.pnlCondition, 0)
        Me.Controls.SetChildIndex(Me.tlbUISupport, 0)
        Me.pnlJCode.ResumeLayout(False)
        Me.pnlJCode.PerformLayout()
        Me.pnlJName.ResumeLayout(False)
        Me.pnlJName.PerformLayout()
        Me.pnlJDeptID.ResumeLayout(False)
        Me.pnlJDeptID.PerformLayout()
        Me.pnlJClassID.ResumeLayout(False)
        Me.pnlJClassID.PerformLayout()
        Me.pnlJModel.ResumeLayout(False)
        Me.pnlJModel.PerformLayout()
        Me.pnlJSupClientID.ResumeLayout(False)
        Me.pnlJSupClientID.PerformLayout()
        Me.pnlJAreaID.ResumeLayout(False)
        Me.pnlJAreaID.PerformLayout()
        Me.pnlJBarCode.ResumeLayout(False)
        Me.pnlJBarCode.PerformLayout()
        Me.pnlJStockID.ResumeLayout(False)
        Me.pnlJStockID.PerformLayout()
        Me.pnlJStockOverZero.ResumeLayout(False)
        Me.pnlJStockOverZero.PerformLayout()
        Me.pnlJSupClientType.ResumeLayout(False)
        Me.pnlOKCacel.ResumeLayout(False)
        Me.pnlBtn.ResumeLayout(False)
        Me.pnlJUseDeptID.ResumeLayout(False)
        Me.pnlJUseDeptID.PerformLayout()
        Me.pnlJProductPlace.ResumeLayout(False)
        Me.pnlJProductPlace.PerformLayout()
        Me.pnlJAddType.ResumeLayout(False)
        Me.pnlJDepreciationMethod.ResumeLayout(False)
        Me.pnlJUseStateID.ResumeLayout(False)
        Me.pnlJUseStateID.PerformLayout()
        Me.pnlJFixClassID.ResumeLayout(False)
        Me.pnlJFixClassID.PerformLayout()
        Me.pnlJAssetName.ResumeLayout(False)
        Me.pnlJAssetName.PerformLayout()
        Me.pnlJAssetCode.ResumeLayout(False)
        Me.pnlJAssetCode.PerformLayout()
        Me.pnlJCardCode.ResumeLayout(False)
        Me.pnlJCardCode.PerformLayout()
        Me.pnlJServiceCode.ResumeLayout(False)
        Me.pnlJServiceCode.PerformLayout()
        Me.pnlJServiceName.ResumeLayout(False)
        Me.pnlJServiceName.PerformLayout()
        Me.pnlJGoodsCode.ResumeLayout(False)
        Me.pnlJGoodsCode.PerformLayout()
        Me.pnlJGoodsName.ResumeLayout(False)
        Me.pnlJGoodsName.PerformLayout()
        Me.pnlJClassCode.ResumeLayout(False)
        Me.pnlJClassCode.PerformLayout()
        Me.pnlJClassName2.ResumeLayout(False)
        Me.pnlJClassName2.PerformLayout()
        Me.pnlJClassName3.ResumeLayout(False)
        Me.pnlJClassName3.PerformLayout()
        Me.pnlJPyCode.ResumeLayout(False)
        Me.pnlJPyCode.PerformLayout()
        Me.pnlJMBarCode.ResumeLayout(False)
        Me.pnlJMBarCode.PerformLayout()
        Me.pnlJDrawingNumber.ResumeLayout(False)
        Me.pnlJDrawingNumber.PerformLayout()
        Me.pnlJSecondDeptID.ResumeLayout(False)
        Me.pnlJSecondDeptID.PerformLayout()
        Me.pnlJStateID.ResumeLayout(False)
        Me.pnlJGoodsClassID.ResumeLayout(False)
        Me.pnlJGoodsClassID.PerformLayout()
        Me.pnlJBrandID.ResumeLayout(False)
        Me.pnlJBrandID.PerformLayout()
        Me.pnlJSeasonID.ResumeLayout(False)
        Me.pnlJSeasonID.PerformLayout()
        Me.pnlSex.ResumeLayout(False)
        Me.pnlClientPropertiesID.ResumeLayout(False)
        Me.pnlGoodsState.ResumeLayout(False)
        Me.pnlJMainProductsMark.ResumeLayout(False)
        Me.pnlJEducation.ResumeLayout(False)
        Me.pnlJPosition.ResumeLayout(False)
        Me.pnlJPosition.PerformLayout()
        Me.pnlJUseState.ResumeLayout(False)
        Me.pnlJMemCardCode.ResumeLayout(False)
        Me.pnlJMemCardCode.PerformLayout()
        Me.pnlImportCon.ResumeLayout(False)
        Me.pnlJBillDate1.ResumeLayout(False)
        Me.pnlCondition.ResumeLayout(False)
        Me.pnlJDataType.ResumeLayout(False)
        Me.pnlJIdentityCode.ResumeLayout(False)
        Me.pnlJIdentityCode.PerformLayout()
        Me.pnlJTele.ResumeLayout(False)
        Me.pnlJTele.PerformLayout()
        Me.pnlJMobileNumber.ResumeLayout(False)
        Me.pnlJMobileNumber.PerformLayout()
        Me.pnlJQQNumber.ResumeLayout(False)
        Me.pnlJQQNumber.PerformLayout()
        Me.pnlJBankAccount.ResumeLayout(False)
        Me.pnlJBankAccount.PerformLayout()
        Me.pnlJTaxCode.ResumeLayout(False)
        Me.pnlJTaxCode.PerformLayout()
        Me.pnlJArtPerson.ResumeLayout(False)
        Me.pnlJArtPerson.PerformLayout()
        Me.pnlJContact.ResumeLayout(False)
        Me.pnlJContact.PerformLayout()
        Me.pnlJGroupCode.ResumeLayout(False)
        Me.pnlJGroupCode.PerformLayout()
        Me.pnlJSpeciality.ResumeLayout(False)
        Me.pnlJSpeciality.PerformLayout()
        Me.pnlJPublicist.ResumeLayout(False)
        Me.pnlJPublicist.PerformLayout()
        Me.pnlJAcademy.ResumeLayout(False)
        Me.pnlJAcademy.PerformLayout()
        Me.pnlJBirthDayPlace.ResumeLayout(False)
        Me.pnlJBirthDayPlace.PerformLayout()
        Me.pnlJEnterDaten.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
