<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GodexPrintSettingForm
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

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudCopy As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lbllight As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cmbLight As System.Windows.Forms.ComboBox
    Friend WithEvents nudLevelCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents txtMoney As System.Windows.Forms.TextBox
    Friend WithEvents nudWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLabelSpace As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLevelSpace As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudY As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudX As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents lblCopy As System.Windows.Forms.Label
    Friend WithEvents lblMoney As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents LbPrintName As System.Windows.Forms.Label
    Friend WithEvents cmbchooseprint As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrintName As System.Windows.Forms.Label
    Friend WithEvents lblLabelSpace As System.Windows.Forms.Label
    Friend WithEvents lblprint As System.Windows.Forms.Label
    Friend WithEvents lblFontBetween As System.Windows.Forms.Label
    Friend WithEvents lbFont As System.Windows.Forms.Label
    Friend WithEvents nudFontBetween As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBarcode As System.Windows.Forms.Label
    Friend WithEvents nudFontHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBarcodeHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox4 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox5 As System.Windows.Forms.Panel
    Friend WithEvents cmbPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents lblTSC As System.Windows.Forms.Label
    Friend WithEvents lblArgox As System.Windows.Forms.Label
    Friend WithEvents lblGodex As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GodexPrintSettingForm))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.Panel
        Me.nudLevelCount = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblCopy = New System.Windows.Forms.Label
        Me.nudCopy = New System.Windows.Forms.NumericUpDown
        Me.nudLabelSpace = New System.Windows.Forms.NumericUpDown
        Me.lblLabelSpace = New System.Windows.Forms.Label
        Me.nudLevelSpace = New System.Windows.Forms.NumericUpDown
        Me.lblprint = New System.Windows.Forms.Label
        Me.lblWidth = New System.Windows.Forms.Label
        Me.nudWidth = New System.Windows.Forms.NumericUpDown
        Me.nudHeight = New System.Windows.Forms.NumericUpDown
        Me.lblHeight = New System.Windows.Forms.Label
        Me.nudY = New System.Windows.Forms.NumericUpDown
        Me.lblY = New System.Windows.Forms.Label
        Me.nudX = New System.Windows.Forms.NumericUpDown
        Me.lblX = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.Panel
        Me.nudFontBetween = New System.Windows.Forms.NumericUpDown
        Me.lbFont = New System.Windows.Forms.Label
        Me.lblBarcode = New System.Windows.Forms.Label
        Me.nudFontHeight = New System.Windows.Forms.NumericUpDown
        Me.lblFontBetween = New System.Windows.Forms.Label
        Me.nudBarcodeHeight = New System.Windows.Forms.NumericUpDown
        Me.cmbLight = New System.Windows.Forms.ComboBox
        Me.lbllight = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblMoney = New System.Windows.Forms.Label
        Me.txtMoney = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.lblGodex = New System.Windows.Forms.Label
        Me.LbPrintName = New System.Windows.Forms.Label
        Me.lblPrintName = New System.Windows.Forms.Label
        Me.cmbchooseprint = New System.Windows.Forms.ComboBox
        Me.lblTSC = New System.Windows.Forms.Label
        Me.cmbPrinter = New System.Windows.Forms.ComboBox
        Me.lblArgox = New System.Windows.Forms.Label
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.nudLevelCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLabelSpace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLevelSpace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.nudFontBetween, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFontHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBarcodeHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(488, 192)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "标签设置"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.nudLevelCount)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.lblCopy)
        Me.GroupBox5.Controls.Add(Me.nudCopy)
        Me.GroupBox5.Controls.Add(Me.nudLabelSpace)
        Me.GroupBox5.Controls.Add(Me.lblLabelSpace)
        Me.GroupBox5.Controls.Add(Me.nudLevelSpace)
        Me.GroupBox5.Controls.Add(Me.lblprint)
        Me.GroupBox5.Controls.Add(Me.lblWidth)
        Me.GroupBox5.Controls.Add(Me.nudWidth)
        Me.GroupBox5.Controls.Add(Me.nudHeight)
        Me.GroupBox5.Controls.Add(Me.lblHeight)
        Me.GroupBox5.Controls.Add(Me.nudY)
        Me.GroupBox5.Controls.Add(Me.lblY)
        Me.GroupBox5.Controls.Add(Me.nudX)
        Me.GroupBox5.Controls.Add(Me.lblX)
        Me.GroupBox5.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(456, 104)
        Me.GroupBox5.TabIndex = 27
        '
        'nudLevelCount
        '
        Me.nudLevelCount.Location = New System.Drawing.Point(112, 81)
        Me.nudLevelCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLevelCount.Name = "nudLevelCount"
        Me.nudLevelCount.Size = New System.Drawing.Size(88, 21)
        Me.nudLevelCount.TabIndex = 5
        Me.nudLevelCount.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(33, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "水平张数："
        '
        'lblCopy
        '
        Me.lblCopy.AutoSize = True
        Me.lblCopy.Location = New System.Drawing.Point(260, 85)
        Me.lblCopy.Name = "lblCopy"
        Me.lblCopy.Size = New System.Drawing.Size(65, 12)
        Me.lblCopy.TabIndex = 21
        Me.lblCopy.Text = "复制张数："
        '
        'nudCopy
        '
        Me.nudCopy.Location = New System.Drawing.Point(344, 81)
        Me.nudCopy.Name = "nudCopy"
        Me.nudCopy.Size = New System.Drawing.Size(88, 21)
        Me.nudCopy.TabIndex = 6
        '
        'nudLabelSpace
        '
        Me.nudLabelSpace.Location = New System.Drawing.Point(112, 56)
        Me.nudLabelSpace.Name = "nudLabelSpace"
        Me.nudLabelSpace.Size = New System.Drawing.Size(88, 21)
        Me.nudLabelSpace.TabIndex = 16
        Me.nudLabelSpace.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblLabelSpace
        '
        Me.lblLabelSpace.AutoSize = True
        Me.lblLabelSpace.Location = New System.Drawing.Point(33, 60)
        Me.lblLabelSpace.Name = "lblLabelSpace"
        Me.lblLabelSpace.Size = New System.Drawing.Size(65, 12)
        Me.lblLabelSpace.TabIndex = 26
        Me.lblLabelSpace.Text = "纵向间距："
        '
        'nudLevelSpace
        '
        Me.nudLevelSpace.Location = New System.Drawing.Point(344, 56)
        Me.nudLevelSpace.Name = "nudLevelSpace"
        Me.nudLevelSpace.Size = New System.Drawing.Size(88, 21)
        Me.nudLevelSpace.TabIndex = 15
        '
        'lblprint
        '
        Me.lblprint.AutoSize = True
        Me.lblprint.Location = New System.Drawing.Point(236, 60)
        Me.lblprint.Name = "lblprint"
        Me.lblprint.Size = New System.Drawing.Size(89, 12)
        Me.lblprint.TabIndex = 14
        Me.lblprint.Text = "水平间距(mm)："
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Location = New System.Drawing.Point(236, 34)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(89, 12)
        Me.lblWidth.TabIndex = 11
        Me.lblWidth.Text = "纸张宽度(mm)："
        '
        'nudWidth
        '
        Me.nudWidth.Location = New System.Drawing.Point(344, 31)
        Me.nudWidth.Maximum = New Decimal(New Integer() {110, 0, 0, 0})
        Me.nudWidth.Name = "nudWidth"
        Me.nudWidth.Size = New System.Drawing.Size(88, 21)
        Me.nudWidth.TabIndex = 12
        '
        'nudHeight
        '
        Me.nudHeight.Location = New System.Drawing.Point(112, 31)
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(88, 21)
        Me.nudHeight.TabIndex = 10
        '
        'lblHeight
        '
        Me.lblHeight.AutoSize = True
        Me.lblHeight.Location = New System.Drawing.Point(9, 31)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(89, 12)
        Me.lblHeight.TabIndex = 9
        Me.lblHeight.Text = "标签高度(mm)："
        '
        'nudY
        '
        Me.nudY.Location = New System.Drawing.Point(344, 6)
        Me.nudY.Name = "nudY"
        Me.nudY.Size = New System.Drawing.Size(88, 21)
        Me.nudY.TabIndex = 20
        Me.nudY.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'lblY
        '
        Me.lblY.AutoSize = True
        Me.lblY.Location = New System.Drawing.Point(242, 6)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(83, 12)
        Me.lblY.TabIndex = 18
        Me.lblY.Text = "纵坐标Y(mm)："
        '
        'nudX
        '
        Me.nudX.Location = New System.Drawing.Point(112, 6)
        Me.nudX.Name = "nudX"
        Me.nudX.Size = New System.Drawing.Size(88, 21)
        Me.nudX.TabIndex = 19
        Me.nudX.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.Location = New System.Drawing.Point(15, 8)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(83, 12)
        Me.lblX.TabIndex = 17
        Me.lblX.Text = "横坐标X(mm)："
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.nudFontBetween)
        Me.GroupBox4.Controls.Add(Me.lbFont)
        Me.GroupBox4.Controls.Add(Me.lblBarcode)
        Me.GroupBox4.Controls.Add(Me.nudFontHeight)
        Me.GroupBox4.Controls.Add(Me.lblFontBetween)
        Me.GroupBox4.Controls.Add(Me.nudBarcodeHeight)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 118)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(456, 58)
        Me.GroupBox4.TabIndex = 29
        '
        'nudFontBetween
        '
        Me.nudFontBetween.Location = New System.Drawing.Point(344, 4)
        Me.nudFontBetween.Name = "nudFontBetween"
        Me.nudFontBetween.Size = New System.Drawing.Size(88, 21)
        Me.nudFontBetween.TabIndex = 24
        Me.nudFontBetween.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'lbFont
        '
        Me.lbFont.AutoSize = True
        Me.lbFont.Location = New System.Drawing.Point(9, 8)
        Me.lbFont.Name = "lbFont"
        Me.lbFont.Size = New System.Drawing.Size(89, 12)
        Me.lbFont.TabIndex = 22
        Me.lbFont.Text = "字体高度(mm)："
        '
        'lblBarcode
        '
        Me.lblBarcode.AutoSize = True
        Me.lblBarcode.Location = New System.Drawing.Point(9, 32)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(89, 12)
        Me.lblBarcode.TabIndex = 28
        Me.lblBarcode.Text = "条码高度(mm)："
        '
        'nudFontHeight
        '
        Me.nudFontHeight.Location = New System.Drawing.Point(112, 4)
        Me.nudFontHeight.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudFontHeight.Name = "nudFontHeight"
        Me.nudFontHeight.Size = New System.Drawing.Size(88, 21)
        Me.nudFontHeight.TabIndex = 23
        Me.nudFontHeight.Value = New Decimal(New Integer() {26, 0, 0, 0})
        '
        'lblFontBetween
        '
        Me.lblFontBetween.AutoSize = True
        Me.lblFontBetween.Location = New System.Drawing.Point(212, 8)
        Me.lblFontBetween.Name = "lblFontBetween"
        Me.lblFontBetween.Size = New System.Drawing.Size(113, 12)
        Me.lblFontBetween.TabIndex = 25
        Me.lblFontBetween.Text = "字体垂直间距(mm)："
        '
        'nudBarcodeHeight
        '
        Me.nudBarcodeHeight.Location = New System.Drawing.Point(112, 28)
        Me.nudBarcodeHeight.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudBarcodeHeight.Name = "nudBarcodeHeight"
        Me.nudBarcodeHeight.Size = New System.Drawing.Size(88, 21)
        Me.nudBarcodeHeight.TabIndex = 27
        Me.nudBarcodeHeight.Value = New Decimal(New Integer() {51, 0, 0, 0})
        '
        'cmbLight
        '
        Me.cmbLight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLight.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.cmbLight.Location = New System.Drawing.Point(128, 8)
        Me.cmbLight.Name = "cmbLight"
        Me.cmbLight.Size = New System.Drawing.Size(88, 20)
        Me.cmbLight.TabIndex = 8
        '
        'lbllight
        '
        Me.lbllight.AutoSize = True
        Me.lbllight.Location = New System.Drawing.Point(63, 16)
        Me.lbllight.Name = "lbllight"
        Me.lbllight.Size = New System.Drawing.Size(53, 12)
        Me.lbllight.TabIndex = 7
        Me.lbllight.Text = "明暗度："
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.lblMoney)
        Me.GroupBox3.Controls.Add(Me.cmbLight)
        Me.GroupBox3.Controls.Add(Me.lbllight)
        Me.GroupBox3.Controls.Add(Me.txtMoney)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 232)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(488, 40)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "其它设置"
        '
        'lblMoney
        '
        Me.lblMoney.AutoSize = True
        Me.lblMoney.Location = New System.Drawing.Point(278, 16)
        Me.lblMoney.Name = "lblMoney"
        Me.lblMoney.Size = New System.Drawing.Size(65, 12)
        Me.lblMoney.TabIndex = 22
        Me.lblMoney.Text = "币别符号："
        '
        'txtMoney
        '
        Me.txtMoney.Location = New System.Drawing.Point(360, 12)
        Me.txtMoney.MaxLength = 10
        Me.txtMoney.Name = "txtMoney"
        Me.txtMoney.Size = New System.Drawing.Size(88, 21)
        Me.txtMoney.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(216, 310)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "确定"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(336, 310)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "取消"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(104, 310)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 6
        Me.btnPrint.Text = "打印"
        '
        'lblGodex
        '
        Me.lblGodex.BackColor = System.Drawing.Color.Transparent
        Me.lblGodex.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblGodex.Location = New System.Drawing.Point(16, 280)
        Me.lblGodex.Name = "lblGodex"
        Me.lblGodex.Size = New System.Drawing.Size(216, 23)
        Me.lblGodex.TabIndex = 7
        Me.lblGodex.Text = "注：支持Godex的EZ1000、EZ2000系列"
        '
        'LbPrintName
        '
        Me.LbPrintName.BackColor = System.Drawing.Color.Transparent
        Me.LbPrintName.Location = New System.Drawing.Point(30, 8)
        Me.LbPrintName.Name = "LbPrintName"
        Me.LbPrintName.Size = New System.Drawing.Size(112, 23)
        Me.LbPrintName.TabIndex = 10
        Me.LbPrintName.Text = "条码打印机型号："
        '
        'lblPrintName
        '
        Me.lblPrintName.BackColor = System.Drawing.Color.Transparent
        Me.lblPrintName.Location = New System.Drawing.Point(294, 8)
        Me.lblPrintName.Name = "lblPrintName"
        Me.lblPrintName.Size = New System.Drawing.Size(72, 23)
        Me.lblPrintName.TabIndex = 11
        Me.lblPrintName.Text = "打印机名："
        '
        'cmbchooseprint
        '
        Me.cmbchooseprint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbchooseprint.Items.AddRange(New Object() {"TSC", "Godex", "Aragox"})
        Me.cmbchooseprint.Location = New System.Drawing.Point(144, 8)
        Me.cmbchooseprint.Name = "cmbchooseprint"
        Me.cmbchooseprint.Size = New System.Drawing.Size(88, 20)
        Me.cmbchooseprint.TabIndex = 12
        '
        'lblTSC
        '
        Me.lblTSC.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblTSC.Location = New System.Drawing.Point(224, 280)
        Me.lblTSC.Name = "lblTSC"
        Me.lblTSC.Size = New System.Drawing.Size(200, 23)
        Me.lblTSC.TabIndex = 13
        Me.lblTSC.Text = "注：支持TSC系列"
        '
        'cmbPrinter
        '
        Me.cmbPrinter.Location = New System.Drawing.Point(376, 8)
        Me.cmbPrinter.Name = "cmbPrinter"
        Me.cmbPrinter.Size = New System.Drawing.Size(112, 20)
        Me.cmbPrinter.TabIndex = 15
        '
        'lblArgox
        '
        Me.lblArgox.BackColor = System.Drawing.Color.Transparent
        Me.lblArgox.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblArgox.Location = New System.Drawing.Point(216, 280)
        Me.lblArgox.Name = "lblArgox"
        Me.lblArgox.Size = New System.Drawing.Size(288, 23)
        Me.lblArgox.TabIndex = 16
        Me.lblArgox.Text = "注：只支持Argox214 PPLA ，X Y坐标从左下角开始"
        '
        'GodexPrintSettingForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(514, 360)
        Me.Controls.Add(Me.lblArgox)
        Me.Controls.Add(Me.cmbPrinter)
        Me.Controls.Add(Me.lblTSC)
        Me.Controls.Add(Me.cmbchooseprint)
        Me.Controls.Add(Me.lblPrintName)
        Me.Controls.Add(Me.LbPrintName)
        Me.Controls.Add(Me.lblGodex)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GodexPrintSettingForm"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "条码属性设置"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.nudLevelCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCopy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLabelSpace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLevelSpace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.nudFontBetween, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFontHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBarcodeHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
