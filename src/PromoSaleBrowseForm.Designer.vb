Imports C1.Win.C1FlexGrid

Partial Public Class PromoSaleBrowseForm
    Inherits ClientShare.UIBrowseForm

    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents dtsPromoSaleBrowse As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents JGoodsCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents JGoodsName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents JModel As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents JUnit As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents JPointSalePrice As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents JSale3Price As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents JPromoSalePrice As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dtgPromoSaleBrowse As System.Windows.Forms.DataGrid
    Friend WithEvents JUserName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents JIsPeriodDisp As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents JPeriodDayDisp As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents JBeginTimeDisp As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents JEndTimeDisp As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents JDeptName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents lblJBillName As System.Windows.Forms.Label
    Friend WithEvents gbcJBillDate As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents JChkrName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents JPromoSaleTaxPrice As System.Windows.Forms.DataGridTextBoxColumn
    <System.Diagnostics.DebuggerStepThrough()> _
            Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PromoSaleBrowseForm))
        Me.dtgPromoSaleBrowse = New System.Windows.Forms.DataGrid()
        Me.dtsPromoSaleBrowse = New System.Windows.Forms.DataGridTableStyle()
        Me.gbcJID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.JDeptName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.gbcJBillDate = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.JGoodsCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.JGoodsName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.JModel = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.JUnit = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.JPointSalePrice = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.JSale3Price = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.JPromoSalePrice = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.JPromoSaleTaxPrice = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.JIsPeriodDisp = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.JPeriodDayDisp = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.JBeginTimeDisp = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.JEndTimeDisp = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.JUserName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.JChkrName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.lblJBillName = New System.Windows.Forms.Label()
        Me.pnlUIBrowse.SuspendLayout()
        CType(Me.dtgPromoSaleBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Controls.Add(Me.lblJBillName)
        Me.pnlUIBrowse.Controls.Add(Me.dtgPromoSaleBrowse)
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
        Me.tbbPSeleBill.Visible = False
        '
        'tbbPSeparator3
        '
        Me.tbbPSeparator3.Visible = False
        '
        'tbbPCancel
        '
        Me.tbbPCancel.Text = "清空"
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
        '
        'tbbPProduct
        '
        Me.tbbPProduct.Visible = False
        '
        'dtgPromoSaleBrowse
        '
        Me.dtgPromoSaleBrowse.AllowSorting = False
        Me.dtgPromoSaleBrowse.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgPromoSaleBrowse.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dtgPromoSaleBrowse.CaptionVisible = False
        Me.dtgPromoSaleBrowse.DataMember = ""
        Me.dtgPromoSaleBrowse.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgPromoSaleBrowse.Location = New System.Drawing.Point(0, 88)
        Me.dtgPromoSaleBrowse.Name = "dtgPromoSaleBrowse"
        Me.dtgPromoSaleBrowse.ReadOnly = True
        Me.dtgPromoSaleBrowse.Size = New System.Drawing.Size(744, 392)
        Me.dtgPromoSaleBrowse.TabIndex = 5
        Me.dtgPromoSaleBrowse.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.dtsPromoSaleBrowse})
        '
        'dtsPromoSaleBrowse
        '
        Me.dtsPromoSaleBrowse.BackColor = System.Drawing.Color.Ivory
        Me.dtsPromoSaleBrowse.DataGrid = Me.dtgPromoSaleBrowse
        Me.dtsPromoSaleBrowse.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.gbcJID, Me.JDeptName, Me.gbcJBillDate, Me.JGoodsCode, Me.JGoodsName, Me.JModel, Me.JUnit, Me.JPointSalePrice, Me.JSale3Price, Me.JPromoSalePrice, Me.JPromoSaleTaxPrice, Me.JIsPeriodDisp, Me.JPeriodDayDisp, Me.JBeginTimeDisp, Me.JEndTimeDisp, Me.JUserName, Me.JChkrName})
        Me.dtsPromoSaleBrowse.HeaderForeColor = System.Drawing.SystemColors.ControlText
        '
        'gbcJID
        '
        Me.gbcJID.Format = ""
        Me.gbcJID.FormatInfo = Nothing
        Me.gbcJID.MappingName = "JID"
        Me.gbcJID.NullText = ""
        Me.gbcJID.ReadOnly = True
        Me.gbcJID.Width = 0
        '
        'JDeptName
        '
        Me.JDeptName.Format = ""
        Me.JDeptName.FormatInfo = Nothing
        Me.JDeptName.HeaderText = "机构"
        Me.JDeptName.MappingName = "JDeptName"
        Me.JDeptName.NullText = ""
        Me.JDeptName.ReadOnly = True
        Me.JDeptName.Width = 90
        '
        'gbcJBillDate
        '
        Me.gbcJBillDate.Format = ""
        Me.gbcJBillDate.FormatInfo = Nothing
        Me.gbcJBillDate.HeaderText = "单据日期"
        Me.gbcJBillDate.MappingName = "JBillDate"
        Me.gbcJBillDate.NullText = ""
        Me.gbcJBillDate.ReadOnly = True
        Me.gbcJBillDate.Width = 110
        '
        'JGoodsCode
        '
        Me.JGoodsCode.Format = ""
        Me.JGoodsCode.FormatInfo = Nothing
        Me.JGoodsCode.HeaderText = "货品编码"
        Me.JGoodsCode.MappingName = "JGoodsCode"
        Me.JGoodsCode.NullText = ""
        Me.JGoodsCode.ReadOnly = True
        Me.JGoodsCode.Width = 90
        '
        'JGoodsName
        '
        Me.JGoodsName.Format = ""
        Me.JGoodsName.FormatInfo = Nothing
        Me.JGoodsName.HeaderText = "货品名称"
        Me.JGoodsName.MappingName = "JGoodsName"
        Me.JGoodsName.NullText = ""
        Me.JGoodsName.ReadOnly = True
        Me.JGoodsName.Width = 150
        '
        'JModel
        '
        Me.JModel.Format = ""
        Me.JModel.FormatInfo = Nothing
        Me.JModel.HeaderText = "规格"
        Me.JModel.MappingName = "JModel"
        Me.JModel.NullText = ""
        Me.JModel.ReadOnly = True
        Me.JModel.Width = 90
        '
        'JUnit
        '
        Me.JUnit.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.JUnit.Format = ""
        Me.JUnit.FormatInfo = Nothing
        Me.JUnit.HeaderText = "单位"
        Me.JUnit.MappingName = "JUnit"
        Me.JUnit.NullText = ""
        Me.JUnit.ReadOnly = True
        Me.JUnit.Width = 50
        '
        'JPointSalePrice
        '
        Me.JPointSalePrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.JPointSalePrice.Format = ""
        Me.JPointSalePrice.FormatInfo = Nothing
        Me.JPointSalePrice.HeaderText = "零售价"
        Me.JPointSalePrice.MappingName = "JPointSalePrice"
        Me.JPointSalePrice.NullText = ""
        Me.JPointSalePrice.ReadOnly = True
        Me.JPointSalePrice.Width = 75
        '
        'JSale3Price
        '
        Me.JSale3Price.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.JSale3Price.Format = ""
        Me.JSale3Price.FormatInfo = Nothing
        Me.JSale3Price.HeaderText = "会员价"
        Me.JSale3Price.MappingName = "JSale3Price"
        Me.JSale3Price.NullText = ""
        Me.JSale3Price.ReadOnly = True
        Me.JSale3Price.Width = 75
        '
        'JPromoSalePrice
        '
        Me.JPromoSalePrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.JPromoSalePrice.Format = ""
        Me.JPromoSalePrice.FormatInfo = Nothing
        Me.JPromoSalePrice.HeaderText = "促销价"
        Me.JPromoSalePrice.MappingName = "JPromoSalePrice"
        Me.JPromoSalePrice.NullText = ""
        Me.JPromoSalePrice.ReadOnly = True
        Me.JPromoSalePrice.Width = 75
        '
        'JPromoSaleTaxPrice
        '
        Me.JPromoSaleTaxPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.JPromoSaleTaxPrice.Format = ""
        Me.JPromoSaleTaxPrice.FormatInfo = Nothing
        Me.JPromoSaleTaxPrice.HeaderText = "含税促销价"
        Me.JPromoSaleTaxPrice.MappingName = "JPromoSaleTaxPrice"
        Me.JPromoSaleTaxPrice.NullText = ""
        Me.JPromoSaleTaxPrice.ReadOnly = True
        Me.JPromoSaleTaxPrice.Width = 75
        '
        'JIsPeriodDisp
        '
        Me.JIsPeriodDisp.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.JIsPeriodDisp.Format = ""
        Me.JIsPeriodDisp.FormatInfo = Nothing
        Me.JIsPeriodDisp.HeaderText = "定期"
        Me.JIsPeriodDisp.MappingName = "JIsPeriodDisp"
        Me.JIsPeriodDisp.NullText = ""
        Me.JIsPeriodDisp.ReadOnly = True
        Me.JIsPeriodDisp.Width = 75
        '
        'JPeriodDayDisp
        '
        Me.JPeriodDayDisp.Format = ""
        Me.JPeriodDayDisp.FormatInfo = Nothing
        Me.JPeriodDayDisp.HeaderText = "定时日期"
        Me.JPeriodDayDisp.MappingName = "JPeriodDayDisp"
        Me.JPeriodDayDisp.NullText = ""
        Me.JPeriodDayDisp.ReadOnly = True
        Me.JPeriodDayDisp.Width = 75
        '
        'JBeginTimeDisp
        '
        Me.JBeginTimeDisp.Format = ""
        Me.JBeginTimeDisp.FormatInfo = Nothing
        Me.JBeginTimeDisp.HeaderText = "开始时间"
        Me.JBeginTimeDisp.MappingName = "JBeginTimeDisp"
        Me.JBeginTimeDisp.NullText = ""
        Me.JBeginTimeDisp.ReadOnly = True
        Me.JBeginTimeDisp.Width = 150
        '
        'JEndTimeDisp
        '
        Me.JEndTimeDisp.Format = ""
        Me.JEndTimeDisp.FormatInfo = Nothing
        Me.JEndTimeDisp.HeaderText = "结束时间"
        Me.JEndTimeDisp.MappingName = "JEndTimeDisp"
        Me.JEndTimeDisp.NullText = ""
        Me.JEndTimeDisp.ReadOnly = True
        Me.JEndTimeDisp.Width = 150
        '
        'JUserName
        '
        Me.JUserName.Format = ""
        Me.JUserName.FormatInfo = Nothing
        Me.JUserName.HeaderText = "制单人"
        Me.JUserName.MappingName = "JUserName"
        Me.JUserName.NullText = ""
        Me.JUserName.ReadOnly = True
        Me.JUserName.Width = 90
        '
        'JChkrName
        '
        Me.JChkrName.Format = ""
        Me.JChkrName.FormatInfo = Nothing
        Me.JChkrName.HeaderText = "审核人"
        Me.JChkrName.MappingName = "JChkrName"
        Me.JChkrName.ReadOnly = True
        Me.JChkrName.Width = 75
        '
        'lblJBillName
        '
        Me.lblJBillName.AutoSize = True
        Me.lblJBillName.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblJBillName.Location = New System.Drawing.Point(120, 56)
        Me.lblJBillName.Name = "lblJBillName"
        Me.lblJBillName.Size = New System.Drawing.Size(109, 19)
        Me.lblJBillName.TabIndex = 6
        Me.lblJBillName.Text = "促销计划表"
        '
        'PromoSaleBrowseForm
        '
        Me.ClientSize = New System.Drawing.Size(744, 477)
        Me.Name = "PromoSaleBrowseForm"
        Me.ShowInTaskbar = False
        Me.Text = "促销计划"
        Me.pnlUIBrowse.ResumeLayout(False)
        Me.pnlUIBrowse.PerformLayout()
        CType(Me.dtgPromoSaleBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
