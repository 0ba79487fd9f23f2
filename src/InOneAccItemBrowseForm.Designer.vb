<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InOneAccItemBrowseForm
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

    Protected WithEvents lblBillName As System.Windows.Forms.Label
    Friend WithEvents gbcJAccCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJAccName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJDeptName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dtgInOneAccItemBrowse As System.Windows.Forms.DataGrid
    Friend WithEvents dtsInOneAccItemBrowse As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents gbcJID As System.Windows.Forms.DataGridTextBoxColumn
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InOneAccItemBrowseForm))
		Me.dtgInOneAccItemBrowse = New System.Windows.Forms.DataGrid()
		Me.dtsInOneAccItemBrowse = New System.Windows.Forms.DataGridTableStyle()
		Me.gbcJID = New System.Windows.Forms.DataGridTextBoxColumn()
		Me.gbcJAccCode = New System.Windows.Forms.DataGridTextBoxColumn()
		Me.gbcJAccName = New System.Windows.Forms.DataGridTextBoxColumn()
		Me.gbcJDeptName = New System.Windows.Forms.DataGridTextBoxColumn()
		Me.lblBillName = New System.Windows.Forms.Label()
		Me.pnlUIBrowse.SuspendLayout()
		CType(Me.dtgInOneAccItemBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'pnlUIBrowse
		'
		Me.pnlUIBrowse.Controls.Add(Me.dtgInOneAccItemBrowse)
		Me.pnlUIBrowse.Controls.Add(Me.lblBillName)
		Me.pnlUIBrowse.Size = New System.Drawing.Size(642, 423)
		'
		'tbbPDeleteLine
		'
		Me.tbbPDeleteLine.Visible = false
		'
		'tbbPSave
		'
		Me.tbbPSave.Visible = false
		'
		'tbbPClear
		'
		Me.tbbPClear.Visible = false
		'
		'tbbPPrint
		'
		Me.tbbPPrint.Visible = false
		'
		'tbbPPreview
		'
		Me.tbbPPreview.Visible = false
		'
		'tbbPSet
		'
		Me.tbbPSet.Visible = false
		'
		'tbbPSparator2
		'
		Me.tbbPSparator2.Visible = false
		'
		'tbbPSeleStock
		'
		Me.tbbPSeleStock.Visible = false
		'
		'tbbPSurplus
		'
		Me.tbbPSurplus.Visible = false
		'
		'tbbPShortage
		'
		Me.tbbPShortage.Visible = false
		'
		'tbbPSeleBill
		'
		Me.tbbPSeleBill.Visible = false
		'
		'tbbPSeparator3
		'
		Me.tbbPSeparator3.Visible = false
		'
		'tbbPCalculator
		'
		Me.tbbPCalculator.Visible = false
		'
		'tbbPCancel
		'
		Me.tbbPCancel.Visible = false
		'
		'tbbPBill
		'
		Me.tbbPBill.Visible = false
		'
		'tbbPAutoGen
		'
		Me.tbbPAutoGen.Visible = false
		'
		'tbbEmail
		'
		Me.tbbEmail.Visible = false
		'
		'tbbPChkBill
		'
		Me.tbbPChkBill.Visible = false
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
		'tbbPProduct
		'
		Me.tbbPProduct.Visible = false
		'
		'tlbUISupport
		'
		Me.tlbUISupport.DropDownArrows = false
		Me.tlbUISupport.Size = New System.Drawing.Size(642, 40)
		'
		'dtgInOneAccItemBrowse
		'
		Me.dtgInOneAccItemBrowse.AllowSorting = false
		Me.dtgInOneAccItemBrowse.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.dtgInOneAccItemBrowse.BackgroundColor = System.Drawing.SystemColors.Window
		Me.dtgInOneAccItemBrowse.CaptionVisible = false
		Me.dtgInOneAccItemBrowse.DataMember = ""
		Me.dtgInOneAccItemBrowse.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.dtgInOneAccItemBrowse.Location = New System.Drawing.Point(0, 85)
		Me.dtgInOneAccItemBrowse.Name = "dtgInOneAccItemBrowse"
		Me.dtgInOneAccItemBrowse.ReadOnly = true
		Me.dtgInOneAccItemBrowse.Size = New System.Drawing.Size(640, 339)
		Me.dtgInOneAccItemBrowse.TabIndex = 8
		Me.dtgInOneAccItemBrowse.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.dtsInOneAccItemBrowse})
		'
		'dtsInOneAccItemBrowse
		'
		Me.dtsInOneAccItemBrowse.BackColor = System.Drawing.Color.Ivory
		Me.dtsInOneAccItemBrowse.DataGrid = Me.dtgInOneAccItemBrowse
		Me.dtsInOneAccItemBrowse.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.gbcJID, Me.gbcJAccCode, Me.gbcJAccName, Me.gbcJDeptName})
		Me.dtsInOneAccItemBrowse.HeaderForeColor = System.Drawing.SystemColors.ControlText
		'
		'gbcJID
		'
		Me.gbcJID.Format = ""
		Me.gbcJID.FormatInfo = Nothing
		Me.gbcJID.MappingName = "JID"
		Me.gbcJID.NullText = ""
		Me.gbcJID.ReadOnly = true
		Me.gbcJID.Width = 0
		'
		'gbcJAccCode
		'
		Me.gbcJAccCode.Format = ""
		Me.gbcJAccCode.FormatInfo = Nothing
		Me.gbcJAccCode.HeaderText = "编码"
		Me.gbcJAccCode.MappingName = "JAccCode"
		Me.gbcJAccCode.NullText = ""
		Me.gbcJAccCode.ReadOnly = true
		Me.gbcJAccCode.Width = 110
		'
		'gbcJAccName
		'
		Me.gbcJAccName.Format = ""
		Me.gbcJAccName.FormatInfo = Nothing
		Me.gbcJAccName.HeaderText = "名称"
		Me.gbcJAccName.MappingName = "JAccName"
		Me.gbcJAccName.NullText = ""
		Me.gbcJAccName.ReadOnly = true
		Me.gbcJAccName.Width = 150
		'
		'gbcJDeptName
		'
		Me.gbcJDeptName.Format = ""
		Me.gbcJDeptName.FormatInfo = Nothing
		Me.gbcJDeptName.HeaderText = "使用机构"
		Me.gbcJDeptName.MappingName = "JDeptName"
		Me.gbcJDeptName.NullText = ""
		Me.gbcJDeptName.ReadOnly = true
		Me.gbcJDeptName.Width = 110
		'
		'lblBillName
		'
		Me.lblBillName.AutoSize = true
		Me.lblBillName.Font = New System.Drawing.Font("宋体", 15!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134,Byte))
		Me.lblBillName.Location = New System.Drawing.Point(40, 53)
		Me.lblBillName.Name = "lblBillName"
		Me.lblBillName.Size = New System.Drawing.Size(0, 20)
		Me.lblBillName.TabIndex = 7
		'
		'InOneAccItemBrowseForm
		'
		Me.ClientSize = New System.Drawing.Size(642, 423)
		Me.MaximizeBox = false
		Me.Name = "InOneAccItemBrowseForm"
		Me.Text = ""
		Me.pnlUIBrowse.ResumeLayout(false)
		Me.pnlUIBrowse.PerformLayout
		CType(Me.dtgInOneAccItemBrowse, System.ComponentModel.ISupportInitialize).EndInit
		Me.ResumeLayout(false)
		Me.PerformLayout

End Sub
End Class
