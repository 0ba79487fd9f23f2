<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputInfo
    Inherits UIBrowseForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InputInfo))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblReportName = New System.Windows.Forms.Label
        Me.lblReportType = New System.Windows.Forms.Label
        Me.txtReportName = New System.Windows.Forms.TextBox
        Me.cmbReportType = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Size = New System.Drawing.Size(345, 171)
        '
        'imgSupport
        '
        Me.imgSupport.ImageStream = CType(resources.GetObject("imgSupport.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgSupport.Images.SetKeyName(0, "")
        Me.imgSupport.Images.SetKeyName(1, "new.png")
        Me.imgSupport.Images.SetKeyName(2, "Edit.png")
        Me.imgSupport.Images.SetKeyName(3, "save.png")
        Me.imgSupport.Images.SetKeyName(4, "delete.png")
        Me.imgSupport.Images.SetKeyName(5, "")
        Me.imgSupport.Images.SetKeyName(6, "")
        Me.imgSupport.Images.SetKeyName(7, "")
        Me.imgSupport.Images.SetKeyName(8, "")
        Me.imgSupport.Images.SetKeyName(9, "Print.png")
        Me.imgSupport.Images.SetKeyName(10, "Preview.png")
        Me.imgSupport.Images.SetKeyName(11, "Properties.png")
        Me.imgSupport.Images.SetKeyName(12, "export.png")
        Me.imgSupport.Images.SetKeyName(13, "import.png")
        Me.imgSupport.Images.SetKeyName(14, "")
        Me.imgSupport.Images.SetKeyName(15, "")
        Me.imgSupport.Images.SetKeyName(16, "")
        Me.imgSupport.Images.SetKeyName(17, "")
        Me.imgSupport.Images.SetKeyName(18, "")
        Me.imgSupport.Images.SetKeyName(19, "choose.png")
        Me.imgSupport.Images.SetKeyName(20, "")
        Me.imgSupport.Images.SetKeyName(21, "search.png")
        Me.imgSupport.Images.SetKeyName(22, "")
        Me.imgSupport.Images.SetKeyName(23, "calc.png")
        Me.imgSupport.Images.SetKeyName(24, "")
        Me.imgSupport.Images.SetKeyName(25, "ClosePreviewHS.png")
        Me.imgSupport.Images.SetKeyName(26, "ZoomHS.png")
        Me.imgSupport.Images.SetKeyName(27, "")
        Me.imgSupport.Images.SetKeyName(28, "DataContainer_MoveFirstHS.png")
        Me.imgSupport.Images.SetKeyName(29, "DataContainer_MovePreviousHS.png")
        Me.imgSupport.Images.SetKeyName(30, "DataContainer_MoveNextHS.png")
        Me.imgSupport.Images.SetKeyName(31, "DataContainer_MoveLastHS.png")
        Me.imgSupport.Images.SetKeyName(32, "")
        Me.imgSupport.Images.SetKeyName(33, "")
        Me.imgSupport.Images.SetKeyName(34, "")
        Me.imgSupport.Images.SetKeyName(35, "")
        Me.imgSupport.Images.SetKeyName(36, "fujian.jpg")
        '
        'tlbUISupport
        '
        Me.tlbUISupport.Size = New System.Drawing.Size(345, 40)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(65, 114)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 20
        Me.btnOK.Text = "确定"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(209, 114)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 22
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblReportName
        '
        Me.lblReportName.AutoSize = True
        Me.lblReportName.Location = New System.Drawing.Point(50, 27)
        Me.lblReportName.Name = "lblReportName"
        Me.lblReportName.Size = New System.Drawing.Size(65, 12)
        Me.lblReportName.TabIndex = 2
        Me.lblReportName.Text = "报表名称："
        '
        'lblReportType
        '
        Me.lblReportType.AutoSize = True
        Me.lblReportType.Location = New System.Drawing.Point(50, 74)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(65, 12)
        Me.lblReportType.TabIndex = 3
        Me.lblReportType.Text = "报表类型："
        '
        'txtReportName
        '
        Me.txtReportName.Location = New System.Drawing.Point(136, 24)
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Size = New System.Drawing.Size(148, 21)
        Me.txtReportName.TabIndex = 0
        '
        'cmbReportType
        '
        Me.cmbReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportType.FormattingEnabled = True
        Me.cmbReportType.ItemHeight = 12
        Me.cmbReportType.Items.AddRange(New Object() {"统计报表", "明细报表", "集团报表", "汇总报表"})
        Me.cmbReportType.Location = New System.Drawing.Point(136, 71)
        Me.cmbReportType.Name = "cmbReportType"
        Me.cmbReportType.Size = New System.Drawing.Size(148, 20)
        Me.cmbReportType.TabIndex = 5
        '
        'InputInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(345, 171)
        Me.Controls.Add(Me.cmbReportType)
        Me.Controls.Add(Me.txtReportName)
        Me.Controls.Add(Me.lblReportType)
        Me.Controls.Add(Me.lblReportName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InputInfo"
        Me.ShowInTaskbar = False
        Me.Text = "新增EXCEL报表"
        Me.Controls.SetChildIndex(Me.pnlUIBrowse, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lblReportName, 0)
        Me.Controls.SetChildIndex(Me.lblReportType, 0)
        Me.Controls.SetChildIndex(Me.txtReportName, 0)
        Me.Controls.SetChildIndex(Me.cmbReportType, 0)
        Me.Controls.SetChildIndex(Me.tlbUISupport, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblReportName As System.Windows.Forms.Label
    Friend WithEvents lblReportType As System.Windows.Forms.Label
    Friend WithEvents txtReportName As System.Windows.Forms.TextBox
    Friend WithEvents cmbReportType As System.Windows.Forms.ComboBox
End Class
