<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccBrowse
    Inherits UIBrowseForm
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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AccBrowse))
        Me.lblMessage = New System.Windows.Forms.Label
        Me.lblAcclName = New System.Windows.Forms.Label
        Me.tbcAccBrowse = New System.Windows.Forms.TabControl
        Me.tbpAll = New System.Windows.Forms.TabPage
        Me.trvAll = New System.Windows.Forms.TreeView
        Me.lblJDeptID = New System.Windows.Forms.Label
        Me.idxJDeptID = New System.Windows.Forms.Label
        Me.cmnuImportData = New System.Windows.Forms.ContextMenu
        Me.mnuImportPreAcc = New System.Windows.Forms.MenuItem
        Me.mnuImportUFAcc = New System.Windows.Forms.MenuItem
        Me.pnlUIBrowse.SuspendLayout()
        Me.tbcAccBrowse.SuspendLayout()
        Me.tbpAll.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Controls.Add(Me.idxJDeptID)
        Me.pnlUIBrowse.Controls.Add(Me.lblJDeptID)
        Me.pnlUIBrowse.Controls.Add(Me.lblMessage)
        Me.pnlUIBrowse.Controls.Add(Me.lblAcclName)
        Me.pnlUIBrowse.Controls.Add(Me.tbcAccBrowse)
        Me.pnlUIBrowse.Size = New System.Drawing.Size(722, 472)
        '
        'tbbPDeleteLine
        '
        Me.tbbPDeleteLine.Visible = False
        '
        'tbbPSave
        '
        Me.tbbPSave.Visible = False
        '
        'tbbPClear
        '
        Me.tbbPClear.Visible = False
        '
        'tbbPSparator2
        '
        Me.tbbPSparator2.Visible = False
        '
        'tbbPSeleStock
        '
        Me.tbbPSeleStock.DropDownMenu = Me.cmnuImportData
        Me.tbbPSeleStock.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        '
        'tbbPSurplus
        '
        Me.tbbPSurplus.Visible = False
        '
        'tbbPShortage
        '
        Me.tbbPShortage.Visible = False
        '
        'tbbPSeleBill
        '
        Me.tbbPSeleBill.Visible = False
        '
        'tbbPSeparator3
        '
        Me.tbbPSeparator3.Visible = False
        '
        'tbbPCalculator
        '
        Me.tbbPCalculator.Visible = False
        '
        'tbbPCancel
        '
        Me.tbbPCancel.Visible = False
        '
        'tbbPExcel
        '
        Me.tbbPExcel.Visible = False
        '
        'tbbPBill
        '
        Me.tbbPBill.Visible = False
        '
        'tbbPSeek
        '
        Me.tbbPSeek.Visible = False
        '
        'tbbPAutoGen
        '
        Me.tbbPAutoGen.Visible = False
        '
        'tbbEmail
        '
        Me.tbbEmail.Visible = False
        '
        'tbbPChkBill
        '
        Me.tbbPChkBill.Visible = False
        '
        'tbbPSeparator4
        '
        Me.tbbPSeparator4.Visible = False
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
        'tbbPProduct
        '
        Me.tbbPProduct.Visible = False
        '
        'tlbUISupport
        '
        Me.tlbUISupport.ButtonSize = New System.Drawing.Size(42, 43)
        Me.tlbUISupport.Size = New System.Drawing.Size(722, 40)
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.ForeColor = System.Drawing.Color.Navy
        Me.lblMessage.Location = New System.Drawing.Point(400, 88)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(65, 12)
        Me.lblMessage.TabIndex = 58
        Me.lblMessage.Text = "编码规则："
        '
        'lblAcclName
        '
        Me.lblAcclName.AutoSize = True
        Me.lblAcclName.BackColor = System.Drawing.Color.Transparent
        Me.lblAcclName.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblAcclName.Location = New System.Drawing.Point(24, 56)
        Me.lblAcclName.Name = "lblAcclName"
        Me.lblAcclName.Size = New System.Drawing.Size(129, 19)
        Me.lblAcclName.TabIndex = 57
        Me.lblAcclName.Text = "会计科目浏览"
        '
        'tbcAccBrowse
        '
        Me.tbcAccBrowse.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbcAccBrowse.Controls.Add(Me.tbpAll)
        Me.tbcAccBrowse.Location = New System.Drawing.Point(-2, 112)
        Me.tbcAccBrowse.Name = "tbcAccBrowse"
        Me.tbcAccBrowse.SelectedIndex = 0
        Me.tbcAccBrowse.Size = New System.Drawing.Size(732, 363)
        Me.tbcAccBrowse.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tbcAccBrowse.TabIndex = 56
        '
        'tbpAll
        '
        Me.tbpAll.Controls.Add(Me.trvAll)
        Me.tbpAll.Location = New System.Drawing.Point(4, 21)
        Me.tbpAll.Name = "tbpAll"
        Me.tbpAll.Size = New System.Drawing.Size(724, 338)
        Me.tbpAll.TabIndex = 0
        Me.tbpAll.Text = "全部"
        Me.tbpAll.UseVisualStyleBackColor = True
        '
        'trvAll
        '
        Me.trvAll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trvAll.Location = New System.Drawing.Point(2, 3)
        Me.trvAll.Name = "trvAll"
        Me.trvAll.Size = New System.Drawing.Size(714, 332)
        Me.trvAll.TabIndex = 2
        '
        'lblJDeptID
        '
        Me.lblJDeptID.AutoSize = True
        Me.lblJDeptID.ForeColor = System.Drawing.Color.Navy
        Me.lblJDeptID.Location = New System.Drawing.Point(32, 88)
        Me.lblJDeptID.Name = "lblJDeptID"
        Me.lblJDeptID.Size = New System.Drawing.Size(65, 12)
        Me.lblJDeptID.TabIndex = 59
        Me.lblJDeptID.Text = "使用机构："
        '
        'idxJDeptID
        '
        Me.idxJDeptID.AutoSize = True
        Me.idxJDeptID.ForeColor = System.Drawing.Color.Navy
        Me.idxJDeptID.Location = New System.Drawing.Point(96, 88)
        Me.idxJDeptID.Name = "idxJDeptID"
        Me.idxJDeptID.Size = New System.Drawing.Size(0, 12)
        Me.idxJDeptID.TabIndex = 60
        '
        'cmnuImportData
        '
        Me.cmnuImportData.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuImportPreAcc, Me.mnuImportUFAcc})
        '
        'mnuImportPreAcc
        '
        Me.mnuImportPreAcc.Index = 0
        Me.mnuImportPreAcc.Text = "导入预置科目"
        '
        'mnuImportUFAcc
        '
        Me.mnuImportUFAcc.Index = 1
        Me.mnuImportUFAcc.Text = "导入会计科目"
        '
        'AccBrowse
        '
        Me.ClientSize = New System.Drawing.Size(722, 472)
        Me.KeyPreview = True
        Me.Name = "AccBrowse"
        Me.ShowInTaskbar = False
        Me.Text = "会计科目"
        Me.pnlUIBrowse.ResumeLayout(False)
        Me.pnlUIBrowse.PerformLayout()
        Me.tbcAccBrowse.ResumeLayout(False)
        Me.tbpAll.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Protected WithEvents lblAcclName As System.Windows.Forms.Label
    Public WithEvents tbcAccBrowse As System.Windows.Forms.TabControl
    Friend WithEvents tbpAll As System.Windows.Forms.TabPage
    Friend WithEvents trvAll As System.Windows.Forms.TreeView
    Friend WithEvents lblJDeptID As System.Windows.Forms.Label
    Friend WithEvents idxJDeptID As System.Windows.Forms.Label
    Friend WithEvents cmnuImportData As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuImportPreAcc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportUFAcc As System.Windows.Forms.MenuItem
End Class
