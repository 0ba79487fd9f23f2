<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class BankBrowseForm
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

    Protected WithEvents lblBillName As System.Windows.Forms.Label
    Friend WithEvents dtgBankBrowse As System.Windows.Forms.DataGrid
    Friend WithEvents dtsBank As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents gbcJDeptName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJBankCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJBankName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJSimpName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJBankTypeName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJClassName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJID As System.Windows.Forms.DataGridTextBoxColumn

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BankBrowseForm))
        Me.dtgBankBrowse = New System.Windows.Forms.DataGrid
        Me.dtsBank = New System.Windows.Forms.DataGridTableStyle
        Me.gbcJID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJBankCode = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJBankName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJSimpName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJClassName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJDeptName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJBankTypeName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.lblBillName = New System.Windows.Forms.Label
        Me.pnlUIBrowse.SuspendLayout()
        CType(Me.dtgBankBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Controls.Add(Me.dtgBankBrowse)
        Me.pnlUIBrowse.Controls.Add(Me.lblBillName)
        Me.pnlUIBrowse.Size = New System.Drawing.Size(642, 423)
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
        'tbbPCalculator
        '
        Me.tbbPCalculator.Visible = False
        '
        'tbbPHelp
        '
        Me.tbbPHelp.Visible = False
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
        '
        'tbbPProduct
        '
        Me.tbbPProduct.Visible = False
        '
        'tlbUISupport
        '
        Me.tlbUISupport.Size = New System.Drawing.Size(642, 40)
        '
        'dtgBankBrowse
        '
        Me.dtgBankBrowse.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                                          Or System.Windows.Forms.AnchorStyles.Left) _
                                         Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgBankBrowse.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dtgBankBrowse.CaptionVisible = False
        Me.dtgBankBrowse.DataMember = ""
        Me.dtgBankBrowse.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgBankBrowse.Location = New System.Drawing.Point(0, 85)
        Me.dtgBankBrowse.Name = "dtgBankBrowse"
        Me.dtgBankBrowse.ReadOnly = True
        Me.dtgBankBrowse.Size = New System.Drawing.Size(642, 339)
        Me.dtgBankBrowse.TabIndex = 6
        Me.dtgBankBrowse.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.dtsBank})
        '
        'dtsBank
        '
        Me.dtsBank.BackColor = System.Drawing.Color.Ivory
        Me.dtsBank.DataGrid = Me.dtgBankBrowse
        Me.dtsBank.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.gbcJID, Me.gbcJBankCode, Me.gbcJBankName, Me.gbcJSimpName, Me.gbcJClassName, Me.gbcJDeptName, Me.gbcJBankTypeName})
        Me.dtsBank.HeaderForeColor = System.Drawing.SystemColors.ControlText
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
        'gbcJBankCode
        '
        Me.gbcJBankCode.Format = ""
        Me.gbcJBankCode.FormatInfo = Nothing
        Me.gbcJBankCode.HeaderText = "编号"
        Me.gbcJBankCode.MappingName = "JBankCode"
        Me.gbcJBankCode.NullText = ""
        Me.gbcJBankCode.ReadOnly = True
        Me.gbcJBankCode.Width = 90
        '
        'gbcJBankName
        '
        Me.gbcJBankName.Format = ""
        Me.gbcJBankName.FormatInfo = Nothing
        Me.gbcJBankName.HeaderText = "账户名称"
        Me.gbcJBankName.MappingName = "JBankName"
        Me.gbcJBankName.NullText = ""
        Me.gbcJBankName.ReadOnly = True
        Me.gbcJBankName.Width = 180
        '
        'gbcJSimpName
        '
        Me.gbcJSimpName.Format = ""
        Me.gbcJSimpName.FormatInfo = Nothing
        Me.gbcJSimpName.HeaderText = "简称"
        Me.gbcJSimpName.MappingName = "JSimpName"
        Me.gbcJSimpName.NullText = ""
        Me.gbcJSimpName.ReadOnly = True
        Me.gbcJSimpName.Width = 110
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
        'gbcJDeptName
        '
        Me.gbcJDeptName.Format = ""
        Me.gbcJDeptName.FormatInfo = Nothing
        Me.gbcJDeptName.HeaderText = "所属机构"
        Me.gbcJDeptName.MappingName = "JDeptName"
        Me.gbcJDeptName.NullText = ""
        Me.gbcJDeptName.ReadOnly = True
        Me.gbcJDeptName.Width = 110
        '
        'gbcJBankTypeName
        '
        Me.gbcJBankTypeName.Format = ""
        Me.gbcJBankTypeName.FormatInfo = Nothing
        Me.gbcJBankTypeName.HeaderText = "账户类型"
        Me.gbcJBankTypeName.MappingName = "JBankTypeName"
        Me.gbcJBankTypeName.NullText = ""
        Me.gbcJBankTypeName.ReadOnly = True
        Me.gbcJBankTypeName.Width = 110
        '
        'lblBillName
        '
        Me.lblBillName.AutoSize = True
        Me.lblBillName.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblBillName.Location = New System.Drawing.Point(40, 53)
        Me.lblBillName.Name = "lblBillName"
        Me.lblBillName.Size = New System.Drawing.Size(177, 20)
        Me.lblBillName.TabIndex = 5
        Me.lblBillName.Text = "现金银行资料浏览"
        '
        'BankBrowseForm
        '
        Me.ClientSize = New System.Drawing.Size(642, 423)
        Me.Name = "BankBrowseForm"
        Me.ShowInTaskbar = False
        Me.Text = "现金银行资料浏览"
        Me.pnlUIBrowse.ResumeLayout(False)
        Me.pnlUIBrowse.PerformLayout()
        CType(Me.dtgBankBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
