<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportCard
    Inherits SystemShare.ImeForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportCard))
        Me.ofdExcel = New System.Windows.Forms.OpenFileDialog
        Me.pnlBasic = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblMsg = New System.Windows.Forms.Label
        Me.ptbLogo = New System.Windows.Forms.PictureBox
        Me.pnlExcelPara = New System.Windows.Forms.Panel
        Me.lblMsg2 = New System.Windows.Forms.Label
        Me.lblMsg1 = New System.Windows.Forms.Label
        Me.lblSheetName = New System.Windows.Forms.Label
        Me.lblStartToEnd = New System.Windows.Forms.Label
        Me.txtStartToEnd = New System.Windows.Forms.TextBox
        Me.cmbSheetName = New System.Windows.Forms.ComboBox
        Me.pnlMatch = New System.Windows.Forms.Panel
        Me.JInAmt = New System.Windows.Forms.ComboBox
        Me.lblJInAmt = New System.Windows.Forms.Label
        Me.JOutAmt = New System.Windows.Forms.ComboBox
        Me.lblJOutAmt = New System.Windows.Forms.Label
        Me.AmtType = New System.Windows.Forms.ComboBox
        Me.lblAmtType = New System.Windows.Forms.Label
        Me.JCardType = New System.Windows.Forms.ComboBox
        Me.lblJCardType = New System.Windows.Forms.Label
        Me.JAddress = New System.Windows.Forms.ComboBox
        Me.lblJAddress = New System.Windows.Forms.Label
        Me.JMemo = New System.Windows.Forms.ComboBox
        Me.lblJMemo = New System.Windows.Forms.Label
        Me.JEMail = New System.Windows.Forms.ComboBox
        Me.lblJEMail = New System.Windows.Forms.Label
        Me.JBirthday = New System.Windows.Forms.ComboBox
        Me.lblJBirthday = New System.Windows.Forms.Label
        Me.JTele = New System.Windows.Forms.ComboBox
        Me.lblJTele = New System.Windows.Forms.Label
        Me.JSaveCardName = New System.Windows.Forms.ComboBox
        Me.lblJSaveCardName = New System.Windows.Forms.Label
        Me.JIdentityCode = New System.Windows.Forms.ComboBox
        Me.lblJIdentityCode = New System.Windows.Forms.Label
        Me.JPassword = New System.Windows.Forms.ComboBox
        Me.lblJPassword = New System.Windows.Forms.Label
        Me.JEndDate = New System.Windows.Forms.ComboBox
        Me.lblJEndDate = New System.Windows.Forms.Label
        Me.JOpenAmt = New System.Windows.Forms.ComboBox
        Me.lblJOpenAmt = New System.Windows.Forms.Label
        Me.JSaveCardCode = New System.Windows.Forms.ComboBox
        Me.lblJSaveCardCode = New System.Windows.Forms.Label
        Me.JBeginDate = New System.Windows.Forms.ComboBox
        Me.lblJBeginDate = New System.Windows.Forms.Label
        Me.pnlExcelFile = New System.Windows.Forms.Panel
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.txtExcelPathAndName = New System.Windows.Forms.TextBox
        Me.lblExcelPath = New System.Windows.Forms.Label
        Me.pnlBasic.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        CType(Me.ptbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlExcelPara.SuspendLayout()
        Me.pnlMatch.SuspendLayout()
        Me.pnlExcelFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBasic
        '
        Me.pnlBasic.BackColor = System.Drawing.Color.Transparent
        Me.pnlBasic.Controls.Add(Me.btnClose)
        Me.pnlBasic.Controls.Add(Me.btnNext)
        Me.pnlBasic.Controls.Add(Me.btnPrevious)
        Me.pnlBasic.Controls.Add(Me.pnlHeader)
        Me.pnlBasic.Controls.Add(Me.pnlExcelFile)
        Me.pnlBasic.Controls.Add(Me.pnlExcelPara)
        Me.pnlBasic.Controls.Add(Me.pnlMatch)
        Me.pnlBasic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBasic.Location = New System.Drawing.Point(0, 0)
        Me.pnlBasic.Name = "pnlBasic"
        Me.pnlBasic.Size = New System.Drawing.Size(546, 359)
        Me.pnlBasic.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(408, 328)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 64
        Me.btnClose.Text = "关闭"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(296, 328)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 58
        Me.btnNext.Text = "下一步"
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(208, 328)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(75, 23)
        Me.btnPrevious.TabIndex = 57
        Me.btnPrevious.Text = "上一步"
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.SystemColors.Window
        Me.pnlHeader.Controls.Add(Me.Label1)
        Me.pnlHeader.Controls.Add(Me.lblMsg)
        Me.pnlHeader.Controls.Add(Me.ptbLogo)
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(544, 58)
        Me.pnlHeader.TabIndex = 60
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label1.Location = New System.Drawing.Point(0, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(544, 2)
        Me.Label1.TabIndex = 69
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.lblMsg.Location = New System.Drawing.Point(88, 16)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(88, 16)
        Me.lblMsg.TabIndex = 8
        Me.lblMsg.Text = "请选择账套"
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ptbLogo
        '
        Me.ptbLogo.Image = CType(resources.GetObject("ptbLogo.Image"), System.Drawing.Image)
        Me.ptbLogo.Location = New System.Drawing.Point(408, 0)
        Me.ptbLogo.Name = "ptbLogo"
        Me.ptbLogo.Size = New System.Drawing.Size(56, 48)
        Me.ptbLogo.TabIndex = 7
        Me.ptbLogo.TabStop = False
        '
        'pnlExcelPara
        '
        Me.pnlExcelPara.Controls.Add(Me.lblMsg2)
        Me.pnlExcelPara.Controls.Add(Me.lblMsg1)
        Me.pnlExcelPara.Controls.Add(Me.lblSheetName)
        Me.pnlExcelPara.Controls.Add(Me.lblStartToEnd)
        Me.pnlExcelPara.Controls.Add(Me.txtStartToEnd)
        Me.pnlExcelPara.Controls.Add(Me.cmbSheetName)
        Me.pnlExcelPara.Location = New System.Drawing.Point(0, 64)
        Me.pnlExcelPara.Name = "pnlExcelPara"
        Me.pnlExcelPara.Size = New System.Drawing.Size(544, 232)
        Me.pnlExcelPara.TabIndex = 61
        '
        'lblMsg2
        '
        Me.lblMsg2.Location = New System.Drawing.Point(96, 168)
        Me.lblMsg2.Name = "lblMsg2"
        Me.lblMsg2.Size = New System.Drawing.Size(328, 23)
        Me.lblMsg2.TabIndex = 29
        Me.lblMsg2.Text = "注：工作表名不能有前导空格"
        Me.lblMsg2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMsg1
        '
        Me.lblMsg1.Location = New System.Drawing.Point(392, 112)
        Me.lblMsg1.Name = "lblMsg1"
        Me.lblMsg1.Size = New System.Drawing.Size(100, 23)
        Me.lblMsg1.TabIndex = 23
        Me.lblMsg1.Text = "如B4:H8"
        Me.lblMsg1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSheetName
        '
        Me.lblSheetName.Location = New System.Drawing.Point(80, 40)
        Me.lblSheetName.Name = "lblSheetName"
        Me.lblSheetName.Size = New System.Drawing.Size(112, 23)
        Me.lblSheetName.TabIndex = 12
        Me.lblSheetName.Text = "工作表名称："
        Me.lblSheetName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStartToEnd
        '
        Me.lblStartToEnd.BackColor = System.Drawing.Color.Transparent
        Me.lblStartToEnd.Location = New System.Drawing.Point(80, 112)
        Me.lblStartToEnd.Name = "lblStartToEnd"
        Me.lblStartToEnd.Size = New System.Drawing.Size(112, 23)
        Me.lblStartToEnd.TabIndex = 14
        Me.lblStartToEnd.Text = "标题及数据区域："
        Me.lblStartToEnd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtStartToEnd
        '
        Me.txtStartToEnd.Location = New System.Drawing.Point(200, 112)
        Me.txtStartToEnd.Name = "txtStartToEnd"
        Me.txtStartToEnd.Size = New System.Drawing.Size(176, 21)
        Me.txtStartToEnd.TabIndex = 15
        '
        'cmbSheetName
        '
        Me.cmbSheetName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSheetName.ItemHeight = 12
        Me.cmbSheetName.Location = New System.Drawing.Point(200, 40)
        Me.cmbSheetName.Name = "cmbSheetName"
        Me.cmbSheetName.Size = New System.Drawing.Size(176, 20)
        Me.cmbSheetName.TabIndex = 16
        '
        'pnlMatch
        '
        Me.pnlMatch.BackColor = System.Drawing.Color.Transparent
        Me.pnlMatch.Controls.Add(Me.JInAmt)
        Me.pnlMatch.Controls.Add(Me.lblJInAmt)
        Me.pnlMatch.Controls.Add(Me.JOutAmt)
        Me.pnlMatch.Controls.Add(Me.lblJOutAmt)
        Me.pnlMatch.Controls.Add(Me.AmtType)
        Me.pnlMatch.Controls.Add(Me.lblAmtType)
        Me.pnlMatch.Controls.Add(Me.JCardType)
        Me.pnlMatch.Controls.Add(Me.lblJCardType)
        Me.pnlMatch.Controls.Add(Me.JAddress)
        Me.pnlMatch.Controls.Add(Me.lblJAddress)
        Me.pnlMatch.Controls.Add(Me.JMemo)
        Me.pnlMatch.Controls.Add(Me.lblJMemo)
        Me.pnlMatch.Controls.Add(Me.JEMail)
        Me.pnlMatch.Controls.Add(Me.lblJEMail)
        Me.pnlMatch.Controls.Add(Me.JBirthday)
        Me.pnlMatch.Controls.Add(Me.lblJBirthday)
        Me.pnlMatch.Controls.Add(Me.JTele)
        Me.pnlMatch.Controls.Add(Me.lblJTele)
        Me.pnlMatch.Controls.Add(Me.JSaveCardName)
        Me.pnlMatch.Controls.Add(Me.lblJSaveCardName)
        Me.pnlMatch.Controls.Add(Me.JIdentityCode)
        Me.pnlMatch.Controls.Add(Me.lblJIdentityCode)
        Me.pnlMatch.Controls.Add(Me.JPassword)
        Me.pnlMatch.Controls.Add(Me.lblJPassword)
        Me.pnlMatch.Controls.Add(Me.JEndDate)
        Me.pnlMatch.Controls.Add(Me.lblJEndDate)
        Me.pnlMatch.Controls.Add(Me.JOpenAmt)
        Me.pnlMatch.Controls.Add(Me.lblJOpenAmt)
        Me.pnlMatch.Controls.Add(Me.JSaveCardCode)
        Me.pnlMatch.Controls.Add(Me.lblJSaveCardCode)
        Me.pnlMatch.Controls.Add(Me.JBeginDate)
        Me.pnlMatch.Controls.Add(Me.lblJBeginDate)
        Me.pnlMatch.Location = New System.Drawing.Point(0, 48)
        Me.pnlMatch.Name = "pnlMatch"
        Me.pnlMatch.Size = New System.Drawing.Size(544, 272)
        Me.pnlMatch.TabIndex = 56
        '
        'JInAmt
        '
        Me.JInAmt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JInAmt.ItemHeight = 12
        Me.JInAmt.Location = New System.Drawing.Point(128, 240)
        Me.JInAmt.Name = "JInAmt"
        Me.JInAmt.Size = New System.Drawing.Size(120, 20)
        Me.JInAmt.TabIndex = 56
        '
        'lblJInAmt
        '
        Me.lblJInAmt.BackColor = System.Drawing.Color.Transparent
        Me.lblJInAmt.Location = New System.Drawing.Point(8, 240)
        Me.lblJInAmt.Name = "lblJInAmt"
        Me.lblJInAmt.Size = New System.Drawing.Size(112, 23)
        Me.lblJInAmt.TabIndex = 55
        Me.lblJInAmt.Text = "累计充值金额："
        Me.lblJInAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JOutAmt
        '
        Me.JOutAmt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JOutAmt.ItemHeight = 12
        Me.JOutAmt.Location = New System.Drawing.Point(376, 240)
        Me.JOutAmt.Name = "JOutAmt"
        Me.JOutAmt.Size = New System.Drawing.Size(120, 20)
        Me.JOutAmt.TabIndex = 54
        '
        'lblJOutAmt
        '
        Me.lblJOutAmt.BackColor = System.Drawing.Color.Transparent
        Me.lblJOutAmt.Location = New System.Drawing.Point(256, 240)
        Me.lblJOutAmt.Name = "lblJOutAmt"
        Me.lblJOutAmt.Size = New System.Drawing.Size(112, 23)
        Me.lblJOutAmt.TabIndex = 53
        Me.lblJOutAmt.Text = "累计消费金额："
        Me.lblJOutAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AmtType
        '
        Me.AmtType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AmtType.ItemHeight = 12
        Me.AmtType.Items.AddRange(New Object() {"期初金额", "充值-消费"})
        Me.AmtType.Location = New System.Drawing.Point(128, 208)
        Me.AmtType.Name = "AmtType"
        Me.AmtType.Size = New System.Drawing.Size(120, 20)
        Me.AmtType.TabIndex = 52
        '
        'lblAmtType
        '
        Me.lblAmtType.BackColor = System.Drawing.Color.Transparent
        Me.lblAmtType.Location = New System.Drawing.Point(8, 208)
        Me.lblAmtType.Name = "lblAmtType"
        Me.lblAmtType.Size = New System.Drawing.Size(112, 23)
        Me.lblAmtType.TabIndex = 51
        Me.lblAmtType.Text = "余额类型："
        Me.lblAmtType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JCardType
        '
        Me.JCardType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JCardType.ItemHeight = 12
        Me.JCardType.Items.AddRange(New Object() {"条码卡", "磁卡", "IC卡"})
        Me.JCardType.Location = New System.Drawing.Point(376, 48)
        Me.JCardType.Name = "JCardType"
        Me.JCardType.Size = New System.Drawing.Size(120, 20)
        Me.JCardType.TabIndex = 50
        '
        'lblJCardType
        '
        Me.lblJCardType.BackColor = System.Drawing.Color.Transparent
        Me.lblJCardType.Location = New System.Drawing.Point(256, 48)
        Me.lblJCardType.Name = "lblJCardType"
        Me.lblJCardType.Size = New System.Drawing.Size(112, 23)
        Me.lblJCardType.TabIndex = 49
        Me.lblJCardType.Text = "卡类型："
        Me.lblJCardType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JAddress
        '
        Me.JAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JAddress.ItemHeight = 12
        Me.JAddress.Location = New System.Drawing.Point(128, 176)
        Me.JAddress.Name = "JAddress"
        Me.JAddress.Size = New System.Drawing.Size(120, 20)
        Me.JAddress.TabIndex = 48
        '
        'lblJAddress
        '
        Me.lblJAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblJAddress.Location = New System.Drawing.Point(8, 176)
        Me.lblJAddress.Name = "lblJAddress"
        Me.lblJAddress.Size = New System.Drawing.Size(112, 17)
        Me.lblJAddress.TabIndex = 47
        Me.lblJAddress.Text = "地址："
        Me.lblJAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JMemo
        '
        Me.JMemo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JMemo.ItemHeight = 12
        Me.JMemo.Location = New System.Drawing.Point(376, 176)
        Me.JMemo.Name = "JMemo"
        Me.JMemo.Size = New System.Drawing.Size(120, 20)
        Me.JMemo.TabIndex = 46
        '
        'lblJMemo
        '
        Me.lblJMemo.BackColor = System.Drawing.Color.Transparent
        Me.lblJMemo.Location = New System.Drawing.Point(256, 176)
        Me.lblJMemo.Name = "lblJMemo"
        Me.lblJMemo.Size = New System.Drawing.Size(112, 23)
        Me.lblJMemo.TabIndex = 45
        Me.lblJMemo.Text = "备注："
        Me.lblJMemo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JEMail
        '
        Me.JEMail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JEMail.ItemHeight = 12
        Me.JEMail.Location = New System.Drawing.Point(128, 144)
        Me.JEMail.Name = "JEMail"
        Me.JEMail.Size = New System.Drawing.Size(120, 20)
        Me.JEMail.TabIndex = 44
        '
        'lblJEMail
        '
        Me.lblJEMail.BackColor = System.Drawing.Color.Transparent
        Me.lblJEMail.Location = New System.Drawing.Point(8, 144)
        Me.lblJEMail.Name = "lblJEMail"
        Me.lblJEMail.Size = New System.Drawing.Size(112, 17)
        Me.lblJEMail.TabIndex = 43
        Me.lblJEMail.Text = "电子邮箱："
        Me.lblJEMail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JBirthday
        '
        Me.JBirthday.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JBirthday.ItemHeight = 12
        Me.JBirthday.Location = New System.Drawing.Point(376, 112)
        Me.JBirthday.Name = "JBirthday"
        Me.JBirthday.Size = New System.Drawing.Size(120, 20)
        Me.JBirthday.TabIndex = 40
        '
        'lblJBirthday
        '
        Me.lblJBirthday.BackColor = System.Drawing.Color.Transparent
        Me.lblJBirthday.Location = New System.Drawing.Point(256, 112)
        Me.lblJBirthday.Name = "lblJBirthday"
        Me.lblJBirthday.Size = New System.Drawing.Size(112, 23)
        Me.lblJBirthday.TabIndex = 39
        Me.lblJBirthday.Text = "生日："
        Me.lblJBirthday.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JTele
        '
        Me.JTele.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JTele.ItemHeight = 12
        Me.JTele.Location = New System.Drawing.Point(376, 144)
        Me.JTele.Name = "JTele"
        Me.JTele.Size = New System.Drawing.Size(120, 20)
        Me.JTele.TabIndex = 38
        '
        'lblJTele
        '
        Me.lblJTele.BackColor = System.Drawing.Color.Transparent
        Me.lblJTele.Location = New System.Drawing.Point(256, 144)
        Me.lblJTele.Name = "lblJTele"
        Me.lblJTele.Size = New System.Drawing.Size(112, 23)
        Me.lblJTele.TabIndex = 37
        Me.lblJTele.Text = "联系电话："
        Me.lblJTele.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JSaveCardName
        '
        Me.JSaveCardName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JSaveCardName.ItemHeight = 12
        Me.JSaveCardName.Location = New System.Drawing.Point(128, 48)
        Me.JSaveCardName.Name = "JSaveCardName"
        Me.JSaveCardName.Size = New System.Drawing.Size(120, 20)
        Me.JSaveCardName.TabIndex = 36
        '
        'lblJSaveCardName
        '
        Me.lblJSaveCardName.BackColor = System.Drawing.Color.Transparent
        Me.lblJSaveCardName.Location = New System.Drawing.Point(8, 48)
        Me.lblJSaveCardName.Name = "lblJSaveCardName"
        Me.lblJSaveCardName.Size = New System.Drawing.Size(112, 23)
        Me.lblJSaveCardName.TabIndex = 35
        Me.lblJSaveCardName.Text = "姓名："
        Me.lblJSaveCardName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JIdentityCode
        '
        Me.JIdentityCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JIdentityCode.ItemHeight = 12
        Me.JIdentityCode.Location = New System.Drawing.Point(128, 112)
        Me.JIdentityCode.Name = "JIdentityCode"
        Me.JIdentityCode.Size = New System.Drawing.Size(120, 20)
        Me.JIdentityCode.TabIndex = 34
        '
        'lblJIdentityCode
        '
        Me.lblJIdentityCode.BackColor = System.Drawing.Color.Transparent
        Me.lblJIdentityCode.Location = New System.Drawing.Point(8, 112)
        Me.lblJIdentityCode.Name = "lblJIdentityCode"
        Me.lblJIdentityCode.Size = New System.Drawing.Size(112, 23)
        Me.lblJIdentityCode.TabIndex = 33
        Me.lblJIdentityCode.Text = "身份证号："
        Me.lblJIdentityCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JPassword
        '
        Me.JPassword.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JPassword.ItemHeight = 12
        Me.JPassword.Location = New System.Drawing.Point(376, 16)
        Me.JPassword.Name = "JPassword"
        Me.JPassword.Size = New System.Drawing.Size(120, 20)
        Me.JPassword.TabIndex = 30
        '
        'lblJPassword
        '
        Me.lblJPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblJPassword.Location = New System.Drawing.Point(253, 16)
        Me.lblJPassword.Name = "lblJPassword"
        Me.lblJPassword.Size = New System.Drawing.Size(112, 23)
        Me.lblJPassword.TabIndex = 29
        Me.lblJPassword.Text = "密码："
        Me.lblJPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JEndDate
        '
        Me.JEndDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JEndDate.ItemHeight = 12
        Me.JEndDate.Location = New System.Drawing.Point(376, 80)
        Me.JEndDate.Name = "JEndDate"
        Me.JEndDate.Size = New System.Drawing.Size(120, 20)
        Me.JEndDate.TabIndex = 28
        '
        'lblJEndDate
        '
        Me.lblJEndDate.BackColor = System.Drawing.Color.Transparent
        Me.lblJEndDate.Location = New System.Drawing.Point(256, 80)
        Me.lblJEndDate.Name = "lblJEndDate"
        Me.lblJEndDate.Size = New System.Drawing.Size(112, 23)
        Me.lblJEndDate.TabIndex = 27
        Me.lblJEndDate.Text = "失效期："
        Me.lblJEndDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JOpenAmt
        '
        Me.JOpenAmt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JOpenAmt.ItemHeight = 12
        Me.JOpenAmt.Location = New System.Drawing.Point(376, 208)
        Me.JOpenAmt.Name = "JOpenAmt"
        Me.JOpenAmt.Size = New System.Drawing.Size(120, 20)
        Me.JOpenAmt.TabIndex = 22
        '
        'lblJOpenAmt
        '
        Me.lblJOpenAmt.BackColor = System.Drawing.Color.Transparent
        Me.lblJOpenAmt.Location = New System.Drawing.Point(256, 208)
        Me.lblJOpenAmt.Name = "lblJOpenAmt"
        Me.lblJOpenAmt.Size = New System.Drawing.Size(112, 23)
        Me.lblJOpenAmt.TabIndex = 21
        Me.lblJOpenAmt.Text = "初始金额："
        Me.lblJOpenAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JSaveCardCode
        '
        Me.JSaveCardCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JSaveCardCode.ItemHeight = 12
        Me.JSaveCardCode.Location = New System.Drawing.Point(128, 16)
        Me.JSaveCardCode.Name = "JSaveCardCode"
        Me.JSaveCardCode.Size = New System.Drawing.Size(120, 20)
        Me.JSaveCardCode.TabIndex = 20
        '
        'lblJSaveCardCode
        '
        Me.lblJSaveCardCode.BackColor = System.Drawing.Color.Transparent
        Me.lblJSaveCardCode.Location = New System.Drawing.Point(8, 16)
        Me.lblJSaveCardCode.Name = "lblJSaveCardCode"
        Me.lblJSaveCardCode.Size = New System.Drawing.Size(112, 23)
        Me.lblJSaveCardCode.TabIndex = 19
        Me.lblJSaveCardCode.Text = "卡号："
        Me.lblJSaveCardCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JBeginDate
        '
        Me.JBeginDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JBeginDate.ItemHeight = 12
        Me.JBeginDate.Location = New System.Drawing.Point(128, 80)
        Me.JBeginDate.Name = "JBeginDate"
        Me.JBeginDate.Size = New System.Drawing.Size(120, 20)
        Me.JBeginDate.TabIndex = 18
        '
        'lblJBeginDate
        '
        Me.lblJBeginDate.BackColor = System.Drawing.Color.Transparent
        Me.lblJBeginDate.Location = New System.Drawing.Point(8, 80)
        Me.lblJBeginDate.Name = "lblJBeginDate"
        Me.lblJBeginDate.Size = New System.Drawing.Size(112, 23)
        Me.lblJBeginDate.TabIndex = 16
        Me.lblJBeginDate.Text = "有效期："
        Me.lblJBeginDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlExcelFile
        '
        Me.pnlExcelFile.Controls.Add(Me.btnBrowse)
        Me.pnlExcelFile.Controls.Add(Me.txtExcelPathAndName)
        Me.pnlExcelFile.Controls.Add(Me.lblExcelPath)
        Me.pnlExcelFile.Location = New System.Drawing.Point(0, 64)
        Me.pnlExcelFile.Name = "pnlExcelFile"
        Me.pnlExcelFile.Size = New System.Drawing.Size(544, 232)
        Me.pnlExcelFile.TabIndex = 55
        '
        'btnBrowse
        '
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBrowse.Image = CType(resources.GetObject("btnBrowse.Image"), System.Drawing.Image)
        Me.btnBrowse.Location = New System.Drawing.Point(408, 104)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(21, 21)
        Me.btnBrowse.TabIndex = 4
        '
        'txtExcelPathAndName
        '
        Me.txtExcelPathAndName.Location = New System.Drawing.Point(104, 104)
        Me.txtExcelPathAndName.Name = "txtExcelPathAndName"
        Me.txtExcelPathAndName.Size = New System.Drawing.Size(323, 21)
        Me.txtExcelPathAndName.TabIndex = 3
        '
        'lblExcelPath
        '
        Me.lblExcelPath.Location = New System.Drawing.Point(104, 80)
        Me.lblExcelPath.Name = "lblExcelPath"
        Me.lblExcelPath.Size = New System.Drawing.Size(112, 16)
        Me.lblExcelPath.TabIndex = 5
        Me.lblExcelPath.Text = "文件路径："
        Me.lblExcelPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImportCard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(546, 359)
        Me.Controls.Add(Me.pnlBasic)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImportCard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "导入储值卡"
        Me.pnlBasic.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        CType(Me.ptbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlExcelPara.ResumeLayout(False)
        Me.pnlExcelPara.PerformLayout()
        Me.pnlMatch.ResumeLayout(False)
        Me.pnlExcelFile.ResumeLayout(False)
        Me.pnlExcelFile.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents pnlExcelFile As System.Windows.Forms.Panel
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents lblExcelPath As System.Windows.Forms.Label
    Friend WithEvents txtStartToEnd As System.Windows.Forms.TextBox
    Friend WithEvents lblStartToEnd As System.Windows.Forms.Label
    Friend WithEvents lblSheetName As System.Windows.Forms.Label
    Friend WithEvents cmbSheetName As System.Windows.Forms.ComboBox
    Friend WithEvents ofdExcel As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents pnlExcelPara As System.Windows.Forms.Panel
    Friend WithEvents pnlBasic As System.Windows.Forms.Panel
    Friend WithEvents lblMsg1 As System.Windows.Forms.Label
    Friend WithEvents txtExcelPathAndName As System.Windows.Forms.TextBox
    Friend WithEvents ptbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblMsg2 As System.Windows.Forms.Label
    Friend WithEvents pnlMatch As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents JPassword As System.Windows.Forms.ComboBox
    Friend WithEvents lblJPassword As System.Windows.Forms.Label
    Friend WithEvents JEndDate As System.Windows.Forms.ComboBox
    Friend WithEvents JSaveCardCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblJSaveCardCode As System.Windows.Forms.Label
    Friend WithEvents JBeginDate As System.Windows.Forms.ComboBox
    Friend WithEvents lblJBeginDate As System.Windows.Forms.Label
    Friend WithEvents lblJEndDate As System.Windows.Forms.Label
    Friend WithEvents JOpenAmt As System.Windows.Forms.ComboBox
    Friend WithEvents lblJOpenAmt As System.Windows.Forms.Label
    Friend WithEvents JMemo As System.Windows.Forms.ComboBox
    Friend WithEvents lblJMemo As System.Windows.Forms.Label
    Friend WithEvents JAddress As System.Windows.Forms.ComboBox
    Friend WithEvents lblJAddress As System.Windows.Forms.Label
    Friend WithEvents JTele As System.Windows.Forms.ComboBox
    Friend WithEvents lblJTele As System.Windows.Forms.Label
    Friend WithEvents JEMail As System.Windows.Forms.ComboBox
    Friend WithEvents lblJEMail As System.Windows.Forms.Label
    Friend WithEvents JBirthday As System.Windows.Forms.ComboBox
    Friend WithEvents lblJBirthday As System.Windows.Forms.Label
    Friend WithEvents JIdentityCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblJIdentityCode As System.Windows.Forms.Label
    Friend WithEvents JSaveCardName As System.Windows.Forms.ComboBox
    Friend WithEvents lblJSaveCardName As System.Windows.Forms.Label
    Friend WithEvents JCardType As System.Windows.Forms.ComboBox
    Friend WithEvents lblJCardType As System.Windows.Forms.Label
    Friend WithEvents AmtType As System.Windows.Forms.ComboBox
    Friend WithEvents lblAmtType As System.Windows.Forms.Label
    Friend WithEvents JInAmt As System.Windows.Forms.ComboBox
    Friend WithEvents lblJInAmt As System.Windows.Forms.Label
    Friend WithEvents JOutAmt As System.Windows.Forms.ComboBox
    Friend WithEvents lblJOutAmt As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
End Class
