<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SupClientBrowseForm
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
    Protected WithEvents dtsSupClientBrowse As System.Windows.Forms.DataGridTableStyle
    Protected WithEvents gbcJSupClientCode As System.Windows.Forms.DataGridTextBoxColumn
    Protected WithEvents gbcJSupClientName As System.Windows.Forms.DataGridTextBoxColumn
    Protected WithEvents gbcJTele As System.Windows.Forms.DataGridTextBoxColumn
    Protected WithEvents gbcJAddress As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dtgSupCientBrowse As System.Windows.Forms.DataGrid
    Protected WithEvents gbcJClassName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJDeptName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJUseState As System.Windows.Forms.DataGridTextBoxColumn
    Public WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents gbcJID As System.Windows.Forms.DataGridTextBoxColumn
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SupClientBrowseForm))
        Me.lblBillName = New System.Windows.Forms.Label
        Me.dtgSupCientBrowse = New System.Windows.Forms.DataGrid
        Me.dtsSupClientBrowse = New System.Windows.Forms.DataGridTableStyle
        Me.gbcJID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJSupClientCode = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJSupClientName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJTele = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJAddress = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJClassName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJDeptName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJUseState = New System.Windows.Forms.DataGridTextBoxColumn
        Me.lblTotal = New System.Windows.Forms.Label
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.trvClass = New System.Windows.Forms.TreeView
        Me.pnlCondition = New System.Windows.Forms.Panel
        Me.pnlJAreaID = New System.Windows.Forms.Panel
        Me.btnJAreaID = New System.Windows.Forms.Button
        Me.idxJAreaID = New System.Windows.Forms.TextBox
        Me.lblJAreaID = New System.Windows.Forms.Label
        Me.btnSeek = New System.Windows.Forms.Button
        Me.pnlJClassID = New System.Windows.Forms.Panel
        Me.btnJClassID = New System.Windows.Forms.Button
        Me.idxJClassID = New System.Windows.Forms.TextBox
        Me.lblJClassID = New System.Windows.Forms.Label
        Me.pnlJGoodsName = New System.Windows.Forms.Panel
        Me.txtJGoodsName = New System.Windows.Forms.TextBox
        Me.lblJGoodsName = New System.Windows.Forms.Label
        Me.pnlJGoodsCode = New System.Windows.Forms.Panel
        Me.txtJGoodsCode = New System.Windows.Forms.TextBox
        Me.lblJGoodsCode = New System.Windows.Forms.Label
        Me.pnlUIBrowse.SuspendLayout()
        CType(Me.dtgSupCientBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlCondition.SuspendLayout()
        Me.pnlJAreaID.SuspendLayout()
        Me.pnlJClassID.SuspendLayout()
        Me.pnlJGoodsName.SuspendLayout()
        Me.pnlJGoodsCode.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Controls.Add(Me.pnlCondition)
        Me.pnlUIBrowse.Controls.Add(Me.SplitContainer1)
        Me.pnlUIBrowse.Controls.Add(Me.lblTotal)
        Me.pnlUIBrowse.Controls.Add(Me.lblBillName)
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
        Me.tbbEmail.ToolTipText = "转换分类"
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
        '
        'tbbPSeleAll
        '
        Me.tbbPSeleAll.Text = "设机构"
        Me.tbbPSeleAll.ToolTipText = "批量设置客户使用机构"
        Me.tbbPSeleAll.Visible = True
        '
        'tbbPProduct
        '
        Me.tbbPProduct.Visible = False
        '
        'tlbUISupport
        '
        Me.tlbUISupport.DropDownArrows = False
        Me.tlbUISupport.Size = New System.Drawing.Size(744, 40)
        '
        'lblBillName
        '
        Me.lblBillName.AutoSize = True
        Me.lblBillName.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblBillName.Location = New System.Drawing.Point(57, 67)
        Me.lblBillName.Name = "lblBillName"
        Me.lblBillName.Size = New System.Drawing.Size(0, 20)
        Me.lblBillName.TabIndex = 2
        '
        'dtgSupCientBrowse
        '
        Me.dtgSupCientBrowse.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dtgSupCientBrowse.CaptionVisible = False
        Me.dtgSupCientBrowse.DataMember = ""
        Me.dtgSupCientBrowse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgSupCientBrowse.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgSupCientBrowse.Location = New System.Drawing.Point(0, 0)
        Me.dtgSupCientBrowse.Name = "dtgSupCientBrowse"
        Me.dtgSupCientBrowse.ReadOnly = True
        Me.dtgSupCientBrowse.Size = New System.Drawing.Size(546, 353)
        Me.dtgSupCientBrowse.TabIndex = 3
        Me.dtgSupCientBrowse.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.dtsSupClientBrowse})
        '
        'dtsSupClientBrowse
        '
        Me.dtsSupClientBrowse.BackColor = System.Drawing.Color.Ivory
        Me.dtsSupClientBrowse.DataGrid = Me.dtgSupCientBrowse
        Me.dtsSupClientBrowse.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.gbcJID, Me.gbcJSupClientCode, Me.gbcJSupClientName, Me.gbcJTele, Me.gbcJAddress, Me.gbcJClassName, Me.gbcJDeptName, Me.gbcJUseState})
        Me.dtsSupClientBrowse.HeaderForeColor = System.Drawing.SystemColors.ControlText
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
        'gbcJSupClientCode
        '
        Me.gbcJSupClientCode.Format = ""
        Me.gbcJSupClientCode.FormatInfo = Nothing
        Me.gbcJSupClientCode.HeaderText = "编码"
        Me.gbcJSupClientCode.MappingName = "JSupClientCode"
        Me.gbcJSupClientCode.NullText = ""
        Me.gbcJSupClientCode.ReadOnly = True
        Me.gbcJSupClientCode.Width = 75
        '
        'gbcJSupClientName
        '
        Me.gbcJSupClientName.Format = ""
        Me.gbcJSupClientName.FormatInfo = Nothing
        Me.gbcJSupClientName.HeaderText = "名称"
        Me.gbcJSupClientName.MappingName = "JSupClientName"
        Me.gbcJSupClientName.NullText = ""
        Me.gbcJSupClientName.ReadOnly = True
        Me.gbcJSupClientName.Width = 170
        '
        'gbcJTele
        '
        Me.gbcJTele.Format = ""
        Me.gbcJTele.FormatInfo = Nothing
        Me.gbcJTele.HeaderText = "电话"
        Me.gbcJTele.MappingName = "JTele"
        Me.gbcJTele.NullText = ""
        Me.gbcJTele.ReadOnly = True
        Me.gbcJTele.Width = 90
        '
        'gbcJAddress
        '
        Me.gbcJAddress.Format = ""
        Me.gbcJAddress.FormatInfo = Nothing
        Me.gbcJAddress.HeaderText = "地址"
        Me.gbcJAddress.MappingName = "JAddress"
        Me.gbcJAddress.NullText = ""
        Me.gbcJAddress.ReadOnly = True
        Me.gbcJAddress.Width = 150
        '
        'gbcJClassName
        '
        Me.gbcJClassName.Format = ""
        Me.gbcJClassName.FormatInfo = Nothing
        Me.gbcJClassName.HeaderText = "所属分类"
        Me.gbcJClassName.MappingName = "JClassName"
        Me.gbcJClassName.NullText = ""
        Me.gbcJClassName.ReadOnly = True
        Me.gbcJClassName.Width = 75
        '
        'gbcJDeptName
        '
        Me.gbcJDeptName.Format = ""
        Me.gbcJDeptName.FormatInfo = Nothing
        Me.gbcJDeptName.HeaderText = "使用机构"
        Me.gbcJDeptName.MappingName = "JDeptName"
        Me.gbcJDeptName.NullText = ""
        Me.gbcJDeptName.ReadOnly = True
        Me.gbcJDeptName.Width = 75
        '
        'gbcJUseState
        '
        Me.gbcJUseState.Format = ""
        Me.gbcJUseState.FormatInfo = Nothing
        Me.gbcJUseState.HeaderText = "状态"
        Me.gbcJUseState.MappingName = "JUseState"
        Me.gbcJUseState.NullText = ""
        Me.gbcJUseState.ReadOnly = True
        Me.gbcJUseState.Width = 75
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(393, 87)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(0, 12)
        Me.lblTotal.TabIndex = 73
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 124)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.trvClass)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dtgSupCientBrowse)
        Me.SplitContainer1.Size = New System.Drawing.Size(744, 353)
        Me.SplitContainer1.SplitterDistance = 194
        Me.SplitContainer1.TabIndex = 74
        '
        'trvClass
        '
        Me.trvClass.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvClass.HideSelection = False
        Me.trvClass.Location = New System.Drawing.Point(0, 0)
        Me.trvClass.Name = "trvClass"
        Me.trvClass.Size = New System.Drawing.Size(194, 353)
        Me.trvClass.TabIndex = 0
        '
        'pnlCondition
        '
        Me.pnlCondition.Controls.Add(Me.pnlJAreaID)
        Me.pnlCondition.Controls.Add(Me.btnSeek)
        Me.pnlCondition.Controls.Add(Me.pnlJClassID)
        Me.pnlCondition.Controls.Add(Me.pnlJGoodsName)
        Me.pnlCondition.Controls.Add(Me.pnlJGoodsCode)
        Me.pnlCondition.Location = New System.Drawing.Point(0, 56)
        Me.pnlCondition.Name = "pnlCondition"
        Me.pnlCondition.Size = New System.Drawing.Size(744, 62)
        Me.pnlCondition.TabIndex = 76
        Me.pnlCondition.Visible = False
        '
        'pnlJAreaID
        '
        Me.pnlJAreaID.Controls.Add(Me.btnJAreaID)
        Me.pnlJAreaID.Controls.Add(Me.idxJAreaID)
        Me.pnlJAreaID.Controls.Add(Me.lblJAreaID)
        Me.pnlJAreaID.Location = New System.Drawing.Point(199, 31)
        Me.pnlJAreaID.Name = "pnlJAreaID"
        Me.pnlJAreaID.Size = New System.Drawing.Size(194, 28)
        Me.pnlJAreaID.TabIndex = 6
        '
        'btnJAreaID
        '
        Me.btnJAreaID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJAreaID.Image = CType(resources.GetObject("btnJAreaID.Image"), System.Drawing.Image)
        Me.btnJAreaID.Location = New System.Drawing.Point(166, 3)
        Me.btnJAreaID.Name = "btnJAreaID"
        Me.btnJAreaID.Size = New System.Drawing.Size(16, 20)
        Me.btnJAreaID.TabIndex = 55
        Me.btnJAreaID.TabStop = False
        '
        'idxJAreaID
        '
        Me.idxJAreaID.Location = New System.Drawing.Point(82, 3)
        Me.idxJAreaID.MaxLength = 20
        Me.idxJAreaID.Name = "idxJAreaID"
        Me.idxJAreaID.Size = New System.Drawing.Size(100, 21)
        Me.idxJAreaID.TabIndex = 6
        Me.tipUISupport.SetToolTip(Me.idxJAreaID, "该文本框获得焦点时按F8键弹出选择窗口")
        '
        'lblJAreaID
        '
        Me.lblJAreaID.AutoSize = True
        Me.lblJAreaID.Location = New System.Drawing.Point(10, 8)
        Me.lblJAreaID.Name = "lblJAreaID"
        Me.lblJAreaID.Size = New System.Drawing.Size(65, 12)
        Me.lblJAreaID.TabIndex = 0
        Me.lblJAreaID.Text = "所属地区："
        '
        'btnSeek
        '
        Me.btnSeek.Location = New System.Drawing.Point(505, 3)
        Me.btnSeek.Name = "btnSeek"
        Me.btnSeek.Size = New System.Drawing.Size(75, 23)
        Me.btnSeek.TabIndex = 7
        Me.btnSeek.Text = "筛选"
        Me.btnSeek.UseVisualStyleBackColor = True
        '
        'pnlJClassID
        '
        Me.pnlJClassID.Controls.Add(Me.btnJClassID)
        Me.pnlJClassID.Controls.Add(Me.idxJClassID)
        Me.pnlJClassID.Controls.Add(Me.lblJClassID)
        Me.pnlJClassID.Location = New System.Drawing.Point(201, 2)
        Me.pnlJClassID.Name = "pnlJClassID"
        Me.pnlJClassID.Size = New System.Drawing.Size(184, 27)
        Me.pnlJClassID.TabIndex = 2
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
        Me.idxJClassID.TabIndex = 3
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
        'pnlJGoodsName
        '
        Me.pnlJGoodsName.Controls.Add(Me.txtJGoodsName)
        Me.pnlJGoodsName.Controls.Add(Me.lblJGoodsName)
        Me.pnlJGoodsName.Location = New System.Drawing.Point(31, 32)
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
        'SupClientBrowseForm
        '
        Me.ClientSize = New System.Drawing.Size(744, 477)
        Me.Name = "SupClientBrowseForm"
        Me.ShowInTaskbar = False
        Me.Text = ""
        Me.pnlUIBrowse.ResumeLayout(False)
        Me.pnlUIBrowse.PerformLayout()
        CType(Me.dtgSupCientBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlCondition.ResumeLayout(False)
        Me.pnlJAreaID.ResumeLayout(False)
        Me.pnlJAreaID.PerformLayout()
        Me.pnlJClassID.ResumeLayout(False)
        Me.pnlJClassID.PerformLayout()
        Me.pnlJGoodsName.ResumeLayout(False)
        Me.pnlJGoodsName.PerformLayout()
        Me.pnlJGoodsCode.ResumeLayout(False)
        Me.pnlJGoodsCode.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents trvClass As System.Windows.Forms.TreeView
    Friend WithEvents pnlCondition As System.Windows.Forms.Panel
    Friend WithEvents btnSeek As System.Windows.Forms.Button
    Friend WithEvents pnlJClassID As System.Windows.Forms.Panel
    Friend WithEvents btnJClassID As System.Windows.Forms.Button
    Friend WithEvents idxJClassID As System.Windows.Forms.TextBox
    Friend WithEvents lblJClassID As System.Windows.Forms.Label
    Friend WithEvents pnlJGoodsName As System.Windows.Forms.Panel
    Friend WithEvents txtJGoodsName As System.Windows.Forms.TextBox
    Friend WithEvents lblJGoodsName As System.Windows.Forms.Label
    Friend WithEvents pnlJGoodsCode As System.Windows.Forms.Panel
    Friend WithEvents txtJGoodsCode As System.Windows.Forms.TextBox
    Friend WithEvents lblJGoodsCode As System.Windows.Forms.Label
    Friend WithEvents pnlJAreaID As System.Windows.Forms.Panel
    Friend WithEvents btnJAreaID As System.Windows.Forms.Button
    Friend WithEvents idxJAreaID As System.Windows.Forms.TextBox
    Friend WithEvents lblJAreaID As System.Windows.Forms.Label
End Class
