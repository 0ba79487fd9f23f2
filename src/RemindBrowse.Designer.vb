<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RemindBrowse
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RemindBrowse))
        Me.flgdBrowse = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblTitleTxt = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.pnlUIBrowse.SuspendLayout()
        CType(Me.flgdBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Controls.Add(Me.flgdBrowse)
        Me.pnlUIBrowse.Controls.Add(Me.lblTotal)
        Me.pnlUIBrowse.Controls.Add(Me.lblTitleTxt)
        Me.pnlUIBrowse.Size = New System.Drawing.Size(792, 541)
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
        Me.imgSupport.Images.SetKeyName(1, "new.png")
        Me.imgSupport.Images.SetKeyName(2, "Edit.png")
        Me.imgSupport.Images.SetKeyName(3, "save.png")
        Me.imgSupport.Images.SetKeyName(4, "delete.png")
        Me.imgSupport.Images.SetKeyName(5, "")
        Me.imgSupport.Images.SetKeyName(6, "")
        Me.imgSupport.Images.SetKeyName(7, "")
        Me.imgSupport.Images.SetKeyName(8, "")
        Me.imgSupport.Images.SetKeyName(9, "Print.png")
        Me.imgSupport.Images.SetKeyName(10, "Preview.png")
        Me.imgSupport.Images.SetKeyName(11, "Properties.png")
        Me.imgSupport.Images.SetKeyName(12, "export.png")
        Me.imgSupport.Images.SetKeyName(13, "import.png")
        Me.imgSupport.Images.SetKeyName(14, "")
        Me.imgSupport.Images.SetKeyName(15, "")
        Me.imgSupport.Images.SetKeyName(16, "")
        Me.imgSupport.Images.SetKeyName(17, "")
        Me.imgSupport.Images.SetKeyName(18, "")
        Me.imgSupport.Images.SetKeyName(19, "choose.png")
        Me.imgSupport.Images.SetKeyName(20, "")
        Me.imgSupport.Images.SetKeyName(21, "search.png")
        Me.imgSupport.Images.SetKeyName(22, "")
        Me.imgSupport.Images.SetKeyName(23, "calc.png")
        Me.imgSupport.Images.SetKeyName(24, "")
        Me.imgSupport.Images.SetKeyName(25, "ClosePreviewHS.png")
        Me.imgSupport.Images.SetKeyName(26, "ZoomHS.png")
        Me.imgSupport.Images.SetKeyName(27, "")
        Me.imgSupport.Images.SetKeyName(28, "DataContainer_MoveFirstHS.png")
        Me.imgSupport.Images.SetKeyName(29, "DataContainer_MovePreviousHS.png")
        Me.imgSupport.Images.SetKeyName(30, "DataContainer_MoveNextHS.png")
        Me.imgSupport.Images.SetKeyName(31, "DataContainer_MoveLastHS.png")
        Me.imgSupport.Images.SetKeyName(32, "")
        Me.imgSupport.Images.SetKeyName(33, "")
        Me.imgSupport.Images.SetKeyName(34, "")
        Me.imgSupport.Images.SetKeyName(35, "")
        Me.imgSupport.Images.SetKeyName(36, "fujian.jpg")
        '
        'tbbPProduct
        '
        Me.tbbPProduct.Visible = False
        '
        'tlbUISupport
        '
        Me.tlbUISupport.Size = New System.Drawing.Size(792, 40)
        '
        'flgdBrowse
        '
        Me.flgdBrowse.BackColor = System.Drawing.SystemColors.Window
        Me.flgdBrowse.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flgdBrowse.ColumnInfo = "10,1,0,0,0,75,Columns:0{Width:23;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flgdBrowse.ExtendLastCol = True
        Me.flgdBrowse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.flgdBrowse.Location = New System.Drawing.Point(0, 103)
        Me.flgdBrowse.Name = "flgdBrowse"
        Me.flgdBrowse.Size = New System.Drawing.Size(792, 410)
        Me.flgdBrowse.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("flgdBrowse.Styles"))
        Me.flgdBrowse.TabIndex = 79
        '
        'lblTitleTxt
        '
        Me.lblTitleTxt.AutoSize = True
        Me.lblTitleTxt.Font = New System.Drawing.Font("宋体", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblTitleTxt.Location = New System.Drawing.Point(34, 56)
        Me.lblTitleTxt.Name = "lblTitleTxt"
        Me.lblTitleTxt.Size = New System.Drawing.Size(0, 19)
        Me.lblTitleTxt.TabIndex = 80
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(650, 62)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(0, 12)
        Me.lblTotal.TabIndex = 81
        '
        'RemindBrowse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 541)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "RemindBrowse"
        Me.ShowInTaskbar = False
        Me.Text = "RemindBrowse"
        Me.pnlUIBrowse.ResumeLayout(False)
        Me.pnlUIBrowse.PerformLayout()
        CType(Me.flgdBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents flgdBrowse As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblTitleTxt As System.Windows.Forms.Label
    Public WithEvents lblTotal As System.Windows.Forms.Label
End Class
