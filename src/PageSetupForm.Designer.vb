<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PageSetupForm
    Inherits ClientShare.UISupportForm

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

    Friend WithEvents grbPageMargins As System.Windows.Forms.GroupBox
    Friend WithEvents grbPaperSize As System.Windows.Forms.GroupBox
    Friend WithEvents grbPaperLandscape As System.Windows.Forms.GroupBox
    Friend WithEvents lblPaperSize As System.Windows.Forms.Label
    Friend WithEvents lblPaperSource As System.Windows.Forms.Label
    Friend WithEvents cboPaperSize As System.Windows.Forms.ComboBox
    Friend WithEvents cboPaperSource As System.Windows.Forms.ComboBox
    Friend WithEvents rdbPortrait As System.Windows.Forms.RadioButton
    Friend WithEvents rdbLandscape As System.Windows.Forms.RadioButton
    Friend WithEvents lblMarginLeft As System.Windows.Forms.Label
    Friend WithEvents lblMarginRight As System.Windows.Forms.Label
    Friend WithEvents lblMarginTop As System.Windows.Forms.Label
    Friend WithEvents lblMarginBottom As System.Windows.Forms.Label
    Friend WithEvents txtMarginLeft As System.Windows.Forms.TextBox
    Friend WithEvents txtMarginRight As System.Windows.Forms.TextBox
    Friend WithEvents txtMarginTop As System.Windows.Forms.TextBox
    Friend WithEvents txtMarginBottom As System.Windows.Forms.TextBox
    Friend WithEvents btnPOk As System.Windows.Forms.Button
    Friend WithEvents btnPCancel As System.Windows.Forms.Button
    Friend WithEvents itb As System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PageSetupForm))
        Me.grbPaperSize = New System.Windows.Forms.GroupBox
        Me.cboPaperSource = New System.Windows.Forms.ComboBox
        Me.lblPaperSource = New System.Windows.Forms.Label
        Me.lblPaperSize = New System.Windows.Forms.Label
        Me.cboPaperSize = New System.Windows.Forms.ComboBox
        Me.grbPaperLandscape = New System.Windows.Forms.GroupBox
        Me.rdbLandscape = New System.Windows.Forms.RadioButton
        Me.rdbPortrait = New System.Windows.Forms.RadioButton
        Me.grbPageMargins = New System.Windows.Forms.GroupBox
        Me.txtMarginBottom = New System.Windows.Forms.TextBox
        Me.txtMarginTop = New System.Windows.Forms.TextBox
        Me.txtMarginRight = New System.Windows.Forms.TextBox
        Me.txtMarginLeft = New System.Windows.Forms.TextBox
        Me.lblMarginBottom = New System.Windows.Forms.Label
        Me.lblMarginTop = New System.Windows.Forms.Label
        Me.lblMarginRight = New System.Windows.Forms.Label
        Me.lblMarginLeft = New System.Windows.Forms.Label
        Me.btnPOk = New System.Windows.Forms.Button
        Me.btnPCancel = New System.Windows.Forms.Button
        Me.itb = New System.Windows.Forms.PictureBox
        Me.grbPaperSize.SuspendLayout()
        Me.grbPaperLandscape.SuspendLayout()
        Me.grbPageMargins.SuspendLayout()
        CType(Me.itb, System.ComponentModel.ISupportInitialize).BeginInit()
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
        '
        'tlbUISupport
        '
        Me.tlbUISupport.Size = New System.Drawing.Size(322, 40)
        Me.tlbUISupport.Visible = False
        '
        'grbPaperSize
        '
        Me.grbPaperSize.BackColor = System.Drawing.Color.Transparent
        Me.grbPaperSize.Controls.Add(Me.cboPaperSource)
        Me.grbPaperSize.Controls.Add(Me.lblPaperSource)
        Me.grbPaperSize.Controls.Add(Me.lblPaperSize)
        Me.grbPaperSize.Controls.Add(Me.cboPaperSize)
        Me.grbPaperSize.Location = New System.Drawing.Point(10, 140)
        Me.grbPaperSize.Name = "grbPaperSize"
        Me.grbPaperSize.Size = New System.Drawing.Size(300, 80)
        Me.grbPaperSize.TabIndex = 0
        Me.grbPaperSize.TabStop = False
        Me.grbPaperSize.Text = "纸张"
        '
        'cboPaperSource
        '
        Me.cboPaperSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaperSource.Location = New System.Drawing.Point(80, 50)
        Me.cboPaperSource.Name = "cboPaperSource"
        Me.cboPaperSource.Size = New System.Drawing.Size(200, 20)
        Me.cboPaperSource.TabIndex = 2
        '
        'lblPaperSource
        '
        Me.lblPaperSource.Location = New System.Drawing.Point(10, 55)
        Me.lblPaperSource.Name = "lblPaperSource"
        Me.lblPaperSource.Size = New System.Drawing.Size(54, 18)
        Me.lblPaperSource.TabIndex = 1
        Me.lblPaperSource.Text = "来源:"
        '
        'lblPaperSize
        '
        Me.lblPaperSize.Location = New System.Drawing.Point(10, 25)
        Me.lblPaperSize.Name = "lblPaperSize"
        Me.lblPaperSize.Size = New System.Drawing.Size(54, 18)
        Me.lblPaperSize.TabIndex = 0
        Me.lblPaperSize.Text = "大小:"
        '
        'cboPaperSize
        '
        Me.cboPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaperSize.Location = New System.Drawing.Point(80, 20)
        Me.cboPaperSize.Name = "cboPaperSize"
        Me.cboPaperSize.Size = New System.Drawing.Size(200, 20)
        Me.cboPaperSize.TabIndex = 1
        '
        'grbPaperLandscape
        '
        Me.grbPaperLandscape.BackColor = System.Drawing.Color.Transparent
        Me.grbPaperLandscape.Controls.Add(Me.rdbLandscape)
        Me.grbPaperLandscape.Controls.Add(Me.rdbPortrait)
        Me.grbPaperLandscape.Location = New System.Drawing.Point(10, 225)
        Me.grbPaperLandscape.Name = "grbPaperLandscape"
        Me.grbPaperLandscape.Size = New System.Drawing.Size(100, 80)
        Me.grbPaperLandscape.TabIndex = 0
        Me.grbPaperLandscape.TabStop = False
        Me.grbPaperLandscape.Text = "方向"
        '
        'rdbLandscape
        '
        Me.rdbLandscape.Location = New System.Drawing.Point(10, 45)
        Me.rdbLandscape.Name = "rdbLandscape"
        Me.rdbLandscape.Size = New System.Drawing.Size(60, 24)
        Me.rdbLandscape.TabIndex = 1
        Me.rdbLandscape.Text = "横向"
        '
        'rdbPortrait
        '
        Me.rdbPortrait.Location = New System.Drawing.Point(10, 20)
        Me.rdbPortrait.Name = "rdbPortrait"
        Me.rdbPortrait.Size = New System.Drawing.Size(60, 24)
        Me.rdbPortrait.TabIndex = 0
        Me.rdbPortrait.Text = "纵向"
        '
        'grbPageMargins
        '
        Me.grbPageMargins.BackColor = System.Drawing.Color.Transparent
        Me.grbPageMargins.Controls.Add(Me.txtMarginBottom)
        Me.grbPageMargins.Controls.Add(Me.txtMarginTop)
        Me.grbPageMargins.Controls.Add(Me.txtMarginRight)
        Me.grbPageMargins.Controls.Add(Me.txtMarginLeft)
        Me.grbPageMargins.Controls.Add(Me.lblMarginBottom)
        Me.grbPageMargins.Controls.Add(Me.lblMarginTop)
        Me.grbPageMargins.Controls.Add(Me.lblMarginRight)
        Me.grbPageMargins.Controls.Add(Me.lblMarginLeft)
        Me.grbPageMargins.Location = New System.Drawing.Point(120, 225)
        Me.grbPageMargins.Name = "grbPageMargins"
        Me.grbPageMargins.Size = New System.Drawing.Size(190, 80)
        Me.grbPageMargins.TabIndex = 0
        Me.grbPageMargins.TabStop = False
        Me.grbPageMargins.Text = "页边距 (毫米)"
        '
        'txtMarginBottom
        '
        Me.txtMarginBottom.Location = New System.Drawing.Point(120, 50)
        Me.txtMarginBottom.Name = "txtMarginBottom"
        Me.txtMarginBottom.Size = New System.Drawing.Size(50, 21)
        Me.txtMarginBottom.TabIndex = 6
        '
        'txtMarginTop
        '
        Me.txtMarginTop.Location = New System.Drawing.Point(35, 50)
        Me.txtMarginTop.Name = "txtMarginTop"
        Me.txtMarginTop.Size = New System.Drawing.Size(50, 21)
        Me.txtMarginTop.TabIndex = 5
        '
        'txtMarginRight
        '
        Me.txtMarginRight.Location = New System.Drawing.Point(120, 20)
        Me.txtMarginRight.Name = "txtMarginRight"
        Me.txtMarginRight.Size = New System.Drawing.Size(50, 21)
        Me.txtMarginRight.TabIndex = 4
        '
        'txtMarginLeft
        '
        Me.txtMarginLeft.Location = New System.Drawing.Point(35, 20)
        Me.txtMarginLeft.Name = "txtMarginLeft"
        Me.txtMarginLeft.Size = New System.Drawing.Size(50, 21)
        Me.txtMarginLeft.TabIndex = 1
        '
        'lblMarginBottom
        '
        Me.lblMarginBottom.Location = New System.Drawing.Point(95, 52)
        Me.lblMarginBottom.Name = "lblMarginBottom"
        Me.lblMarginBottom.Size = New System.Drawing.Size(25, 20)
        Me.lblMarginBottom.TabIndex = 3
        Me.lblMarginBottom.Text = "下:"
        '
        'lblMarginTop
        '
        Me.lblMarginTop.Location = New System.Drawing.Point(10, 52)
        Me.lblMarginTop.Name = "lblMarginTop"
        Me.lblMarginTop.Size = New System.Drawing.Size(25, 20)
        Me.lblMarginTop.TabIndex = 2
        Me.lblMarginTop.Text = "上:"
        '
        'lblMarginRight
        '
        Me.lblMarginRight.Location = New System.Drawing.Point(95, 25)
        Me.lblMarginRight.Name = "lblMarginRight"
        Me.lblMarginRight.Size = New System.Drawing.Size(25, 20)
        Me.lblMarginRight.TabIndex = 1
        Me.lblMarginRight.Text = "右:"
        '
        'lblMarginLeft
        '
        Me.lblMarginLeft.Location = New System.Drawing.Point(10, 25)
        Me.lblMarginLeft.Name = "lblMarginLeft"
        Me.lblMarginLeft.Size = New System.Drawing.Size(25, 20)
        Me.lblMarginLeft.TabIndex = 0
        Me.lblMarginLeft.Text = "左:"
        '
        'btnPOk
        '
        Me.btnPOk.Location = New System.Drawing.Point(61, 320)
        Me.btnPOk.Name = "btnPOk"
        Me.btnPOk.Size = New System.Drawing.Size(80, 22)
        Me.btnPOk.TabIndex = 1
        Me.btnPOk.Text = "确定"
        '
        'btnPCancel
        '
        Me.btnPCancel.Location = New System.Drawing.Point(181, 320)
        Me.btnPCancel.Name = "btnPCancel"
        Me.btnPCancel.Size = New System.Drawing.Size(80, 22)
        Me.btnPCancel.TabIndex = 2
        Me.btnPCancel.Text = "取消"
        '
        'itb
        '
        Me.itb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.itb.Location = New System.Drawing.Point(105, 8)
        Me.itb.Name = "itb"
        Me.itb.Size = New System.Drawing.Size(130, 130)
        Me.itb.TabIndex = 3
        Me.itb.TabStop = False
        '
        'PageSetupForm
        '
        Me.ClientSize = New System.Drawing.Size(322, 346)
        Me.Controls.Add(Me.itb)
        Me.Controls.Add(Me.btnPCancel)
        Me.Controls.Add(Me.btnPOk)
        Me.Controls.Add(Me.grbPaperSize)
        Me.Controls.Add(Me.grbPaperLandscape)
        Me.Controls.Add(Me.grbPageMargins)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(328, 378)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(328, 378)
        Me.Name = "PageSetupForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "页面设置"
        Me.Controls.SetChildIndex(Me.grbPageMargins, 0)
        Me.Controls.SetChildIndex(Me.grbPaperLandscape, 0)
        Me.Controls.SetChildIndex(Me.grbPaperSize, 0)
        Me.Controls.SetChildIndex(Me.btnPOk, 0)
        Me.Controls.SetChildIndex(Me.btnPCancel, 0)
        Me.Controls.SetChildIndex(Me.itb, 0)
        Me.Controls.SetChildIndex(Me.tlbUISupport, 0)
        Me.grbPaperSize.ResumeLayout(False)
        Me.grbPaperLandscape.ResumeLayout(False)
        Me.grbPageMargins.ResumeLayout(False)
        Me.grbPageMargins.PerformLayout()
        CType(Me.itb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
