<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BatchSetSupplyDept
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
        Dim defaultNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("无分类")
        Dim defaultNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("全部", New System.Windows.Forms.TreeNode() {defaultNode3})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BatchSetSupplyDept))
        Me.lblSplite = New System.Windows.Forms.Label
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.trvSupplyClass = New System.Windows.Forms.TreeView
        Me.flgDept = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pnlUIBrowse.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.flgDept, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Controls.Add(Me.SplitContainer1)
        Me.pnlUIBrowse.Location = New System.Drawing.Point(0, 41)
        Me.pnlUIBrowse.Size = New System.Drawing.Size(558, 325)
        '
        'tbbPDeleteLine
        '
        Me.tbbPDeleteLine.Visible = False
        '
        'tbbPClear
        '
        Me.tbbPClear.Visible = False
        '
        'tbbPSeparator1
        '
        Me.tbbPSeparator1.Visible = False
        '
        'tbbPPrint
        '
        Me.tbbPPrint.Visible = False
        '
        'tbbPPreview
        '
        Me.tbbPPreview.Visible = False
        '
        'tbbPSet
        '
        Me.tbbPSet.Visible = False
        '
        'tbbPSparator2
        '
        Me.tbbPSparator2.Visible = False
        '
        'tbbPSeleStock
        '
        Me.tbbPSeleStock.Visible = False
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
        Me.tbbPSeleBill.Text = "全选"
        '
        'tbbPSeparator3
        '
        Me.tbbPSeparator3.Visible = False
        '
        'tbbPCalculator
        '
        Me.tbbPCalculator.Visible = False
        '
        'tbbPAdding
        '
        Me.tbbPAdding.Visible = False
        '
        'tbbPModify
        '
        Me.tbbPModify.Visible = False
        '
        'tbbPDelete
        '
        Me.tbbPDelete.Visible = False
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
        Me.imgSupport.Images.SetKeyName(35, "")
        '
        'tbbPProduct
        '
        Me.tbbPProduct.Visible = False
        '
        'tlbUISupport
        '
        Me.tlbUISupport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tlbUISupport.DropDownArrows = False
        Me.tlbUISupport.Size = New System.Drawing.Size(558, 39)
        '
        'lblSplite
        '
        Me.lblSplite.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSplite.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSplite.Location = New System.Drawing.Point(0, 39)
        Me.lblSplite.Name = "lblSplite"
        Me.lblSplite.Size = New System.Drawing.Size(558, 2)
        Me.lblSplite.TabIndex = 3
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.trvSupplyClass)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(5, 5, 0, 5)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.flgDept)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.SplitContainer1.Size = New System.Drawing.Size(558, 325)
        Me.SplitContainer1.SplitterDistance = 168
        Me.SplitContainer1.TabIndex = 0
        '
        'trvSupplyClass
        '
        Me.trvSupplyClass.CheckBoxes = True
        Me.trvSupplyClass.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvSupplyClass.Location = New System.Drawing.Point(5, 5)
        Me.trvSupplyClass.Name = "trvSupplyClass"
        defaultNode3.Name = ""
        defaultNode3.Tag = "0"
        defaultNode3.Text = "无分类"
        defaultNode4.Name = ""
        defaultNode4.Tag = "-1"
        defaultNode4.Text = "全部"
        Me.trvSupplyClass.Nodes.AddRange(New System.Windows.Forms.TreeNode() {defaultNode4})
        Me.trvSupplyClass.Size = New System.Drawing.Size(163, 315)
        Me.trvSupplyClass.TabIndex = 0
        '
        'flgDept
        '
        Me.flgDept.BackColor = System.Drawing.Color.Transparent
        Me.flgDept.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.flgDept.ColumnInfo = "10,0,0,0,0,75,Columns:"
        Me.flgDept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flgDept.ForeColor = System.Drawing.SystemColors.WindowText
        Me.flgDept.Location = New System.Drawing.Point(0, 5)
        Me.flgDept.Name = "flgDept"
        Me.flgDept.Size = New System.Drawing.Size(381, 315)
        Me.flgDept.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("flgDept.Styles"))
        Me.flgDept.TabIndex = 0
        '
        'BatchSetSupplyDept
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(558, 366)
        Me.Controls.Add(Me.lblSplite)
        Me.Name = "BatchSetSupplyDept"
        Me.Text = "批量设置客户使用机构"
        Me.Controls.SetChildIndex(Me.tlbUISupport, 0)
        Me.Controls.SetChildIndex(Me.lblSplite, 0)
        Me.Controls.SetChildIndex(Me.pnlUIBrowse, 0)
        Me.pnlUIBrowse.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.flgDept, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSplite As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents trvSupplyClass As System.Windows.Forms.TreeView
    Friend WithEvents flgDept As C1.Win.C1FlexGrid.C1FlexGrid
End Class
