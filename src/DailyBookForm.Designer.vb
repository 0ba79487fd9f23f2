Partial Class DailyBookForm
    Inherits UIBrowseForm

#Region "设计器自动生成的代码"

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    Friend WithEvents dtgDailyBook As System.Windows.Forms.DataGrid
    Friend WithEvents dtsDailyBook As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents gbcJUserName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJDeptName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJLoginTime As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJLoginIP As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gbcJLogoutTime As System.Windows.Forms.DataGridTextBoxColumn
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '注意: 下列子清单是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DailyBookForm))
        Me.dtgDailyBook = New System.Windows.Forms.DataGrid
        Me.dtsDailyBook = New System.Windows.Forms.DataGridTableStyle
        Me.gbcJUserName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJDeptName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJLoginTime = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJLogoutTime = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbcJLoginIP = New System.Windows.Forms.DataGridTextBoxColumn
        CType(Me.dtgDailyBook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Size = New System.Drawing.Size(624, 413)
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
        'tlbUISupport
        '
        Me.tlbUISupport.Size = New System.Drawing.Size(624, 48)
        '
        'dtgDailyBook
        '
        Me.dtgDailyBook.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgDailyBook.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dtgDailyBook.CaptionVisible = False
        Me.dtgDailyBook.DataMember = ""
        Me.dtgDailyBook.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgDailyBook.Location = New System.Drawing.Point(0, 72)
        Me.dtgDailyBook.Name = "dtgDailyBook"
        Me.dtgDailyBook.ReadOnly = True
        Me.dtgDailyBook.Size = New System.Drawing.Size(624, 344)
        Me.dtgDailyBook.TabIndex = 3
        Me.dtgDailyBook.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.dtsDailyBook})
        '
        'dtsDailyBook
        '
        Me.dtsDailyBook.DataGrid = Me.dtgDailyBook
        Me.dtsDailyBook.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.gbcJUserName, Me.gbcJDeptName, Me.gbcJLoginTime, Me.gbcJLogoutTime, Me.gbcJLoginIP})
        Me.dtsDailyBook.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtsDailyBook.ReadOnly = True
        '
        'gbcJUserName
        '
        Me.gbcJUserName.Format = ""
        Me.gbcJUserName.FormatInfo = Nothing
        Me.gbcJUserName.HeaderText = "操作员"
        Me.gbcJUserName.MappingName = "JUserName"
        Me.gbcJUserName.NullText = ""
        Me.gbcJUserName.ReadOnly = True
        Me.gbcJUserName.Width = 110
        '
        'gbcJDeptName
        '
        Me.gbcJDeptName.Format = ""
        Me.gbcJDeptName.FormatInfo = Nothing
        Me.gbcJDeptName.HeaderText = "操作机构"
        Me.gbcJDeptName.MappingName = "JDeptName"
        Me.gbcJDeptName.NullText = ""
        Me.gbcJDeptName.ReadOnly = True
        Me.gbcJDeptName.Width = 120
        '
        'gbcJLoginTime
        '
        Me.gbcJLoginTime.Format = "yyyy-MM-dd HH:mm:ss"
        Me.gbcJLoginTime.FormatInfo = Nothing
        Me.gbcJLoginTime.HeaderText = "进入时间"
        Me.gbcJLoginTime.MappingName = "JLoginTime"
        Me.gbcJLoginTime.NullText = ""
        Me.gbcJLoginTime.ReadOnly = True
        Me.gbcJLoginTime.Width = 140
        '
        'gbcJLogoutTime
        '
        Me.gbcJLogoutTime.Format = "yyyy-MM-dd HH:mm:ss"
        Me.gbcJLogoutTime.FormatInfo = Nothing
        Me.gbcJLogoutTime.HeaderText = "退出时间"
        Me.gbcJLogoutTime.MappingName = "JLogoutTime"
        Me.gbcJLogoutTime.NullText = ""
        Me.gbcJLogoutTime.ReadOnly = True
        Me.gbcJLogoutTime.Width = 120
        '
        'gbcJLoginIP
        '
        Me.gbcJLoginIP.Format = ""
        Me.gbcJLoginIP.FormatInfo = Nothing
        Me.gbcJLoginIP.HeaderText = "登录IP"
        Me.gbcJLoginIP.MappingName = "JLoginIP"
        Me.gbcJLoginIP.NullText = "0.0.0.0"
        Me.gbcJLoginIP.ReadOnly = True
        Me.gbcJLoginIP.Width = 95
        '
        'DailyBookForm
        '
        Me.ClientSize = New System.Drawing.Size(624, 413)
        Me.Controls.Add(Me.dtgDailyBook)
        Me.Name = "DailyBookForm"
        Me.ShowInTaskbar = False
        Me.Text = "操作日志"
        Me.Controls.SetChildIndex(Me.pnlUIBrowse, 0)
        Me.Controls.SetChildIndex(Me.dtgDailyBook, 0)
        Me.Controls.SetChildIndex(Me.tlbUISupport, 0)
        CType(Me.dtgDailyBook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
