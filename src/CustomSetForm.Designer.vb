<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomSetForm
    Inherits ClientShare.UIBrowseForm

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

    Friend WithEvents btnSure As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents flgCustomSet As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlMsg As System.Windows.Forms.Panel
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomSetForm))
        Me.btnSure = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.flgCustomSet = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pnlMsg = New System.Windows.Forms.Panel
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblMsg = New System.Windows.Forms.Label
        Me.pnlUIBrowse.SuspendLayout()
        CType(Me.flgCustomSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMsg.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Controls.Add(Me.pnlMsg)
        Me.pnlUIBrowse.Controls.Add(Me.flgCustomSet)
        Me.pnlUIBrowse.Controls.Add(Me.btnCancel)
        Me.pnlUIBrowse.Controls.Add(Me.btnSure)
        Me.pnlUIBrowse.Size = New System.Drawing.Size(432, 293)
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
        Me.tlbUISupport.DropDownArrows = False
        Me.tlbUISupport.Size = New System.Drawing.Size(432, 40)
        Me.tlbUISupport.Visible = False
        '
        'btnSure
        '
        Me.btnSure.Location = New System.Drawing.Point(116, 256)
        Me.btnSure.Name = "btnSure"
        Me.btnSure.Size = New System.Drawing.Size(80, 25)
        Me.btnSure.TabIndex = 0
        Me.btnSure.Text = "保存"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(236, 256)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 25)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "退出"
        '
        'flgCustomSet
        '
        Me.flgCustomSet.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flgCustomSet.BackColor = System.Drawing.Color.FloralWhite
        Me.flgCustomSet.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.flgCustomSet.ColumnInfo = "10,1,0,0,0,75,Columns:0{Width:23;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flgCustomSet.ForeColor = System.Drawing.SystemColors.WindowText
        Me.flgCustomSet.Location = New System.Drawing.Point(0, 0)
        Me.flgCustomSet.Name = "flgCustomSet"
        Me.flgCustomSet.Size = New System.Drawing.Size(432, 192)
        Me.flgCustomSet.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("")
        Me.flgCustomSet.TabIndex = 2
        '
        'pnlMsg
        '
        Me.pnlMsg.Controls.Add(Me.lblDescription)
        Me.pnlMsg.Controls.Add(Me.lblMsg)
        Me.pnlMsg.Location = New System.Drawing.Point(0, 192)
        Me.pnlMsg.Name = "pnlMsg"
        Me.pnlMsg.Size = New System.Drawing.Size(432, 56)
        Me.pnlMsg.TabIndex = 3
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(72, 8)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(352, 48)
        Me.lblDescription.TabIndex = 1
        Me.lblDescription.Text = "设置生效后，打印预览将取自定义名称列的数据。如果想取消设置，请将自定义名称设为空，打印预览默认取原来的数据。"
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Location = New System.Drawing.Point(16, 8)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(41, 12)
        Me.lblMsg.TabIndex = 0
        Me.lblMsg.Text = "说明："
        '
        'CustomSetForm
        '
        Me.ClientSize = New System.Drawing.Size(432, 293)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomSetForm"
        Me.ShowInTaskbar = False
        Me.Text = "自定义设置"
        Me.pnlUIBrowse.ResumeLayout(False)
        CType(Me.flgCustomSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMsg.ResumeLayout(False)
        Me.pnlMsg.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
