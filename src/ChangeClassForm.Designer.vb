<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangeClassForm
    Inherits ClientShare.UIBrowseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblClassName As System.Windows.Forms.Label
    Protected WithEvents btnClassName As System.Windows.Forms.Button
    Protected WithEvents txtClassName As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChangeClassForm))
        Me.lblClassName = New System.Windows.Forms.Label
        Me.btnClassName = New System.Windows.Forms.Button
        Me.txtClassName = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlUIBrowse.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Controls.Add(Me.btnCancel)
        Me.pnlUIBrowse.Controls.Add(Me.btnOK)
        Me.pnlUIBrowse.Controls.Add(Me.btnClassName)
        Me.pnlUIBrowse.Controls.Add(Me.txtClassName)
        Me.pnlUIBrowse.Controls.Add(Me.lblClassName)
        Me.pnlUIBrowse.Size = New System.Drawing.Size(386, 151)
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
        Me.tlbUISupport.Size = New System.Drawing.Size(386, 40)
        Me.tlbUISupport.Visible = False
        '
        'lblClassName
        '
        Me.lblClassName.Location = New System.Drawing.Point(32, 40)
        Me.lblClassName.Name = "lblClassName"
        Me.lblClassName.Size = New System.Drawing.Size(200, 23)
        Me.lblClassName.TabIndex = 0
        Me.lblClassName.Text = "将当前所有资料的分类修改为："
        Me.lblClassName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClassName
        '
        Me.btnClassName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClassName.Image = CType(resources.GetObject("btnClassName.Image"), System.Drawing.Image)
        Me.btnClassName.Location = New System.Drawing.Point(320, 40)
        Me.btnClassName.Name = "btnClassName"
        Me.btnClassName.Size = New System.Drawing.Size(16, 20)
        Me.btnClassName.TabIndex = 4
        Me.btnClassName.TabStop = False
        '
        'txtClassName
        '
        Me.txtClassName.AccessibleDescription = ""
        Me.txtClassName.BackColor = System.Drawing.SystemColors.Window
        Me.txtClassName.Location = New System.Drawing.Point(232, 40)
        Me.txtClassName.MaxLength = 30
        Me.txtClassName.Name = "txtClassName"
        Me.txtClassName.Size = New System.Drawing.Size(104, 21)
        Me.txtClassName.TabIndex = 3
        Me.tipUISupport.SetToolTip(Me.txtClassName, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(88, 96)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "确定(&O)"
        Me.tipUISupport.SetToolTip(Me.btnOK, "Alt+O")
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(224, 96)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "取消(Esc)"
        '
        'ChangeClassForm
        '
        Me.ClientSize = New System.Drawing.Size(386, 151)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChangeClassForm"
        Me.ShowInTaskbar = False
        Me.Text = "分类转换"
        Me.pnlUIBrowse.ResumeLayout(False)
        Me.pnlUIBrowse.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
