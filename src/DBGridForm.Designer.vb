<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DBGridForm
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

    Friend WithEvents tdbgSeleData As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ClientArea_Fill_Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim EditorStyle1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim InactiveStyle1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim FilterBarStyle1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim FooterStyle1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim GroupStyle1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim HeadingStyle1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim HighLightRowStyle1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DBGridForm))
        Dim Split0_ClientArea_Fill_Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Split0_OddRow_Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Split0_EvenRow_Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim SplitDivider1 As C1.Win.C1TrueDBGrid.Util.GridLines = New C1.Win.C1TrueDBGrid.Util.GridLines()
        Dim Split0_SelectedStyle_Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Split0_Style_Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Me.tdbgSeleData = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.pnlUIBrowse.SuspendLayout()
        CType(Me.tdbgSeleData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Controls.Add(Me.tdbgSeleData)
        Me.pnlUIBrowse.Location = New System.Drawing.Point(0, 40)
        Me.pnlUIBrowse.Size = New System.Drawing.Size(426, 247)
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
        'tlbUISupport
        '
        Me.tlbUISupport.DropDownArrows = False
        Me.tlbUISupport.Size = New System.Drawing.Size(426, 40)
        Me.tlbUISupport.Visible = False
        '
        'tdbgSeleData
        '
        Me.tdbgSeleData.AllowFilter = True
        Me.tdbgSeleData.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.tdbgSeleData.AllowSort = True
        Me.tdbgSeleData.AllowUpdate = False
        Me.tdbgSeleData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tdbgSeleData.BackColor = System.Drawing.Color.White
        Me.tdbgSeleData.CaptionHeight = 18
        Me.tdbgSeleData.CaptionStyle = ClientArea_Fill_Style1
        Me.tdbgSeleData.CollapseColor = System.Drawing.Color.Black
        Me.tdbgSeleData.DataChanged = False
        Me.tdbgSeleData.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.tdbgSeleData.EditorStyle = EditorStyle1
        Me.tdbgSeleData.EvenRowStyle = InactiveStyle1
        Me.tdbgSeleData.ExpandColor = System.Drawing.Color.Black
        Me.tdbgSeleData.FilterBar = True
        Me.tdbgSeleData.FilterBarStyle = FilterBarStyle1
        Me.tdbgSeleData.FooterStyle = FooterStyle1
        Me.tdbgSeleData.GroupByCaption = "Drag a column header here to group by that column"
        Me.tdbgSeleData.GroupStyle = GroupStyle1
        Me.tdbgSeleData.HeadingStyle = HeadingStyle1
        Me.tdbgSeleData.HighLightRowStyle = HighLightRowStyle1
        Me.tdbgSeleData.Images.Add(CType(resources.GetObject("tdbgSeleData.Images"), System.Drawing.Image))
        Me.tdbgSeleData.InactiveStyle = Split0_ClientArea_Fill_Style1
        Me.tdbgSeleData.Location = New System.Drawing.Point(0, 0)
        Me.tdbgSeleData.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.tdbgSeleData.Name = "tdbgSeleData"
        Me.tdbgSeleData.OddRowStyle = Split0_OddRow_Style1
        Me.tdbgSeleData.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tdbgSeleData.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tdbgSeleData.PreviewInfo.ZoomFactor = 75
        Me.tdbgSeleData.PrintInfo.PageSettings = CType(resources.GetObject("tdbgSeleData.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.tdbgSeleData.PrintInfo.ShowOptionsDialog = False
        Me.tdbgSeleData.RecordSelectorStyle = Split0_EvenRow_Style1
        Me.tdbgSeleData.RecordSelectorWidth = 17
        SplitDivider1.Color = System.Drawing.Color.DarkGray
        SplitDivider1.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.tdbgSeleData.RowDivider = SplitDivider1
        Me.tdbgSeleData.RowHeight = 16
        Me.tdbgSeleData.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.tdbgSeleData.ScrollTips = False
        Me.tdbgSeleData.SelectedStyle = Split0_SelectedStyle_Style1
        Me.tdbgSeleData.Size = New System.Drawing.Size(424, 247)
        Me.tdbgSeleData.Style = Split0_Style_Style1
        Me.tdbgSeleData.TabIndex = 1
        Me.tdbgSeleData.Text = "C1TrueDBGrid1"
        Me.tipUISupport.SetToolTip(Me.tdbgSeleData, "可在第一行单元格中输入筛选条件")
        Me.tdbgSeleData.PropBag = resources.GetString("tdbgSeleData.PropBag")
        '
        'DBGridForm
        '
        Me.ClientSize = New System.Drawing.Size(426, 287)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "DBGridForm"
        Me.ShowInTaskbar = False
        Me.Text = "会员卡"
        Me.pnlUIBrowse.ResumeLayout(False)
        CType(Me.tdbgSeleData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
