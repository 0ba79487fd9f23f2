<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConstructionBrowForm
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

    Friend WithEvents pnlBillBrowse As System.Windows.Forms.Panel
    Friend WithEvents sptBillBrowse As System.Windows.Forms.Splitter
    Protected WithEvents lblBillName As System.Windows.Forms.Label
    Friend WithEvents dtsMainBrowse As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents gbcJMainGoodsCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJMainGoodsName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJMainModel As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJMainUnit As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dtsJDetailBrowse As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents gbcJGoodsCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJGoodsName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJModel As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJUnit As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJGridQty As System.Windows.Forms.DataGridTextBoxColumn
    Private WithEvents dtgDetailBrowse As System.Windows.Forms.DataGrid
    Private WithEvents dtgMainBrowse As System.Windows.Forms.DataGrid
    Friend WithEvents gbcMainJClassName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJMainPlace As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJClassName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJPlace As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJBarCode1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJBarCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJMainGoodsID As System.Windows.Forms.DataGridTextBoxColumn
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConstructionBrowForm))
        Me.pnlBillBrowse = New System.Windows.Forms.Panel()
        Me.dtgDetailBrowse = New System.Windows.Forms.DataGrid()
        Me.dtsJDetailBrowse = New System.Windows.Forms.DataGridTableStyle()
        Me.gbcJGoodsCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.gbcJGoodsName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.gbcJModel = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.gbcJUnit = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.gbcJClassName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.gbcJPlace = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.gbcJGridQty = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.sptBillBrowse = New System.Windows.Forms.Splitter()
        Me.dtgMainBrowse = New System.Windows.Forms.DataGrid()
        Me.dtsMainBrowse = New System.Windows.Forms.DataGridTableStyle()
        Me.gbcJMainGoodsID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.gbcJMainGoodsCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.gbcJMainGoodsName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.gbcJMainModel = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.gbcJMainUnit = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.gbcMainJClassName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.gbcJMainPlace = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.lblBillName = New System.Windows.Forms.Label()
        Me.gbcJBarCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.gbcJBarCode1 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.pnlUIBrowse.SuspendLayout()
        Me.pnlBillBrowse.SuspendLayout()
        CType(Me.dtgDetailBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtgMainBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Controls.Add(Me.lblBillName)
        Me.pnlUIBrowse.Controls.Add(Me.pnlBillBrowse)
        Me.pnlUIBrowse.Size = New System.Drawing.Size(672, 445)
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
        '
        'tbbPProduct
        '
        Me.tbbPProduct.Visible = False
        '
        'tlbUISupport
        '
        Me.tlbUISupport.Size = New System.Drawing.Size(672, 47)
        '
        'pnlBillBrowse
        '
        Me.pnlBillBrowse.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBillBrowse.Controls.Add(Me.dtgDetailBrowse)
        Me.pnlBillBrowse.Controls.Add(Me.sptBillBrowse)
        Me.pnlBillBrowse.Controls.Add(Me.dtgMainBrowse)
        Me.pnlBillBrowse.Location = New System.Drawing.Point(0, 108)
        Me.pnlBillBrowse.Name = "pnlBillBrowse"
        Me.pnlBillBrowse.Size = New System.Drawing.Size(672, 352)
        Me.pnlBillBrowse.TabIndex = 76
        '
        'dtgDetailBrowse
        '
        Me.dtgDetailBrowse.AllowSorting = False
        Me.dtgDetailBrowse.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dtgDetailBrowse.CaptionVisible = False
        Me.dtgDetailBrowse.DataMember = ""
        Me.dtgDetailBrowse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDetailBrowse.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgDetailBrowse.Location = New System.Drawing.Point(0, 173)
        Me.dtgDetailBrowse.Name = "dtgDetailBrowse"
        Me.dtgDetailBrowse.ParentRowsBackColor = System.Drawing.SystemColors.Window
        Me.dtgDetailBrowse.ReadOnly = True
        Me.dtgDetailBrowse.Size = New System.Drawing.Size(672, 179)
        Me.dtgDetailBrowse.TabIndex = 74
        Me.dtgDetailBrowse.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.dtsJDetailBrowse})
        '
        'dtsJDetailBrowse
        '
        Me.dtsJDetailBrowse.DataGrid = Me.dtgDetailBrowse
        Me.dtsJDetailBrowse.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.gbcJGoodsCode, Me.gbcJGoodsName, Me.gbcJBarCode1, Me.gbcJModel, Me.gbcJUnit, Me.gbcJClassName, Me.gbcJPlace, Me.gbcJGridQty})
        Me.dtsJDetailBrowse.HeaderForeColor = System.Drawing.SystemColors.ControlText
        '
        'gbcJGoodsCode
        '
        Me.gbcJGoodsCode.Format = ""
        Me.gbcJGoodsCode.FormatInfo = Nothing
        Me.gbcJGoodsCode.HeaderText = "散件编码"
        Me.gbcJGoodsCode.MappingName = "JGoodsCode"
        Me.gbcJGoodsCode.NullText = ""
        Me.gbcJGoodsCode.ReadOnly = True
        Me.gbcJGoodsCode.Width = 90
        '
        'gbcJGoodsName
        '
        Me.gbcJGoodsName.Format = ""
        Me.gbcJGoodsName.FormatInfo = Nothing
        Me.gbcJGoodsName.HeaderText = "散件名称"
        Me.gbcJGoodsName.MappingName = "JGoodsName"
        Me.gbcJGoodsName.NullText = ""
        Me.gbcJGoodsName.ReadOnly = True
        Me.gbcJGoodsName.Width = 110
        '
        'gbcJModel
        '
        Me.gbcJModel.Format = ""
        Me.gbcJModel.FormatInfo = Nothing
        Me.gbcJModel.HeaderText = "规格"
        Me.gbcJModel.MappingName = "JModel"
        Me.gbcJModel.NullText = ""
        Me.gbcJModel.ReadOnly = True
        Me.gbcJModel.Width = 90
        '
        'gbcJUnit
        '
        Me.gbcJUnit.Format = ""
        Me.gbcJUnit.FormatInfo = Nothing
        Me.gbcJUnit.HeaderText = "单位"
        Me.gbcJUnit.MappingName = "JUnit"
        Me.gbcJUnit.NullText = ""
        Me.gbcJUnit.ReadOnly = True
        Me.gbcJUnit.Width = 40
        '
        'gbcJClassName
        '
        Me.gbcJClassName.Format = ""
        Me.gbcJClassName.FormatInfo = Nothing
        Me.gbcJClassName.HeaderText = "所属分类"
        Me.gbcJClassName.MappingName = "JClassName"
        Me.gbcJClassName.NullText = ""
        Me.gbcJClassName.ReadOnly = True
        Me.gbcJClassName.Width = 90
        '
        'gbcJPlace
        '
        Me.gbcJPlace.Format = ""
        Me.gbcJPlace.FormatInfo = Nothing
        Me.gbcJPlace.HeaderText = "产地"
        Me.gbcJPlace.MappingName = "JPlace"
        Me.gbcJPlace.NullText = ""
        Me.gbcJPlace.ReadOnly = True
        Me.gbcJPlace.Width = 110
        '
        'gbcJGridQty
        '
        Me.gbcJGridQty.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.gbcJGridQty.Format = ""
        Me.gbcJGridQty.FormatInfo = Nothing
        Me.gbcJGridQty.HeaderText = "定额数量"
        Me.gbcJGridQty.MappingName = "JGridQty"
        Me.gbcJGridQty.NullText = ""
        Me.gbcJGridQty.ReadOnly = True
        Me.gbcJGridQty.Width = 90
        '
        'sptBillBrowse
        '
        Me.sptBillBrowse.Dock = System.Windows.Forms.DockStyle.Top
        Me.sptBillBrowse.Location = New System.Drawing.Point(0, 168)
        Me.sptBillBrowse.MinSize = 1
        Me.sptBillBrowse.Name = "sptBillBrowse"
        Me.sptBillBrowse.Size = New System.Drawing.Size(672, 5)
        Me.sptBillBrowse.TabIndex = 75
        Me.sptBillBrowse.TabStop = False
        '
        'dtgMainBrowse
        '
        Me.dtgMainBrowse.AllowSorting = False
        Me.dtgMainBrowse.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dtgMainBrowse.CaptionVisible = False
        Me.dtgMainBrowse.DataMember = ""
        Me.dtgMainBrowse.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtgMainBrowse.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgMainBrowse.Location = New System.Drawing.Point(0, 0)
        Me.dtgMainBrowse.Name = "dtgMainBrowse"
        Me.dtgMainBrowse.ReadOnly = True
        Me.dtgMainBrowse.Size = New System.Drawing.Size(672, 168)
        Me.dtgMainBrowse.TabIndex = 0
        Me.dtgMainBrowse.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.dtsMainBrowse})
        Me.tipUISupport.SetToolTip(Me.dtgMainBrowse, "双击查看或传送该单据")
        '
        'dtsMainBrowse
        '
        Me.dtsMainBrowse.AllowSorting = False
        Me.dtsMainBrowse.DataGrid = Me.dtgMainBrowse
        Me.dtsMainBrowse.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.gbcJMainGoodsID, Me.gbcJMainGoodsCode, Me.gbcJMainGoodsName, Me.gbcJBarCode, Me.gbcJMainModel, Me.gbcJMainUnit, Me.gbcMainJClassName, Me.gbcJMainPlace})
        Me.dtsMainBrowse.HeaderForeColor = System.Drawing.SystemColors.ControlText
        '
        'gbcJMainGoodsID
        '
        Me.gbcJMainGoodsID.Format = ""
        Me.gbcJMainGoodsID.FormatInfo = Nothing
        Me.gbcJMainGoodsID.MappingName = "JMainGoodsID"
        Me.gbcJMainGoodsID.NullText = ""
        Me.gbcJMainGoodsID.ReadOnly = True
        Me.gbcJMainGoodsID.Width = 0
        '
        'gbcJMainGoodsCode
        '
        Me.gbcJMainGoodsCode.Format = ""
        Me.gbcJMainGoodsCode.FormatInfo = Nothing
        Me.gbcJMainGoodsCode.HeaderText = "套件编码"
        Me.gbcJMainGoodsCode.MappingName = "JGoodsCode"
        Me.gbcJMainGoodsCode.NullText = ""
        Me.gbcJMainGoodsCode.ReadOnly = True
        Me.gbcJMainGoodsCode.Width = 90
        '
        'gbcJMainGoodsName
        '
        Me.gbcJMainGoodsName.Format = ""
        Me.gbcJMainGoodsName.FormatInfo = Nothing
        Me.gbcJMainGoodsName.HeaderText = "套件名称"
        Me.gbcJMainGoodsName.MappingName = "JGoodsName"
        Me.gbcJMainGoodsName.NullText = ""
        Me.gbcJMainGoodsName.ReadOnly = True
        Me.gbcJMainGoodsName.Width = 110
        '
        'gbcJMainModel
        '
        Me.gbcJMainModel.Format = ""
        Me.gbcJMainModel.FormatInfo = Nothing
        Me.gbcJMainModel.HeaderText = "规格"
        Me.gbcJMainModel.MappingName = "JModel"
        Me.gbcJMainModel.NullText = ""
        Me.gbcJMainModel.ReadOnly = True
        Me.gbcJMainModel.Width = 90
        '
        'gbcJMainUnit
        '
        Me.gbcJMainUnit.Format = ""
        Me.gbcJMainUnit.FormatInfo = Nothing
        Me.gbcJMainUnit.HeaderText = "单位"
        Me.gbcJMainUnit.MappingName = "JUnit"
        Me.gbcJMainUnit.NullText = ""
        Me.gbcJMainUnit.ReadOnly = True
        Me.gbcJMainUnit.Width = 40
        '
        'gbcMainJClassName
        '
        Me.gbcMainJClassName.Format = ""
        Me.gbcMainJClassName.FormatInfo = Nothing
        Me.gbcMainJClassName.HeaderText = "所属分类"
        Me.gbcMainJClassName.MappingName = "JClassName"
        Me.gbcMainJClassName.NullText = ""
        Me.gbcMainJClassName.ReadOnly = True
        Me.gbcMainJClassName.Width = 90
        '
        'gbcJMainPlace
        '
        Me.gbcJMainPlace.Format = ""
        Me.gbcJMainPlace.FormatInfo = Nothing
        Me.gbcJMainPlace.HeaderText = "产地"
        Me.gbcJMainPlace.MappingName = "JPlace"
        Me.gbcJMainPlace.NullText = ""
        Me.gbcJMainPlace.ReadOnly = True
        Me.gbcJMainPlace.Width = 110
        '
        'lblBillName
        '
        Me.lblBillName.AutoSize = True
        Me.lblBillName.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblBillName.Location = New System.Drawing.Point(64, 64)
        Me.lblBillName.Name = "lblBillName"
        Me.lblBillName.Size = New System.Drawing.Size(93, 20)
        Me.lblBillName.TabIndex = 77
        Me.lblBillName.Text = "组装关系"
        '
        'gbcJBarCode
        '
        Me.gbcJBarCode.Format = ""
        Me.gbcJBarCode.FormatInfo = Nothing
        Me.gbcJBarCode.HeaderText = "条形码"
        Me.gbcJBarCode.MappingName = "JBarCode"
        Me.gbcJBarCode.ReadOnly = True
        Me.gbcJBarCode.Width = 75
        '
        'gbcJBarCode1
        '
        Me.gbcJBarCode1.Format = ""
        Me.gbcJBarCode1.FormatInfo = Nothing
        Me.gbcJBarCode1.HeaderText = "条形码"
        Me.gbcJBarCode1.MappingName = "JBarCode"
        Me.gbcJBarCode1.ReadOnly = True
        Me.gbcJBarCode1.Width = 75
        '
        'ConstructionBrowForm
        '
        Me.ClientSize = New System.Drawing.Size(672, 445)
        Me.Name = "ConstructionBrowForm"
        Me.ShowInTaskbar = False
        Me.Text = "组装关系"
        Me.pnlUIBrowse.ResumeLayout(False)
        Me.pnlUIBrowse.PerformLayout()
        Me.pnlBillBrowse.ResumeLayout(False)
        CType(Me.dtgDetailBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtgMainBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
