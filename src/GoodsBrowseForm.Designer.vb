Partial Public Class GoodsBrowseForm
    Inherits UIBrowseForm

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlCondition As System.Windows.Forms.Panel
    Friend WithEvents pnlJGoodsCode As System.Windows.Forms.Panel
    Friend WithEvents lblJGoodsCode As System.Windows.Forms.Label
    Friend WithEvents txtJGoodsCode As System.Windows.Forms.TextBox
    Friend WithEvents pnlJGoodsName As System.Windows.Forms.Panel
    Friend WithEvents txtJGoodsName As System.Windows.Forms.TextBox
    Friend WithEvents lblJGoodsName As System.Windows.Forms.Label
    Friend WithEvents pnlJBarCode As System.Windows.Forms.Panel
    Friend WithEvents txtJBarCode As System.Windows.Forms.TextBox
    Friend WithEvents lblJBarCode As System.Windows.Forms.Label
    Friend WithEvents pnlJModel As System.Windows.Forms.Panel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GoodsBrowseForm))
        Me.lblBillName = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.cmuBarCode = New System.Windows.Forms.ContextMenu
        Me.mnuBarCodePrint = New System.Windows.Forms.MenuItem
        Me.mnuBarCodeExcel = New System.Windows.Forms.MenuItem
        Me.mnuImportBarCode = New System.Windows.Forms.MenuItem
        Me.mnuImportDressCode = New System.Windows.Forms.MenuItem
        Me.flgGoodsBrowse = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.trvGoodsClass = New System.Windows.Forms.TreeView
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.flgDetail = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pnlCondition = New System.Windows.Forms.Panel
        Me.btnSeek = New System.Windows.Forms.Button
        Me.pnlJMainProductsMark = New System.Windows.Forms.Panel
        Me.cmbJMainProductsMark = New System.Windows.Forms.ComboBox
        Me.lblJMainProductsMark = New System.Windows.Forms.Label
        Me.pnlJClassID = New System.Windows.Forms.Panel
        Me.btnJClassID = New System.Windows.Forms.Button
        Me.idxJClassID = New System.Windows.Forms.TextBox
        Me.lblJClassID = New System.Windows.Forms.Label
        Me.pnlJBarCode = New System.Windows.Forms.Panel
        Me.txtJBarCode = New System.Windows.Forms.TextBox
        Me.lblJBarCode = New System.Windows.Forms.Label
        Me.pnlJModel = New System.Windows.Forms.Panel
        Me.txtJModel = New System.Windows.Forms.TextBox
        Me.lblJModel = New System.Windows.Forms.Label
        Me.pnlJGoodsName = New System.Windows.Forms.Panel
        Me.txtJGoodsName = New System.Windows.Forms.TextBox
        Me.lblJGoodsName = New System.Windows.Forms.Label
        Me.pnlJGoodsCode = New System.Windows.Forms.Panel
        Me.txtJGoodsCode = New System.Windows.Forms.TextBox
        Me.lblJGoodsCode = New System.Windows.Forms.Label
        Me.pnlUIBrowse.SuspendLayout()
        CType(Me.flgGoodsBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.flgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCondition.SuspendLayout()
        Me.pnlJMainProductsMark.SuspendLayout()
        Me.pnlJClassID.SuspendLayout()
        Me.pnlJBarCode.SuspendLayout()
        Me.pnlJModel.SuspendLayout()
        Me.pnlJGoodsName.SuspendLayout()
        Me.pnlJGoodsCode.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlUIBrowse.Controls.Add(Me.pnlCondition)
        Me.pnlUIBrowse.Controls.Add(Me.SplitContainer1)
        Me.pnlUIBrowse.Controls.Add(Me.lblBillName)
        Me.pnlUIBrowse.Controls.Add(Me.lblTotal)
        Me.pnlUIBrowse.Dock = System.Windows.Forms.DockStyle.None
        Me.pnlUIBrowse.Size = New System.Drawing.Size(768, 542)
        '
        'tbbPDeleteLine
        '
        Me.tbbPDeleteLine.ImageIndex = 4
        Me.tbbPDeleteLine.Visible = False
        '
        'tbbPSave
        '
        Me.tbbPSave.ImageIndex = 11
        Me.tbbPSave.Text = "确定"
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
        Me.tbbPSet.ToolTipText = "显示打印设置(Ctrl+R)"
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
        'tbbPExpense
        '
        Me.tbbPExpense.DropDownMenu = Me.cmuBarCode
        Me.tbbPExpense.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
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
        'tbbPBill
        '
        Me.tbbPBill.Visible = False
        '
        'tbbPAutoGen
        '
        Me.tbbPAutoGen.Visible = False
        '
        'tbbPChkBill
        '
        Me.tbbPChkBill.Visible = False
        '
        'tbbPSeparator4
        '
        Me.tbbPSeparator4.ImageIndex = 5
        Me.tbbPSeparator4.Style = System.Windows.Forms.ToolBarButtonStyle.PushButton
        Me.tbbPSeparator4.Tag = "ChangeClass"
        Me.tbbPSeparator4.Text = "转分类"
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
        Me.tlbUISupport.Size = New System.Drawing.Size(764, 40)
        '
        'tbbPCopy
        '
        Me.tbbPCopy.ImageIndex = 27
        Me.tbbPCopy.Visible = True
        '
        'lblBillName
        '
        Me.lblBillName.AutoSize = True
        Me.lblBillName.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Bold)
        Me.lblBillName.Location = New System.Drawing.Point(42, 66)
        Me.lblBillName.Name = "lblBillName"
        Me.lblBillName.Size = New System.Drawing.Size(135, 20)
        Me.lblBillName.TabIndex = 3
        Me.lblBillName.Text = "货品资料浏览"
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(442, 74)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(0, 12)
        Me.lblTotal.TabIndex = 72
        '
        'cmuBarCode
        '
        Me.cmuBarCode.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuBarCodePrint, Me.mnuBarCodeExcel, Me.mnuImportBarCode, Me.mnuImportDressCode})
        '
        'mnuBarCodePrint
        '
        Me.mnuBarCodePrint.Index = 0
        Me.mnuBarCodePrint.Text = "打印"
        '
        'mnuBarCodeExcel
        '
        Me.mnuBarCodeExcel.Index = 1
        Me.mnuBarCodeExcel.Text = "导出Excel"
        '
        'mnuImportBarCode
        '
        Me.mnuImportBarCode.Index = 2
        Me.mnuImportBarCode.Text = "导入多计量单位条码"
        Me.mnuImportBarCode.Visible = False
        '
        'mnuImportDressCode
        '
        Me.mnuImportDressCode.Index = 3
        Me.mnuImportDressCode.Text = "导入服装条码"
        Me.mnuImportDressCode.Visible = False
        '
        'flgGoodsBrowse
        '
        Me.flgGoodsBrowse.BackColor = System.Drawing.SystemColors.Window
        Me.flgGoodsBrowse.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.flgGoodsBrowse.ColumnInfo = "10,1,0,0,0,75,Columns:0{Width:31;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flgGoodsBrowse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flgGoodsBrowse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.flgGoodsBrowse.Location = New System.Drawing.Point(0, 0)
        Me.flgGoodsBrowse.Name = "flgGoodsBrowse"
        Me.flgGoodsBrowse.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.flgGoodsBrowse.Size = New System.Drawing.Size(573, 372)
        Me.flgGoodsBrowse.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("")
        Me.flgGoodsBrowse.TabIndex = 0
        '
        'trvGoodsClass
        '
        Me.trvGoodsClass.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvGoodsClass.HideSelection = False
        Me.trvGoodsClass.Location = New System.Drawing.Point(0, 0)
        Me.trvGoodsClass.Name = "trvGoodsClass"
        Me.trvGoodsClass.Size = New System.Drawing.Size(191, 372)
        Me.trvGoodsClass.TabIndex = 3
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 111)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.trvGoodsClass)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.flgDetail)
        Me.SplitContainer1.Panel2.Controls.Add(Me.flgGoodsBrowse)
        Me.SplitContainer1.Size = New System.Drawing.Size(768, 372)
        Me.SplitContainer1.SplitterDistance = 191
        Me.SplitContainer1.TabIndex = 0
        Me.SplitContainer1.TabStop = False
        '
        'flgDetail
        '
        Me.flgDetail.AllowEditing = False
        Me.flgDetail.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flgDetail.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flgDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.flgDetail.BackColor = System.Drawing.Color.Transparent
        Me.flgDetail.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.flgDetail.ColumnInfo = "10,1,0,0,0,75,Columns:0{Width:32;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{AllowEditi" & _
            "ng:False;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flgDetail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.flgDetail.Location = New System.Drawing.Point(32, 77)
        Me.flgDetail.Margin = New System.Windows.Forms.Padding(0)
        Me.flgDetail.Name = "flgDetail"
        Me.flgDetail.Size = New System.Drawing.Size(457, 241)
        Me.flgDetail.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("")
        Me.flgDetail.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.flgDetail.TabIndex = 5
        Me.flgDetail.Visible = False
        '
        'pnlCondition
        '
        Me.pnlCondition.Controls.Add(Me.btnSeek)
        Me.pnlCondition.Controls.Add(Me.pnlJMainProductsMark)
        Me.pnlCondition.Controls.Add(Me.pnlJClassID)
        Me.pnlCondition.Controls.Add(Me.pnlJBarCode)
        Me.pnlCondition.Controls.Add(Me.pnlJModel)
        Me.pnlCondition.Controls.Add(Me.pnlJGoodsName)
        Me.pnlCondition.Controls.Add(Me.pnlJGoodsCode)
        Me.pnlCondition.Location = New System.Drawing.Point(0, 48)
        Me.pnlCondition.Name = "pnlCondition"
        Me.pnlCondition.Size = New System.Drawing.Size(764, 57)
        Me.pnlCondition.TabIndex = 75
        Me.pnlCondition.Visible = False
        '
        'btnSeek
        '
        Me.btnSeek.Location = New System.Drawing.Point(581, 3)
        Me.btnSeek.Name = "btnSeek"
        Me.btnSeek.Size = New System.Drawing.Size(75, 23)
        Me.btnSeek.TabIndex = 7
        Me.btnSeek.Text = "筛选"
        Me.btnSeek.UseVisualStyleBackColor = True
        '
        'pnlJMainProductsMark
        '
        Me.pnlJMainProductsMark.Controls.Add(Me.cmbJMainProductsMark)
        Me.pnlJMainProductsMark.Controls.Add(Me.lblJMainProductsMark)
        Me.pnlJMainProductsMark.Location = New System.Drawing.Point(358, 35)
        Me.pnlJMainProductsMark.Name = "pnlJMainProductsMark"
        Me.pnlJMainProductsMark.Size = New System.Drawing.Size(184, 25)
        Me.pnlJMainProductsMark.TabIndex = 6
        '
        'cmbJMainProductsMark
        '
        Me.cmbJMainProductsMark.BackColor = System.Drawing.SystemColors.Window
        Me.cmbJMainProductsMark.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJMainProductsMark.ItemHeight = 12
        Me.cmbJMainProductsMark.Items.AddRange(New Object() {"全部", "库存商品", "服务性商品"})
        Me.cmbJMainProductsMark.Location = New System.Drawing.Point(80, 2)
        Me.cmbJMainProductsMark.Name = "cmbJMainProductsMark"
        Me.cmbJMainProductsMark.Size = New System.Drawing.Size(100, 20)
        Me.cmbJMainProductsMark.TabIndex = 6
        '
        'lblJMainProductsMark
        '
        Me.lblJMainProductsMark.AutoSize = True
        Me.lblJMainProductsMark.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblJMainProductsMark.Location = New System.Drawing.Point(8, 5)
        Me.lblJMainProductsMark.Name = "lblJMainProductsMark"
        Me.lblJMainProductsMark.Size = New System.Drawing.Size(65, 12)
        Me.lblJMainProductsMark.TabIndex = 43
        Me.lblJMainProductsMark.Text = "商品属性："
        '
        'pnlJClassID
        '
        Me.pnlJClassID.Controls.Add(Me.btnJClassID)
        Me.pnlJClassID.Controls.Add(Me.idxJClassID)
        Me.pnlJClassID.Controls.Add(Me.lblJClassID)
        Me.pnlJClassID.Location = New System.Drawing.Point(358, 3)
        Me.pnlJClassID.Name = "pnlJClassID"
        Me.pnlJClassID.Size = New System.Drawing.Size(184, 27)
        Me.pnlJClassID.TabIndex = 5
        '
        'btnJClassID
        '
        Me.btnJClassID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJClassID.Image = CType(resources.GetObject("btnJClassID.Image"), System.Drawing.Image)
        Me.btnJClassID.Location = New System.Drawing.Point(164, 3)
        Me.btnJClassID.Name = "btnJClassID"
        Me.btnJClassID.Size = New System.Drawing.Size(16, 20)
        Me.btnJClassID.TabIndex = 56
        Me.btnJClassID.TabStop = False
        '
        'idxJClassID
        '
        Me.idxJClassID.BackColor = System.Drawing.SystemColors.Window
        Me.idxJClassID.Location = New System.Drawing.Point(80, 2)
        Me.idxJClassID.MaxLength = 20
        Me.idxJClassID.Name = "idxJClassID"
        Me.idxJClassID.Size = New System.Drawing.Size(100, 21)
        Me.idxJClassID.TabIndex = 5
        Me.tipUISupport.SetToolTip(Me.idxJClassID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'lblJClassID
        '
        Me.lblJClassID.AutoSize = True
        Me.lblJClassID.Location = New System.Drawing.Point(8, 7)
        Me.lblJClassID.Name = "lblJClassID"
        Me.lblJClassID.Size = New System.Drawing.Size(65, 12)
        Me.lblJClassID.TabIndex = 10
        Me.lblJClassID.Text = "所属分类："
        '
        'pnlJBarCode
        '
        Me.pnlJBarCode.Controls.Add(Me.txtJBarCode)
        Me.pnlJBarCode.Controls.Add(Me.lblJBarCode)
        Me.pnlJBarCode.Location = New System.Drawing.Point(189, 32)
        Me.pnlJBarCode.Name = "pnlJBarCode"
        Me.pnlJBarCode.Size = New System.Drawing.Size(167, 27)
        Me.pnlJBarCode.TabIndex = 3
        '
        'txtJBarCode
        '
        Me.txtJBarCode.Location = New System.Drawing.Point(63, 3)
        Me.txtJBarCode.Name = "txtJBarCode"
        Me.txtJBarCode.Size = New System.Drawing.Size(100, 21)
        Me.txtJBarCode.TabIndex = 4
        '
        'lblJBarCode
        '
        Me.lblJBarCode.AutoSize = True
        Me.lblJBarCode.Location = New System.Drawing.Point(4, 8)
        Me.lblJBarCode.Name = "lblJBarCode"
        Me.lblJBarCode.Size = New System.Drawing.Size(53, 12)
        Me.lblJBarCode.TabIndex = 0
        Me.lblJBarCode.Text = "条形码："
        '
        'pnlJModel
        '
        Me.pnlJModel.Controls.Add(Me.txtJModel)
        Me.pnlJModel.Controls.Add(Me.lblJModel)
        Me.pnlJModel.Location = New System.Drawing.Point(189, 2)
        Me.pnlJModel.Name = "pnlJModel"
        Me.pnlJModel.Size = New System.Drawing.Size(167, 27)
        Me.pnlJModel.TabIndex = 2
        '
        'txtJModel
        '
        Me.txtJModel.Location = New System.Drawing.Point(63, 3)
        Me.txtJModel.Name = "txtJModel"
        Me.txtJModel.Size = New System.Drawing.Size(100, 21)
        Me.txtJModel.TabIndex = 3
        '
        'lblJModel
        '
        Me.lblJModel.AutoSize = True
        Me.lblJModel.Location = New System.Drawing.Point(16, 8)
        Me.lblJModel.Name = "lblJModel"
        Me.lblJModel.Size = New System.Drawing.Size(41, 12)
        Me.lblJModel.TabIndex = 0
        Me.lblJModel.Text = "规格："
        '
        'pnlJGoodsName
        '
        Me.pnlJGoodsName.Controls.Add(Me.txtJGoodsName)
        Me.pnlJGoodsName.Controls.Add(Me.lblJGoodsName)
        Me.pnlJGoodsName.Location = New System.Drawing.Point(31, 33)
        Me.pnlJGoodsName.Name = "pnlJGoodsName"
        Me.pnlJGoodsName.Size = New System.Drawing.Size(160, 27)
        Me.pnlJGoodsName.TabIndex = 1
        '
        'txtJGoodsName
        '
        Me.txtJGoodsName.Location = New System.Drawing.Point(52, 3)
        Me.txtJGoodsName.Name = "txtJGoodsName"
        Me.txtJGoodsName.Size = New System.Drawing.Size(100, 21)
        Me.txtJGoodsName.TabIndex = 2
        '
        'lblJGoodsName
        '
        Me.lblJGoodsName.AutoSize = True
        Me.lblJGoodsName.Location = New System.Drawing.Point(4, 8)
        Me.lblJGoodsName.Name = "lblJGoodsName"
        Me.lblJGoodsName.Size = New System.Drawing.Size(41, 12)
        Me.lblJGoodsName.TabIndex = 0
        Me.lblJGoodsName.Text = "名称："
        '
        'pnlJGoodsCode
        '
        Me.pnlJGoodsCode.Controls.Add(Me.txtJGoodsCode)
        Me.pnlJGoodsCode.Controls.Add(Me.lblJGoodsCode)
        Me.pnlJGoodsCode.Location = New System.Drawing.Point(31, 3)
        Me.pnlJGoodsCode.Name = "pnlJGoodsCode"
        Me.pnlJGoodsCode.Size = New System.Drawing.Size(160, 27)
        Me.pnlJGoodsCode.TabIndex = 0
        '
        'txtJGoodsCode
        '
        Me.txtJGoodsCode.Location = New System.Drawing.Point(52, 3)
        Me.txtJGoodsCode.Name = "txtJGoodsCode"
        Me.txtJGoodsCode.Size = New System.Drawing.Size(100, 21)
        Me.txtJGoodsCode.TabIndex = 1
        '
        'lblJGoodsCode
        '
        Me.lblJGoodsCode.AutoSize = True
        Me.lblJGoodsCode.Location = New System.Drawing.Point(4, 8)
        Me.lblJGoodsCode.Name = "lblJGoodsCode"
        Me.lblJGoodsCode.Size = New System.Drawing.Size(41, 12)
        Me.lblJGoodsCode.TabIndex = 0
        Me.lblJGoodsCode.Text = "编码："
        '
        'GoodsBrowseForm
        '
        Me.ClientSize = New System.Drawing.Size(764, 487)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.MaximizeBox = False
        Me.Name = "GoodsBrowseForm"
        Me.ShowInTaskbar = False
        Me.Text = "货品资料浏览"
        Me.pnlUIBrowse.ResumeLayout(False)
        Me.pnlUIBrowse.PerformLayout()
        CType(Me.flgGoodsBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.flgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCondition.ResumeLayout(False)
        Me.pnlJMainProductsMark.ResumeLayout(False)
        Me.pnlJMainProductsMark.PerformLayout()
        Me.pnlJClassID.ResumeLayout(False)
        Me.pnlJClassID.PerformLayout()
        Me.pnlJBarCode.ResumeLayout(False)
        Me.pnlJBarCode.PerformLayout()
        Me.pnlJModel.ResumeLayout(False)
        Me.pnlJModel.PerformLayout()
        Me.pnlJGoodsName.ResumeLayout(False)
        Me.pnlJGoodsName.PerformLayout()
        Me.pnlJGoodsCode.ResumeLayout(False)
        Me.pnlJGoodsCode.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
