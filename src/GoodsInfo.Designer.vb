<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GoodsInfo
    Inherits ClientShare.UIBrowseForm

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
    '务必使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GoodsInfo))
        Me.pnlStock = New System.Windows.Forms.Panel
        Me.cmbStock = New System.Windows.Forms.ComboBox
        Me.lblStock = New System.Windows.Forms.Label
        Me.ptbGoods = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtJStockQty = New System.Windows.Forms.TextBox
        Me.lblJStockQty = New System.Windows.Forms.Label
        Me.flgGoodsSelected = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.txtGoodsCode = New System.Windows.Forms.TextBox
        Me.btnSeek = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.grbSeek = New System.Windows.Forms.GroupBox
        Me.flgGoodsSoure = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.grbSelect = New System.Windows.Forms.GroupBox
        Me.grbSelected = New System.Windows.Forms.GroupBox
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.pnlUIBrowse.SuspendLayout()
        Me.pnlStock.SuspendLayout()
        CType(Me.ptbGoods, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.flgGoodsSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbSeek.SuspendLayout()
        CType(Me.flgGoodsSoure, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.grbSelect.SuspendLayout()
        Me.grbSelected.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Controls.Add(Me.SplitContainer2)
        Me.pnlUIBrowse.Controls.Add(Me.grbSeek)
        Me.pnlUIBrowse.Controls.Add(Me.Panel1)
        Me.pnlUIBrowse.Controls.Add(Me.pnlStock)
        Me.pnlUIBrowse.Size = New System.Drawing.Size(1016, 565)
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
        Me.imgSupport.Images.SetKeyName(36, "fujian.jpg")
        '
        'tlbUISupport
        '
        Me.tlbUISupport.Size = New System.Drawing.Size(1016, 40)
        '
        'pnlStock
        '
        Me.pnlStock.Controls.Add(Me.cmbStock)
        Me.pnlStock.Controls.Add(Me.lblStock)
        Me.pnlStock.Location = New System.Drawing.Point(368, 10)
        Me.pnlStock.Name = "pnlStock"
        Me.pnlStock.Size = New System.Drawing.Size(178, 27)
        Me.pnlStock.TabIndex = 0
        '
        'cmbStock
        '
        Me.cmbStock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStock.FormattingEnabled = True
        Me.cmbStock.Location = New System.Drawing.Point(50, 3)
        Me.cmbStock.Name = "cmbStock"
        Me.cmbStock.Size = New System.Drawing.Size(121, 20)
        Me.cmbStock.TabIndex = 10
        '
        'lblStock
        '
        Me.lblStock.AutoSize = True
        Me.lblStock.Location = New System.Drawing.Point(3, 6)
        Me.lblStock.Name = "lblStock"
        Me.lblStock.Size = New System.Drawing.Size(41, 12)
        Me.lblStock.TabIndex = 0
        Me.lblStock.Text = "仓库："
        '
        'ptbGoods
        '
        Me.ptbGoods.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ptbGoods.Location = New System.Drawing.Point(4, 7)
        Me.ptbGoods.Name = "ptbGoods"
        Me.ptbGoods.Size = New System.Drawing.Size(640, 480)
        Me.ptbGoods.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ptbGoods.TabIndex = 1
        Me.ptbGoods.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtJStockQty)
        Me.Panel1.Controls.Add(Me.lblJStockQty)
        Me.Panel1.Location = New System.Drawing.Point(368, 43)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 27)
        Me.Panel1.TabIndex = 3
        '
        'txtJStockQty
        '
        Me.txtJStockQty.BackColor = System.Drawing.Color.White
        Me.txtJStockQty.Enabled = False
        Me.txtJStockQty.Location = New System.Drawing.Point(50, 3)
        Me.txtJStockQty.Name = "txtJStockQty"
        Me.txtJStockQty.ReadOnly = True
        Me.txtJStockQty.Size = New System.Drawing.Size(121, 21)
        Me.txtJStockQty.TabIndex = 1
        Me.txtJStockQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblJStockQty
        '
        Me.lblJStockQty.AutoSize = True
        Me.lblJStockQty.Location = New System.Drawing.Point(3, 7)
        Me.lblJStockQty.Name = "lblJStockQty"
        Me.lblJStockQty.Size = New System.Drawing.Size(41, 12)
        Me.lblJStockQty.TabIndex = 0
        Me.lblJStockQty.Text = "库存："
        '
        'flgGoodsSelected
        '
        Me.flgGoodsSelected.BackColor = System.Drawing.SystemColors.Window
        Me.flgGoodsSelected.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.flgGoodsSelected.ColumnInfo = "10,1,0,0,0,75,Columns:0{Width:31;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flgGoodsSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flgGoodsSelected.ForeColor = System.Drawing.SystemColors.WindowText
        Me.flgGoodsSelected.Location = New System.Drawing.Point(3, 17)
        Me.flgGoodsSelected.Name = "flgGoodsSelected"
        Me.flgGoodsSelected.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.flgGoodsSelected.Size = New System.Drawing.Size(342, 219)
        Me.flgGoodsSelected.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("")
        Me.flgGoodsSelected.TabIndex = 5
        '
        'txtGoodsCode
        '
        Me.txtGoodsCode.Location = New System.Drawing.Point(19, 22)
        Me.txtGoodsCode.Name = "txtGoodsCode"
        Me.txtGoodsCode.Size = New System.Drawing.Size(131, 21)
        Me.txtGoodsCode.TabIndex = 1
        Me.tipUISupport.SetToolTip(Me.txtGoodsCode, "可输入编码,名称,规格,条码进行模糊查找.")
        '
        'btnSeek
        '
        Me.btnSeek.BackColor = System.Drawing.SystemColors.Control
        Me.btnSeek.Location = New System.Drawing.Point(171, 20)
        Me.btnSeek.Name = "btnSeek"
        Me.btnSeek.Size = New System.Drawing.Size(75, 23)
        Me.btnSeek.TabIndex = 2
        Me.btnSeek.Text = "查询"
        Me.btnSeek.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Location = New System.Drawing.Point(252, 20)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 3
        Me.btnClear.Text = "清空"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'grbSeek
        '
        Me.grbSeek.Controls.Add(Me.btnClear)
        Me.grbSeek.Controls.Add(Me.txtGoodsCode)
        Me.grbSeek.Controls.Add(Me.btnSeek)
        Me.grbSeek.Location = New System.Drawing.Point(12, 13)
        Me.grbSeek.Name = "grbSeek"
        Me.grbSeek.Size = New System.Drawing.Size(348, 54)
        Me.grbSeek.TabIndex = 7
        Me.grbSeek.TabStop = False
        Me.grbSeek.Text = "货品查询"
        '
        'flgGoodsSoure
        '
        Me.flgGoodsSoure.BackColor = System.Drawing.SystemColors.Window
        Me.flgGoodsSoure.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.flgGoodsSoure.ColumnInfo = "10,1,0,0,0,75,Columns:0{Width:31;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flgGoodsSoure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flgGoodsSoure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.flgGoodsSoure.Location = New System.Drawing.Point(3, 17)
        Me.flgGoodsSoure.Name = "flgGoodsSoure"
        Me.flgGoodsSoure.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.flgGoodsSoure.Size = New System.Drawing.Size(342, 223)
        Me.flgGoodsSoure.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("")
        Me.flgGoodsSoure.TabIndex = 4
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.grbSelect)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.grbSelected)
        Me.SplitContainer1.Size = New System.Drawing.Size(348, 486)
        Me.SplitContainer1.SplitterDistance = 243
        Me.SplitContainer1.TabIndex = 9
        Me.SplitContainer1.TabStop = False
        '
        'grbSelect
        '
        Me.grbSelect.Controls.Add(Me.flgGoodsSoure)
        Me.grbSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbSelect.Location = New System.Drawing.Point(0, 0)
        Me.grbSelect.Name = "grbSelect"
        Me.grbSelect.Size = New System.Drawing.Size(348, 243)
        Me.grbSelect.TabIndex = 5
        Me.grbSelect.TabStop = False
        Me.grbSelect.Text = "待选"
        '
        'grbSelected
        '
        Me.grbSelected.Controls.Add(Me.flgGoodsSelected)
        Me.grbSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbSelected.Location = New System.Drawing.Point(0, 0)
        Me.grbSelected.Name = "grbSelected"
        Me.grbSelected.Size = New System.Drawing.Size(348, 239)
        Me.grbSelected.TabIndex = 6
        Me.grbSelected.TabStop = False
        Me.grbSelected.Text = "已选"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer2.Location = New System.Drawing.Point(12, 76)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.ptbGoods)
        Me.SplitContainer2.Size = New System.Drawing.Size(1001, 486)
        Me.SplitContainer2.SplitterDistance = 348
        Me.SplitContainer2.TabIndex = 10
        Me.SplitContainer2.TabStop = False
        Me.tipUISupport.SetToolTip(Me.SplitContainer2, "双击隐藏/显示图片")
        '
        'GoodsInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 565)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1024, 599)
        Me.Name = "GoodsInfo"
        Me.ShowInTaskbar = False
        Me.Tag = "30601"
        Me.Text = "货品速查"
        Me.pnlUIBrowse.ResumeLayout(False)
        Me.pnlStock.ResumeLayout(False)
        Me.pnlStock.PerformLayout()
        CType(Me.ptbGoods, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.flgGoodsSelected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbSeek.ResumeLayout(False)
        Me.grbSeek.PerformLayout()
        CType(Me.flgGoodsSoure, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.grbSelect.ResumeLayout(False)
        Me.grbSelected.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlStock As System.Windows.Forms.Panel
    Friend WithEvents cmbStock As System.Windows.Forms.ComboBox
    Friend WithEvents lblStock As System.Windows.Forms.Label
    Friend WithEvents ptbGoods As System.Windows.Forms.PictureBox
    Friend WithEvents txtJStockQty As System.Windows.Forms.TextBox
    Friend WithEvents lblJStockQty As System.Windows.Forms.Label
    Friend WithEvents flgGoodsSelected As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtGoodsCode As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grbSeek As System.Windows.Forms.GroupBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnSeek As System.Windows.Forms.Button
    Friend WithEvents flgGoodsSoure As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents grbSelect As System.Windows.Forms.GroupBox
    Friend WithEvents grbSelected As System.Windows.Forms.GroupBox
End Class
