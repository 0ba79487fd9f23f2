<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClearCardIntegral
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ClearCardIntegral))
        Me.pnlJEndQty = New System.Windows.Forms.Panel
        Me.chkJEndQty = New System.Windows.Forms.CheckBox
        Me.pnlJYearQty = New System.Windows.Forms.Panel
        Me.chkJYearQty = New System.Windows.Forms.CheckBox
        Me.btnSure = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grbJQty = New System.Windows.Forms.GroupBox
        Me.chkTip = New System.Windows.Forms.CheckBox
        Me.pnlJBeginDate = New System.Windows.Forms.Panel
        Me.dtpJBeginDate = New System.Windows.Forms.DateTimePicker
        Me.lblJBeginDate = New System.Windows.Forms.Label
        Me.pnlJEndDate = New System.Windows.Forms.Panel
        Me.dtpJEndDate = New System.Windows.Forms.DateTimePicker
        Me.lblJEndDate = New System.Windows.Forms.Label
        Me.idxJDeptID = New System.Windows.Forms.TextBox
        Me.lblJDeptID = New System.Windows.Forms.Label
        Me.btnJDeptID = New System.Windows.Forms.Button
        Me.pnlJDeptID = New System.Windows.Forms.Panel
        Me.lblJCardCode = New System.Windows.Forms.Label
        Me.txtJCardCode = New System.Windows.Forms.TextBox
        Me.btnJCardCode = New System.Windows.Forms.Button
        Me.pnlJCardCode = New System.Windows.Forms.Panel
        Me.lblJClearDate = New System.Windows.Forms.Label
        Me.dtpJClearDate = New System.Windows.Forms.DateTimePicker
        Me.pnlJClearDate = New System.Windows.Forms.Panel
        Me.pnlUIBrowse.SuspendLayout()
        Me.pnlJEndQty.SuspendLayout()
        Me.pnlJYearQty.SuspendLayout()
        Me.grbJQty.SuspendLayout()
        Me.pnlJBeginDate.SuspendLayout()
        Me.pnlJEndDate.SuspendLayout()
        Me.pnlJDeptID.SuspendLayout()
        Me.pnlJCardCode.SuspendLayout()
        Me.pnlJClearDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Controls.Add(Me.pnlJClearDate)
        Me.pnlUIBrowse.Controls.Add(Me.pnlJCardCode)
        Me.pnlUIBrowse.Controls.Add(Me.grbJQty)
        Me.pnlUIBrowse.Controls.Add(Me.btnCancel)
        Me.pnlUIBrowse.Controls.Add(Me.btnSure)
        Me.pnlUIBrowse.Controls.Add(Me.pnlJDeptID)
        Me.pnlUIBrowse.Size = New System.Drawing.Size(525, 272)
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
        'tbbPExit
        '
        Me.tbbPExit.Visible = False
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
        Me.tlbUISupport.Size = New System.Drawing.Size(525, 6)
        Me.tlbUISupport.Visible = False
        '
        'pnlJEndQty
        '
        Me.pnlJEndQty.Controls.Add(Me.chkJEndQty)
        Me.pnlJEndQty.Enabled = False
        Me.pnlJEndQty.Location = New System.Drawing.Point(12, 74)
        Me.pnlJEndQty.Name = "pnlJEndQty"
        Me.pnlJEndQty.Size = New System.Drawing.Size(170, 27)
        Me.pnlJEndQty.TabIndex = 4
        '
        'chkJEndQty
        '
        Me.chkJEndQty.AutoSize = True
        Me.chkJEndQty.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkJEndQty.Checked = True
        Me.chkJEndQty.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkJEndQty.Location = New System.Drawing.Point(6, 8)
        Me.chkJEndQty.Name = "chkJEndQty"
        Me.chkJEndQty.Size = New System.Drawing.Size(102, 16)
        Me.chkJEndQty.TabIndex = 0
        Me.chkJEndQty.Text = "*积分余额清零"
        Me.chkJEndQty.UseVisualStyleBackColor = True
        '
        'pnlJYearQty
        '
        Me.pnlJYearQty.Controls.Add(Me.chkJYearQty)
        Me.pnlJYearQty.Location = New System.Drawing.Point(258, 74)
        Me.pnlJYearQty.Name = "pnlJYearQty"
        Me.pnlJYearQty.Size = New System.Drawing.Size(170, 27)
        Me.pnlJYearQty.TabIndex = 4
        Me.pnlJYearQty.Visible = False
        '
        'chkJYearQty
        '
        Me.chkJYearQty.AutoSize = True
        Me.chkJYearQty.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkJYearQty.Location = New System.Drawing.Point(5, 8)
        Me.chkJYearQty.Name = "chkJYearQty"
        Me.chkJYearQty.Size = New System.Drawing.Size(96, 16)
        Me.chkJYearQty.TabIndex = 0
        Me.chkJYearQty.Text = "累计积分清零"
        Me.chkJYearQty.UseVisualStyleBackColor = True
        '
        'btnSure
        '
        Me.btnSure.Location = New System.Drawing.Point(147, 235)
        Me.btnSure.Name = "btnSure"
        Me.btnSure.Size = New System.Drawing.Size(75, 23)
        Me.btnSure.TabIndex = 4
        Me.btnSure.Text = "确定"
        Me.btnSure.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(302, 235)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'grbJQty
        '
        Me.grbJQty.Controls.Add(Me.pnlJYearQty)
        Me.grbJQty.Controls.Add(Me.chkTip)
        Me.grbJQty.Controls.Add(Me.pnlJBeginDate)
        Me.grbJQty.Controls.Add(Me.pnlJEndDate)
        Me.grbJQty.Controls.Add(Me.pnlJEndQty)
        Me.grbJQty.Location = New System.Drawing.Point(21, 110)
        Me.grbJQty.Name = "grbJQty"
        Me.grbJQty.Size = New System.Drawing.Size(482, 119)
        Me.grbJQty.TabIndex = 3
        Me.grbJQty.TabStop = False
        Me.grbJQty.Text = "清零选项( *：必选项 )"
        '
        'chkTip
        '
        Me.chkTip.AutoSize = True
        Me.chkTip.Location = New System.Drawing.Point(12, 20)
        Me.chkTip.Name = "chkTip"
        Me.chkTip.Size = New System.Drawing.Size(240, 16)
        Me.chkTip.TabIndex = 1
        Me.chkTip.Text = "仅清除以下时间段未发生业务的会员卡："
        Me.chkTip.UseVisualStyleBackColor = True
        '
        'pnlJBeginDate
        '
        Me.pnlJBeginDate.Controls.Add(Me.dtpJBeginDate)
        Me.pnlJBeginDate.Controls.Add(Me.lblJBeginDate)
        Me.pnlJBeginDate.Location = New System.Drawing.Point(12, 42)
        Me.pnlJBeginDate.Name = "pnlJBeginDate"
        Me.pnlJBeginDate.Size = New System.Drawing.Size(213, 21)
        Me.pnlJBeginDate.TabIndex = 2
        '
        'dtpJBeginDate
        '
        Me.dtpJBeginDate.CustomFormat = "yyyyMMdd"
        Me.dtpJBeginDate.Location = New System.Drawing.Point(71, 0)
        Me.dtpJBeginDate.Name = "dtpJBeginDate"
        Me.dtpJBeginDate.Size = New System.Drawing.Size(142, 21)
        Me.dtpJBeginDate.TabIndex = 5
        '
        'lblJBeginDate
        '
        Me.lblJBeginDate.AutoSize = True
        Me.lblJBeginDate.Location = New System.Drawing.Point(4, 7)
        Me.lblJBeginDate.Name = "lblJBeginDate"
        Me.lblJBeginDate.Size = New System.Drawing.Size(65, 12)
        Me.lblJBeginDate.TabIndex = 15
        Me.lblJBeginDate.Text = "开始日期："
        '
        'pnlJEndDate
        '
        Me.pnlJEndDate.Controls.Add(Me.dtpJEndDate)
        Me.pnlJEndDate.Controls.Add(Me.lblJEndDate)
        Me.pnlJEndDate.Location = New System.Drawing.Point(258, 42)
        Me.pnlJEndDate.Name = "pnlJEndDate"
        Me.pnlJEndDate.Size = New System.Drawing.Size(213, 21)
        Me.pnlJEndDate.TabIndex = 3
        '
        'dtpJEndDate
        '
        Me.dtpJEndDate.CustomFormat = "yyyyMMdd"
        Me.dtpJEndDate.Location = New System.Drawing.Point(71, 0)
        Me.dtpJEndDate.Name = "dtpJEndDate"
        Me.dtpJEndDate.Size = New System.Drawing.Size(142, 21)
        Me.dtpJEndDate.TabIndex = 6
        '
        'lblJEndDate
        '
        Me.lblJEndDate.AutoSize = True
        Me.lblJEndDate.Location = New System.Drawing.Point(3, 7)
        Me.lblJEndDate.Name = "lblJEndDate"
        Me.lblJEndDate.Size = New System.Drawing.Size(65, 12)
        Me.lblJEndDate.TabIndex = 15
        Me.lblJEndDate.Text = "结束日期："
        '
        'idxJDeptID
        '
        Me.idxJDeptID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.idxJDeptID.Location = New System.Drawing.Point(71, 0)
        Me.idxJDeptID.Name = "idxJDeptID"
        Me.idxJDeptID.Size = New System.Drawing.Size(142, 21)
        Me.idxJDeptID.TabIndex = 0
        Me.tipUISupport.SetToolTip(Me.idxJDeptID, "默认为当前操作员所管辖机构")
        Me.idxJDeptID.WordWrap = False
        '
        'lblJDeptID
        '
        Me.lblJDeptID.AutoSize = True
        Me.lblJDeptID.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblJDeptID.Location = New System.Drawing.Point(4, 5)
        Me.lblJDeptID.Name = "lblJDeptID"
        Me.lblJDeptID.Size = New System.Drawing.Size(65, 12)
        Me.lblJDeptID.TabIndex = 1
        Me.lblJDeptID.Text = "机    构："
        '
        'btnJDeptID
        '
        Me.btnJDeptID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJDeptID.Image = CType(resources.GetObject("btnJDeptID.Image"), System.Drawing.Image)
        Me.btnJDeptID.Location = New System.Drawing.Point(193, 0)
        Me.btnJDeptID.Name = "btnJDeptID"
        Me.btnJDeptID.Size = New System.Drawing.Size(20, 20)
        Me.btnJDeptID.TabIndex = 2
        Me.btnJDeptID.TabStop = False
        '
        'pnlJDeptID
        '
        Me.pnlJDeptID.Controls.Add(Me.btnJDeptID)
        Me.pnlJDeptID.Controls.Add(Me.lblJDeptID)
        Me.pnlJDeptID.Controls.Add(Me.idxJDeptID)
        Me.pnlJDeptID.Location = New System.Drawing.Point(33, 24)
        Me.pnlJDeptID.Name = "pnlJDeptID"
        Me.pnlJDeptID.Size = New System.Drawing.Size(213, 22)
        Me.pnlJDeptID.TabIndex = 0
        '
        'lblJCardCode
        '
        Me.lblJCardCode.AutoSize = True
        Me.lblJCardCode.Location = New System.Drawing.Point(3, 5)
        Me.lblJCardCode.Name = "lblJCardCode"
        Me.lblJCardCode.Size = New System.Drawing.Size(65, 12)
        Me.lblJCardCode.TabIndex = 1
        Me.lblJCardCode.Text = "会员卡号："
        '
        'txtJCardCode
        '
        Me.txtJCardCode.Location = New System.Drawing.Point(70, 0)
        Me.txtJCardCode.Name = "txtJCardCode"
        Me.txtJCardCode.Size = New System.Drawing.Size(142, 21)
        Me.txtJCardCode.TabIndex = 2
        '
        'btnJCardCode
        '
        Me.btnJCardCode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJCardCode.Image = CType(resources.GetObject("btnJCardCode.Image"), System.Drawing.Image)
        Me.btnJCardCode.Location = New System.Drawing.Point(192, 1)
        Me.btnJCardCode.Name = "btnJCardCode"
        Me.btnJCardCode.Size = New System.Drawing.Size(20, 20)
        Me.btnJCardCode.TabIndex = 3
        Me.btnJCardCode.TabStop = False
        '
        'pnlJCardCode
        '
        Me.pnlJCardCode.Controls.Add(Me.btnJCardCode)
        Me.pnlJCardCode.Controls.Add(Me.txtJCardCode)
        Me.pnlJCardCode.Controls.Add(Me.lblJCardCode)
        Me.pnlJCardCode.Location = New System.Drawing.Point(279, 25)
        Me.pnlJCardCode.Name = "pnlJCardCode"
        Me.pnlJCardCode.Size = New System.Drawing.Size(212, 21)
        Me.pnlJCardCode.TabIndex = 1
        '
        'lblJClearDate
        '
        Me.lblJClearDate.AutoSize = True
        Me.lblJClearDate.Location = New System.Drawing.Point(4, 4)
        Me.lblJClearDate.Name = "lblJClearDate"
        Me.lblJClearDate.Size = New System.Drawing.Size(65, 12)
        Me.lblJClearDate.TabIndex = 20
        Me.lblJClearDate.Text = "清除日期："
        '
        'dtpJClearDate
        '
        Me.dtpJClearDate.Location = New System.Drawing.Point(71, 0)
        Me.dtpJClearDate.Name = "dtpJClearDate"
        Me.dtpJClearDate.Size = New System.Drawing.Size(142, 21)
        Me.dtpJClearDate.TabIndex = 3
        '
        'pnlJClearDate
        '
        Me.pnlJClearDate.Controls.Add(Me.dtpJClearDate)
        Me.pnlJClearDate.Controls.Add(Me.lblJClearDate)
        Me.pnlJClearDate.Location = New System.Drawing.Point(33, 62)
        Me.pnlJClearDate.Name = "pnlJClearDate"
        Me.pnlJClearDate.Size = New System.Drawing.Size(213, 21)
        Me.pnlJClearDate.TabIndex = 2
        '
        'ClearCardIntegral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(525, 272)
        Me.MaximizeBox = False
        Me.Name = "ClearCardIntegral"
        Me.Text = "会员积分清零"
        Me.pnlUIBrowse.ResumeLayout(False)
        Me.pnlJEndQty.ResumeLayout(False)
        Me.pnlJEndQty.PerformLayout()
        Me.pnlJYearQty.ResumeLayout(False)
        Me.pnlJYearQty.PerformLayout()
        Me.grbJQty.ResumeLayout(False)
        Me.grbJQty.PerformLayout()
        Me.pnlJBeginDate.ResumeLayout(False)
        Me.pnlJBeginDate.PerformLayout()
        Me.pnlJEndDate.ResumeLayout(False)
        Me.pnlJEndDate.PerformLayout()
        Me.pnlJDeptID.ResumeLayout(False)
        Me.pnlJDeptID.PerformLayout()
        Me.pnlJCardCode.ResumeLayout(False)
        Me.pnlJCardCode.PerformLayout()
        Me.pnlJClearDate.ResumeLayout(False)
        Me.pnlJClearDate.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSure As System.Windows.Forms.Button
    Friend WithEvents pnlJYearQty As System.Windows.Forms.Panel
    Friend WithEvents chkJYearQty As System.Windows.Forms.CheckBox
    Friend WithEvents pnlJEndQty As System.Windows.Forms.Panel
    Friend WithEvents chkJEndQty As System.Windows.Forms.CheckBox
    Friend WithEvents grbJQty As System.Windows.Forms.GroupBox
    Protected WithEvents pnlJDeptID As System.Windows.Forms.Panel
    Protected WithEvents btnJDeptID As System.Windows.Forms.Button
    Protected WithEvents lblJDeptID As System.Windows.Forms.Label
    Protected WithEvents idxJDeptID As System.Windows.Forms.TextBox
    Friend WithEvents pnlJEndDate As System.Windows.Forms.Panel
    Friend WithEvents lblJEndDate As System.Windows.Forms.Label
    Friend WithEvents dtpJEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlJBeginDate As System.Windows.Forms.Panel
    Friend WithEvents dtpJBeginDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblJBeginDate As System.Windows.Forms.Label
    Friend WithEvents txtJCardCode As System.Windows.Forms.TextBox
    Friend WithEvents lblJCardCode As System.Windows.Forms.Label
    Protected WithEvents btnJCardCode As System.Windows.Forms.Button
    Friend WithEvents pnlJCardCode As System.Windows.Forms.Panel
    Friend WithEvents chkTip As System.Windows.Forms.CheckBox
    Friend WithEvents pnlJClearDate As System.Windows.Forms.Panel
    Friend WithEvents dtpJClearDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblJClearDate As System.Windows.Forms.Label
End Class
