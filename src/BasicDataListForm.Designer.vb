<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BasicDataListForm
    Inherits ClientShare.UIBrowseForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents trvbasicsort As System.Windows.Forms.TreeView

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BasicDataListForm))
        Me.trvbasicsort = New System.Windows.Forms.TreeView
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Size = New System.Drawing.Size(242, 274)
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
        Me.tlbUISupport.Size = New System.Drawing.Size(242, 40)
        Me.tlbUISupport.Visible = False
        '
        'trvbasicsort
        '
        Me.trvbasicsort.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvbasicsort.ItemHeight = 14
        Me.trvbasicsort.Location = New System.Drawing.Point(0, 40)
        Me.trvbasicsort.Name = "trvbasicsort"
        Me.trvbasicsort.Size = New System.Drawing.Size(242, 234)
        Me.trvbasicsort.TabIndex = 54
        '
        'BasicDataListForm
        '
        Me.ClientSize = New System.Drawing.Size(242, 274)
        Me.Controls.Add(Me.trvbasicsort)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BasicDataListForm"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "请选择"
        Me.Controls.SetChildIndex(Me.pnlUIBrowse, 0)
        Me.Controls.SetChildIndex(Me.tlbUISupport, 0)
        Me.Controls.SetChildIndex(Me.trvbasicsort, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
