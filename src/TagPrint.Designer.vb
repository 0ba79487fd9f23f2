Partial Class TagPrint
    Inherits UISupportForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TagPrint))
        Dim DesignerSettings1 As FastReport.Design.DesignerSettings = New FastReport.Design.DesignerSettings()
        Dim EmailSettings1 As FastReport.Export.Email.EmailSettings = New FastReport.Export.Email.EmailSettings()
        Dim PreviewSettings1 As FastReport.PreviewSettings = New FastReport.PreviewSettings()
        Dim ReportSettings1 As FastReport.ReportSettings = New FastReport.ReportSettings()
        Me.btnPath = New System.Windows.Forms.Button()
        Me.txtLoadPath = New System.Windows.Forms.TextBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnDesign = New System.Windows.Forms.Button()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.lblStyle = New System.Windows.Forms.Label()
        Me.ofdPath = New System.Windows.Forms.OpenFileDialog()
        Me.nudCount = New System.Windows.Forms.NumericUpDown()
        Me.btnDownLoad = New System.Windows.Forms.Button()
        Me.lblTips = New System.Windows.Forms.Label()
        Me.pnlJGoodsCode = New System.Windows.Forms.Panel()
        Me.txtJGoodsCode = New System.Windows.Forms.TextBox()
        Me.lblJGoodsCode = New System.Windows.Forms.Label()
        Me.pnlJGoodsName = New System.Windows.Forms.Panel()
        Me.txtJGoodsName = New System.Windows.Forms.TextBox()
        Me.lblJGoodsName = New System.Windows.Forms.Label()
        Me.pnlJBarCode = New System.Windows.Forms.Panel()
        Me.txtJBarCode = New System.Windows.Forms.TextBox()
        Me.lblJBarCode = New System.Windows.Forms.Label()
        Me.pnlJModel = New System.Windows.Forms.Panel()
        Me.txtJModel = New System.Windows.Forms.TextBox()
        Me.lblJModel = New System.Windows.Forms.Label()
        Me.pnlBarCode1 = New System.Windows.Forms.Panel()
        Me.txtBarCode1 = New System.Windows.Forms.TextBox()
        Me.lblBarCode1 = New System.Windows.Forms.Label()
        Me.pnlJClass = New System.Windows.Forms.Panel()
        Me.btnJClass = New System.Windows.Forms.Button()
        Me.txtJClass = New System.Windows.Forms.TextBox()
        Me.lblJClass = New System.Windows.Forms.Label()
        Me.btnSeek = New System.Windows.Forms.Button()
        Me.grbSelect = New System.Windows.Forms.GroupBox()
        Me.flgGoods1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmbPriceType = New System.Windows.Forms.ComboBox()
        Me.lblPriceType = New System.Windows.Forms.Label()
        Me.grbSelected = New System.Windows.Forms.GroupBox()
        Me.flgGoods2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnAddRow = New System.Windows.Forms.Button()
        Me.btnAddAll = New System.Windows.Forms.Button()
        Me.btnRemoveAll = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.pnlSetting = New System.Windows.Forms.Panel()
        Me.nudGoodsCount = New System.Windows.Forms.NumericUpDown()
        Me.lblGoodsCount = New System.Windows.Forms.Label()
        Me.EnvironmentSettings1 = New FastReport.EnvironmentSettings()
        CType(Me.nudCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlJGoodsCode.SuspendLayout()
        Me.pnlJGoodsName.SuspendLayout()
        Me.pnlJBarCode.SuspendLayout()
        Me.pnlJModel.SuspendLayout()
        Me.pnlBarCode1.SuspendLayout()
        Me.pnlJClass.SuspendLayout()
        Me.grbSelect.SuspendLayout()
        CType(Me.flgGoods1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.grbSelected.SuspendLayout()
        CType(Me.flgGoods2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSetting.SuspendLayout()
        CType(Me.nudGoodsCount, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.imgSupport.Images.SetKeyName(27, "")
        Me.imgSupport.Images.SetKeyName(28, "")
        Me.imgSupport.Images.SetKeyName(29, "")
        Me.imgSupport.Images.SetKeyName(30, "")
        Me.imgSupport.Images.SetKeyName(31, "")
        Me.imgSupport.Images.SetKeyName(32, "")
        Me.imgSupport.Images.SetKeyName(33, "")
        Me.imgSupport.Images.SetKeyName(34, "")
        '
        'tlbUISupport
        '
        Me.tlbUISupport.Size = New System.Drawing.Size(917, 48)
        '
        'btnPath
        '
        Me.btnPath.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnPath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPath.Image = CType(resources.GetObject("btnPath.Image"), System.Drawing.Image)
        Me.btnPath.Location = New System.Drawing.Point(368, 17)
        Me.btnPath.Name = "btnPath"
        Me.btnPath.Size = New System.Drawing.Size(16, 21)
        Me.btnPath.TabIndex = 22
        '
        'txtLoadPath
        '
        Me.txtLoadPath.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.txtLoadPath.Location = New System.Drawing.Point(74, 17)
        Me.txtLoadPath.Name = "txtLoadPath"
        Me.txtLoadPath.Size = New System.Drawing.Size(310, 21)
        Me.txtLoadPath.TabIndex = 21
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnExit.Location = New System.Drawing.Point(435, 80)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 27
        Me.btnExit.Text = "退出"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnPrint.Location = New System.Drawing.Point(435, 48)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 26
        Me.btnPrint.Text = "打印"
        '
        'btnDesign
        '
        Me.btnDesign.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnDesign.Location = New System.Drawing.Point(435, 17)
        Me.btnDesign.Name = "btnDesign"
        Me.btnDesign.Size = New System.Drawing.Size(75, 23)
        Me.btnDesign.TabIndex = 25
        Me.btnDesign.Text = "设计"
        '
        'lblCount
        '
        Me.lblCount.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblCount.Location = New System.Drawing.Point(16, 58)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(72, 16)
        Me.lblCount.TabIndex = 16
        Me.lblCount.Text = "打印份数："
        '
        'lblStyle
        '
        Me.lblStyle.Location = New System.Drawing.Point(16, 22)
        Me.lblStyle.Name = "lblStyle"
        Me.lblStyle.Size = New System.Drawing.Size(48, 24)
        Me.lblStyle.TabIndex = 15
        Me.lblStyle.Text = "样式："
        '
        'ofdPath
        '
        Me.ofdPath.Filter = "样式文件(*.frx)|*.frx"
        '
        'nudCount
        '
        Me.nudCount.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.nudCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudCount.Location = New System.Drawing.Point(89, 51)
        Me.nudCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCount.Name = "nudCount"
        Me.nudCount.Size = New System.Drawing.Size(66, 21)
        Me.nudCount.TabIndex = 23
        Me.nudCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnDownLoad
        '
        Me.btnDownLoad.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnDownLoad.Location = New System.Drawing.Point(352, 80)
        Me.btnDownLoad.Name = "btnDownLoad"
        Me.btnDownLoad.Size = New System.Drawing.Size(75, 23)
        Me.btnDownLoad.TabIndex = 24
        Me.btnDownLoad.Text = "下载组件"
        Me.tipUISupport.SetToolTip(Me.btnDownLoad, "该组件下载一次即可")
        Me.btnDownLoad.Visible = False
        '
        'lblTips
        '
        Me.lblTips.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblTips.AutoSize = True
        Me.lblTips.Location = New System.Drawing.Point(15, 87)
        Me.lblTips.Name = "lblTips"
        Me.lblTips.Size = New System.Drawing.Size(323, 12)
        Me.lblTips.TabIndex = 25
        Me.lblTips.Text = "说明：当前版本不再支持.fr3结尾的文件,请重新设计样式．" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'pnlJGoodsCode
        '
        Me.pnlJGoodsCode.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.pnlJGoodsCode.Controls.Add(Me.txtJGoodsCode)
        Me.pnlJGoodsCode.Controls.Add(Me.lblJGoodsCode)
        Me.pnlJGoodsCode.Location = New System.Drawing.Point(14, 20)
        Me.pnlJGoodsCode.Name = "pnlJGoodsCode"
        Me.pnlJGoodsCode.Size = New System.Drawing.Size(146, 29)
        Me.pnlJGoodsCode.TabIndex = 26
        '
        'txtJGoodsCode
        '
        Me.txtJGoodsCode.Location = New System.Drawing.Point(41, 3)
        Me.txtJGoodsCode.Name = "txtJGoodsCode"
        Me.txtJGoodsCode.Size = New System.Drawing.Size(100, 21)
        Me.txtJGoodsCode.TabIndex = 1
        '
        'lblJGoodsCode
        '
        Me.lblJGoodsCode.AutoSize = True
        Me.lblJGoodsCode.Location = New System.Drawing.Point(3, 6)
        Me.lblJGoodsCode.Name = "lblJGoodsCode"
        Me.lblJGoodsCode.Size = New System.Drawing.Size(41, 12)
        Me.lblJGoodsCode.TabIndex = 27
        Me.lblJGoodsCode.Text = "编码："
        '
        'pnlJGoodsName
        '
        Me.pnlJGoodsName.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.pnlJGoodsName.Controls.Add(Me.txtJGoodsName)
        Me.pnlJGoodsName.Controls.Add(Me.lblJGoodsName)
        Me.pnlJGoodsName.Location = New System.Drawing.Point(166, 20)
        Me.pnlJGoodsName.Name = "pnlJGoodsName"
        Me.pnlJGoodsName.Size = New System.Drawing.Size(146, 29)
        Me.pnlJGoodsName.TabIndex = 27
        '
        'txtJGoodsName
        '
        Me.txtJGoodsName.Location = New System.Drawing.Point(41, 3)
        Me.txtJGoodsName.Name = "txtJGoodsName"
        Me.txtJGoodsName.Size = New System.Drawing.Size(100, 21)
        Me.txtJGoodsName.TabIndex = 2
        '
        'lblJGoodsName
        '
        Me.lblJGoodsName.AutoSize = True
        Me.lblJGoodsName.Location = New System.Drawing.Point(3, 6)
        Me.lblJGoodsName.Name = "lblJGoodsName"
        Me.lblJGoodsName.Size = New System.Drawing.Size(41, 12)
        Me.lblJGoodsName.TabIndex = 27
        Me.lblJGoodsName.Text = "名称："
        '
        'pnlJBarCode
        '
        Me.pnlJBarCode.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.pnlJBarCode.Controls.Add(Me.txtJBarCode)
        Me.pnlJBarCode.Controls.Add(Me.lblJBarCode)
        Me.pnlJBarCode.Location = New System.Drawing.Point(14, 50)
        Me.pnlJBarCode.Name = "pnlJBarCode"
        Me.pnlJBarCode.Size = New System.Drawing.Size(146, 29)
        Me.pnlJBarCode.TabIndex = 28
        '
        'txtJBarCode
        '
        Me.txtJBarCode.Location = New System.Drawing.Point(41, 3)
        Me.txtJBarCode.Name = "txtJBarCode"
        Me.txtJBarCode.Size = New System.Drawing.Size(100, 21)
        Me.txtJBarCode.TabIndex = 5
        '
        'lblJBarCode
        '
        Me.lblJBarCode.AutoSize = True
        Me.lblJBarCode.Location = New System.Drawing.Point(3, 6)
        Me.lblJBarCode.Name = "lblJBarCode"
        Me.lblJBarCode.Size = New System.Drawing.Size(41, 12)
        Me.lblJBarCode.TabIndex = 27
        Me.lblJBarCode.Text = "条码："
        '
        'pnlJModel
        '
        Me.pnlJModel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.pnlJModel.Controls.Add(Me.txtJModel)
        Me.pnlJModel.Controls.Add(Me.lblJModel)
        Me.pnlJModel.Location = New System.Drawing.Point(166, 50)
        Me.pnlJModel.Name = "pnlJModel"
        Me.pnlJModel.Size = New System.Drawing.Size(145, 29)
        Me.pnlJModel.TabIndex = 29
        '
        'txtJModel
        '
        Me.txtJModel.Location = New System.Drawing.Point(41, 3)
        Me.txtJModel.Name = "txtJModel"
        Me.txtJModel.Size = New System.Drawing.Size(100, 21)
        Me.txtJModel.TabIndex = 6
        '
        'lblJModel
        '
        Me.lblJModel.AutoSize = True
        Me.lblJModel.Location = New System.Drawing.Point(3, 6)
        Me.lblJModel.Name = "lblJModel"
        Me.lblJModel.Size = New System.Drawing.Size(41, 12)
        Me.lblJModel.TabIndex = 27
        Me.lblJModel.Text = "规格："
        '
        'pnlBarCode1
        '
        Me.pnlBarCode1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.pnlBarCode1.Controls.Add(Me.txtBarCode1)
        Me.pnlBarCode1.Controls.Add(Me.lblBarCode1)
        Me.pnlBarCode1.Location = New System.Drawing.Point(22, 20)
        Me.pnlBarCode1.Name = "pnlBarCode1"
        Me.pnlBarCode1.Size = New System.Drawing.Size(180, 29)
        Me.pnlBarCode1.TabIndex = 30
        '
        'txtBarCode1
        '
        Me.txtBarCode1.Location = New System.Drawing.Point(67, 3)
        Me.txtBarCode1.Name = "txtBarCode1"
        Me.txtBarCode1.Size = New System.Drawing.Size(100, 21)
        Me.txtBarCode1.TabIndex = 8
        '
        'lblBarCode1
        '
        Me.lblBarCode1.AutoSize = True
        Me.lblBarCode1.Location = New System.Drawing.Point(3, 6)
        Me.lblBarCode1.Name = "lblBarCode1"
        Me.lblBarCode1.Size = New System.Drawing.Size(65, 12)
        Me.lblBarCode1.TabIndex = 27
        Me.lblBarCode1.Text = "条码录入："
        '
        'pnlJClass
        '
        Me.pnlJClass.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.pnlJClass.Controls.Add(Me.btnJClass)
        Me.pnlJClass.Controls.Add(Me.txtJClass)
        Me.pnlJClass.Controls.Add(Me.lblJClass)
        Me.pnlJClass.Location = New System.Drawing.Point(313, 20)
        Me.pnlJClass.Name = "pnlJClass"
        Me.pnlJClass.Size = New System.Drawing.Size(148, 29)
        Me.pnlJClass.TabIndex = 31
        '
        'btnJClass
        '
        Me.btnJClass.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJClass.Image = CType(resources.GetObject("btnJClass.Image"), System.Drawing.Image)
        Me.btnJClass.Location = New System.Drawing.Point(125, 3)
        Me.btnJClass.Name = "btnJClass"
        Me.btnJClass.Size = New System.Drawing.Size(16, 21)
        Me.btnJClass.TabIndex = 4
        '
        'txtJClass
        '
        Me.txtJClass.Location = New System.Drawing.Point(41, 3)
        Me.txtJClass.Name = "txtJClass"
        Me.txtJClass.Size = New System.Drawing.Size(100, 21)
        Me.txtJClass.TabIndex = 3
        '
        'lblJClass
        '
        Me.lblJClass.AutoSize = True
        Me.lblJClass.Location = New System.Drawing.Point(3, 6)
        Me.lblJClass.Name = "lblJClass"
        Me.lblJClass.Size = New System.Drawing.Size(41, 12)
        Me.lblJClass.TabIndex = 27
        Me.lblJClass.Text = "分类："
        '
        'btnSeek
        '
        Me.btnSeek.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnSeek.Location = New System.Drawing.Point(379, 76)
        Me.btnSeek.Name = "btnSeek"
        Me.btnSeek.Size = New System.Drawing.Size(75, 23)
        Me.btnSeek.TabIndex = 7
        Me.btnSeek.Text = "查询"
        Me.btnSeek.UseVisualStyleBackColor = True
        '
        'grbSelect
        '
        Me.grbSelect.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grbSelect.BackColor = System.Drawing.Color.Transparent
        Me.grbSelect.Controls.Add(Me.btnSeek)
        Me.grbSelect.Controls.Add(Me.flgGoods1)
        Me.grbSelect.Controls.Add(Me.Panel1)
        Me.grbSelect.Controls.Add(Me.pnlJClass)
        Me.grbSelect.Controls.Add(Me.pnlJGoodsCode)
        Me.grbSelect.Controls.Add(Me.pnlJGoodsName)
        Me.grbSelect.Controls.Add(Me.pnlJBarCode)
        Me.grbSelect.Controls.Add(Me.pnlJModel)
        Me.grbSelect.Location = New System.Drawing.Point(12, 21)
        Me.grbSelect.Name = "grbSelect"
        Me.grbSelect.Size = New System.Drawing.Size(468, 355)
        Me.grbSelect.TabIndex = 33
        Me.grbSelect.TabStop = False
        Me.grbSelect.Text = "待选"
        '
        'flgGoods1
        '
        Me.flgGoods1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.flgGoods1.BackColor = System.Drawing.SystemColors.Window
        Me.flgGoods1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.flgGoods1.ColumnInfo = "10,1,0,0,0,75,Columns:0{Width:31;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flgGoods1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.flgGoods1.Location = New System.Drawing.Point(3, 105)
        Me.flgGoods1.Name = "flgGoods1"
        Me.flgGoods1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.flgGoods1.Size = New System.Drawing.Size(458, 244)
        Me.flgGoods1.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("flgGoods1.Styles"))
        Me.flgGoods1.TabIndex = 74
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.Panel1.Controls.Add(Me.cmbPriceType)
        Me.Panel1.Controls.Add(Me.lblPriceType)
        Me.Panel1.Location = New System.Drawing.Point(313, 48)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(145, 29)
        Me.Panel1.TabIndex = 75
        '
        'cmbPriceType
        '
        Me.cmbPriceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPriceType.FormattingEnabled = True
        Me.cmbPriceType.Location = New System.Drawing.Point(65, 3)
        Me.cmbPriceType.Name = "cmbPriceType"
        Me.cmbPriceType.Size = New System.Drawing.Size(77, 20)
        Me.cmbPriceType.TabIndex = 28
        '
        'lblPriceType
        '
        Me.lblPriceType.AutoSize = True
        Me.lblPriceType.Location = New System.Drawing.Point(3, 7)
        Me.lblPriceType.Name = "lblPriceType"
        Me.lblPriceType.Size = New System.Drawing.Size(65, 12)
        Me.lblPriceType.TabIndex = 27
        Me.lblPriceType.Text = "零售价取："
        '
        'grbSelected
        '
        Me.grbSelected.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grbSelected.BackColor = System.Drawing.Color.Transparent
        Me.grbSelected.Controls.Add(Me.flgGoods2)
        Me.grbSelected.Controls.Add(Me.btnClear)
        Me.grbSelected.Controls.Add(Me.pnlBarCode1)
        Me.grbSelected.Location = New System.Drawing.Point(529, 21)
        Me.grbSelected.Name = "grbSelected"
        Me.grbSelected.Size = New System.Drawing.Size(376, 355)
        Me.grbSelected.TabIndex = 34
        Me.grbSelected.TabStop = False
        Me.grbSelected.Text = "已选"
        '
        'flgGoods2
        '
        Me.flgGoods2.BackColor = System.Drawing.SystemColors.Window
        Me.flgGoods2.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.flgGoods2.ColumnInfo = "10,1,0,0,0,75,Columns:0{Width:31;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flgGoods2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.flgGoods2.Location = New System.Drawing.Point(6, 85)
        Me.flgGoods2.Name = "flgGoods2"
        Me.flgGoods2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.flgGoods2.Size = New System.Drawing.Size(364, 264)
        Me.flgGoods2.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("flgGoods2.Styles"))
        Me.flgGoods2.TabIndex = 75
        '
        'btnClear
        '
        Me.btnClear.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnClear.Location = New System.Drawing.Point(270, 23)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 9
        Me.btnClear.Text = "清空"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnAddRow
        '
        Me.btnAddRow.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.btnAddRow.Location = New System.Drawing.Point(486, 218)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.Size = New System.Drawing.Size(37, 23)
        Me.btnAddRow.TabIndex = 35
        Me.btnAddRow.Text = ">"
        Me.btnAddRow.UseVisualStyleBackColor = True
        '
        'btnAddAll
        '
        Me.btnAddAll.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.btnAddAll.Location = New System.Drawing.Point(486, 170)
        Me.btnAddAll.Name = "btnAddAll"
        Me.btnAddAll.Size = New System.Drawing.Size(37, 23)
        Me.btnAddAll.TabIndex = 36
        Me.btnAddAll.Text = ">>"
        Me.btnAddAll.UseVisualStyleBackColor = True
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.btnRemoveAll.Location = New System.Drawing.Point(486, 336)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.Size = New System.Drawing.Size(37, 23)
        Me.btnRemoveAll.TabIndex = 38
        Me.btnRemoveAll.Text = "<<"
        Me.btnRemoveAll.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.btnRemove.Location = New System.Drawing.Point(486, 281)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(37, 23)
        Me.btnRemove.TabIndex = 37
        Me.btnRemove.Text = "<"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'pnlSetting
        '
        Me.pnlSetting.BackColor = System.Drawing.Color.Transparent
        Me.pnlSetting.Controls.Add(Me.nudGoodsCount)
        Me.pnlSetting.Controls.Add(Me.lblGoodsCount)
        Me.pnlSetting.Controls.Add(Me.btnPrint)
        Me.pnlSetting.Controls.Add(Me.btnPath)
        Me.pnlSetting.Controls.Add(Me.txtLoadPath)
        Me.pnlSetting.Controls.Add(Me.btnDesign)
        Me.pnlSetting.Controls.Add(Me.lblStyle)
        Me.pnlSetting.Controls.Add(Me.lblCount)
        Me.pnlSetting.Controls.Add(Me.nudCount)
        Me.pnlSetting.Controls.Add(Me.btnDownLoad)
        Me.pnlSetting.Controls.Add(Me.btnExit)
        Me.pnlSetting.Controls.Add(Me.lblTips)
        Me.pnlSetting.Location = New System.Drawing.Point(183, 384)
        Me.pnlSetting.Name = "pnlSetting"
        Me.pnlSetting.Size = New System.Drawing.Size(561, 124)
        Me.pnlSetting.TabIndex = 39
        '
        'nudGoodsCount
        '
        Me.nudGoodsCount.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.nudGoodsCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudGoodsCount.Location = New System.Drawing.Point(288, 50)
        Me.nudGoodsCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudGoodsCount.Name = "nudGoodsCount"
        Me.nudGoodsCount.Size = New System.Drawing.Size(66, 21)
        Me.nudGoodsCount.TabIndex = 29
        Me.nudGoodsCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudGoodsCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblGoodsCount
        '
        Me.lblGoodsCount.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblGoodsCount.Location = New System.Drawing.Point(196, 55)
        Me.lblGoodsCount.Name = "lblGoodsCount"
        Me.lblGoodsCount.Size = New System.Drawing.Size(190, 16)
        Me.lblGoodsCount.TabIndex = 28
        Me.lblGoodsCount.Text = "每个货品打印：              张"
        '
        'EnvironmentSettings1
        '
        DesignerSettings1.DefaultFont = New System.Drawing.Font("Arial", 10.0!)
        DesignerSettings1.Icon = CType(resources.GetObject("DesignerSettings1.Icon"), System.Drawing.Icon)
        Me.EnvironmentSettings1.DesignerSettings = DesignerSettings1
        EmailSettings1.Address = ""
        EmailSettings1.Host = ""
        EmailSettings1.MessageTemplate = ""
        EmailSettings1.Name = ""
        EmailSettings1.Password = ""
        EmailSettings1.UserName = ""
        Me.EnvironmentSettings1.EmailSettings = EmailSettings1
        PreviewSettings1.Buttons = FastReport.PreviewButtons.Print Or FastReport.PreviewButtons.Save Or FastReport.PreviewButtons.Find Or FastReport.PreviewButtons.Zoom Or FastReport.PreviewButtons.Outline Or FastReport.PreviewButtons.PageSetup Or FastReport.PreviewButtons.Edit Or FastReport.PreviewButtons.Watermark Or FastReport.PreviewButtons.Navigator Or FastReport.PreviewButtons.Close
        PreviewSettings1.Icon = CType(resources.GetObject("PreviewSettings1.Icon"), System.Drawing.Icon)
        PreviewSettings1.ShowInTaskbar = True
        PreviewSettings1.Text = ""
        PreviewSettings1.TopMost = True
        Me.EnvironmentSettings1.PreviewSettings = PreviewSettings1
        Me.EnvironmentSettings1.ReportSettings = ReportSettings1
        '
        'TagPrint
        '
        Me.ClientSize = New System.Drawing.Size(917, 509)
        Me.Controls.Add(Me.pnlSetting)
        Me.Controls.Add(Me.btnRemoveAll)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAddAll)
        Me.Controls.Add(Me.btnAddRow)
        Me.Controls.Add(Me.grbSelected)
        Me.Controls.Add(Me.grbSelect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "TagPrint"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "标签打印"
        Me.Controls.SetChildIndex(Me.tlbUISupport, 0)
        Me.Controls.SetChildIndex(Me.grbSelect, 0)
        Me.Controls.SetChildIndex(Me.grbSelected, 0)
        Me.Controls.SetChildIndex(Me.btnAddRow, 0)
        Me.Controls.SetChildIndex(Me.btnAddAll, 0)
        Me.Controls.SetChildIndex(Me.btnRemove, 0)
        Me.Controls.SetChildIndex(Me.btnRemoveAll, 0)
        Me.Controls.SetChildIndex(Me.pnlSetting, 0)
        CType(Me.nudCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlJGoodsCode.ResumeLayout(False)
        Me.pnlJGoodsCode.PerformLayout()
        Me.pnlJGoodsName.ResumeLayout(False)
        Me.pnlJGoodsName.PerformLayout()
        Me.pnlJBarCode.ResumeLayout(False)
        Me.pnlJBarCode.PerformLayout()
        Me.pnlJModel.ResumeLayout(False)
        Me.pnlJModel.PerformLayout()
        Me.pnlBarCode1.ResumeLayout(False)
        Me.pnlBarCode1.PerformLayout()
        Me.pnlJClass.ResumeLayout(False)
        Me.pnlJClass.PerformLayout()
        Me.grbSelect.ResumeLayout(False)
        CType(Me.flgGoods1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grbSelected.ResumeLayout(False)
        CType(Me.flgGoods2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSetting.ResumeLayout(False)
        Me.pnlSetting.PerformLayout()
        CType(Me.nudGoodsCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlJGoodsCode As System.Windows.Forms.Panel
    Friend WithEvents lblJGoodsCode As System.Windows.Forms.Label
    Friend WithEvents txtJGoodsCode As System.Windows.Forms.TextBox
    Friend WithEvents pnlJGoodsName As System.Windows.Forms.Panel
    Friend WithEvents txtJGoodsName As System.Windows.Forms.TextBox
    Friend WithEvents lblJGoodsName As System.Windows.Forms.Label
    Friend WithEvents pnlJBarCode As System.Windows.Forms.Panel
    Friend WithEvents txtJBarCode As System.Windows.Forms.TextBox
    Friend WithEvents lblJBarCode As System.Windows.Forms.Label
    Friend WithEvents pnlJModel As System.Windows.Forms.Panel
    Friend WithEvents txtJModel As System.Windows.Forms.TextBox
    Friend WithEvents lblJModel As System.Windows.Forms.Label
    Friend WithEvents pnlBarCode1 As System.Windows.Forms.Panel
    Friend WithEvents txtBarCode1 As System.Windows.Forms.TextBox
    Friend WithEvents lblBarCode1 As System.Windows.Forms.Label
    Friend WithEvents pnlJClass As System.Windows.Forms.Panel
    Friend WithEvents txtJClass As System.Windows.Forms.TextBox
    Friend WithEvents lblJClass As System.Windows.Forms.Label
    Friend WithEvents btnJClass As System.Windows.Forms.Button
    Friend WithEvents btnSeek As System.Windows.Forms.Button
    Friend WithEvents grbSelect As System.Windows.Forms.GroupBox
    Friend WithEvents grbSelected As System.Windows.Forms.GroupBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnAddRow As System.Windows.Forms.Button
    Friend WithEvents btnAddAll As System.Windows.Forms.Button
    Friend WithEvents btnRemoveAll As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents flgGoods1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flgGoods2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlSetting As System.Windows.Forms.Panel
    Friend WithEvents lblGoodsCount As System.Windows.Forms.Label
    Friend WithEvents nudGoodsCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents EnvironmentSettings1 As FastReport.EnvironmentSettings
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbPriceType As System.Windows.Forms.ComboBox
    Friend WithEvents lblPriceType As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnDesign As System.Windows.Forms.Button
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lblStyle As System.Windows.Forms.Label
    Friend WithEvents ofdPath As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtLoadPath As System.Windows.Forms.TextBox
    Friend WithEvents btnPath As System.Windows.Forms.Button
    Friend WithEvents nudCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnDownLoad As System.Windows.Forms.Button
    Friend WithEvents lblTips As System.Windows.Forms.Label
End Class
