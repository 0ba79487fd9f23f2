<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MsgExchangeForm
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

    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Public WithEvents rtxInput As System.Windows.Forms.RichTextBox
    Public WithEvents cmbJUserID As System.Windows.Forms.ComboBox
    Public WithEvents pnl0Basic As System.Windows.Forms.Panel
    Public WithEvents pnl1Fill As System.Windows.Forms.Panel
    Friend WithEvents pnlReceiveText As System.Windows.Forms.Panel
    Friend WithEvents pnlSendText As System.Windows.Forms.Panel
    Public WithEvents rtxDisplay As System.Windows.Forms.RichTextBox
    Friend WithEvents lklbl4 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTitle4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle1 As System.Windows.Forms.Label
    Friend WithEvents lklbl1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTitle2 As System.Windows.Forms.Label
    Friend WithEvents lklbl2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lbltitle3 As System.Windows.Forms.Label
    Friend WithEvents lklbl3 As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlMsg As System.Windows.Forms.Panel
    Public WithEvents btnPSend As System.Windows.Forms.Button
    Friend WithEvents pnl1ToolBottom As System.Windows.Forms.Panel
    Public WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents pnlSele As System.Windows.Forms.Panel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MsgExchangeForm))
        Me.pnl0Basic = New System.Windows.Forms.Panel
        Me.pnl1Fill = New System.Windows.Forms.Panel
        Me.pnlReceiveText = New System.Windows.Forms.Panel
        Me.pnlMsg = New System.Windows.Forms.Panel


        Me.pnlMsg.Visible = SystemShare.GetOEMInfo.PIsVisible()

        Me.lklbl4 = New System.Windows.Forms.LinkLabel
        Me.lblTitle4 = New System.Windows.Forms.Label
        Me.lblTitle1 = New System.Windows.Forms.Label
        Me.lklbl1 = New System.Windows.Forms.LinkLabel
        Me.lblTitle2 = New System.Windows.Forms.Label
        Me.lklbl2 = New System.Windows.Forms.LinkLabel
        Me.lbltitle3 = New System.Windows.Forms.Label
        Me.lklbl3 = New System.Windows.Forms.LinkLabel
        Me.rtxDisplay = New System.Windows.Forms.RichTextBox
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.pnlSendText = New System.Windows.Forms.Panel
        Me.rtxInput = New System.Windows.Forms.RichTextBox
        Me.pnl1ToolBottom = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.pnlSele = New System.Windows.Forms.Panel
        Me.cmbJUserID = New System.Windows.Forms.ComboBox
        Me.btnPSend = New System.Windows.Forms.Button
        Me.pnlUIBrowse.SuspendLayout()
        Me.pnl0Basic.SuspendLayout()
        Me.pnl1Fill.SuspendLayout()
        Me.pnlReceiveText.SuspendLayout()
        Me.pnlMsg.SuspendLayout()
        Me.pnlSendText.SuspendLayout()
        Me.pnl1ToolBottom.SuspendLayout()
        Me.pnlSele.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlUIBrowse
        '
        Me.pnlUIBrowse.Controls.Add(Me.pnl0Basic)
        Me.pnlUIBrowse.Size = New System.Drawing.Size(408, 357)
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
        'tlbUISupport
        '
        Me.tlbUISupport.Dock = System.Windows.Forms.DockStyle.None
        Me.tlbUISupport.Visible = False
        '
        'pnl0Basic
        '
        Me.pnl0Basic.Controls.Add(Me.pnl1Fill)
        Me.pnl0Basic.Controls.Add(Me.pnl1ToolBottom)
        Me.pnl0Basic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl0Basic.Location = New System.Drawing.Point(0, 0)
        Me.pnl0Basic.Name = "pnl0Basic"
        Me.pnl0Basic.Size = New System.Drawing.Size(408, 357)
        Me.pnl0Basic.TabIndex = 1
        '
        'pnl1Fill
        '
        Me.pnl1Fill.Controls.Add(Me.pnlReceiveText)
        Me.pnl1Fill.Controls.Add(Me.Splitter1)
        Me.pnl1Fill.Controls.Add(Me.pnlSendText)
        Me.pnl1Fill.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl1Fill.Location = New System.Drawing.Point(0, 0)
        Me.pnl1Fill.Name = "pnl1Fill"
        Me.pnl1Fill.Size = New System.Drawing.Size(408, 322)
        Me.pnl1Fill.TabIndex = 13
        '
        'pnlReceiveText
        '
        Me.pnlReceiveText.Controls.Add(Me.pnlMsg)
        Me.pnlReceiveText.Controls.Add(Me.rtxDisplay)
        Me.pnlReceiveText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlReceiveText.Location = New System.Drawing.Point(0, 0)
        Me.pnlReceiveText.Name = "pnlReceiveText"
        Me.pnlReceiveText.Size = New System.Drawing.Size(408, 217)
        Me.pnlReceiveText.TabIndex = 15
        '
        'pnlMsg
        '
        Me.pnlMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlMsg.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlMsg.Controls.Add(Me.lklbl4)
        Me.pnlMsg.Controls.Add(Me.lblTitle4)
        Me.pnlMsg.Controls.Add(Me.lblTitle1)
        Me.pnlMsg.Controls.Add(Me.lklbl1)
        Me.pnlMsg.Controls.Add(Me.lblTitle2)
        Me.pnlMsg.Controls.Add(Me.lklbl2)
        Me.pnlMsg.Controls.Add(Me.lbltitle3)
        Me.pnlMsg.Controls.Add(Me.lklbl3)
        Me.pnlMsg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pnlMsg.Location = New System.Drawing.Point(8, 11)
        Me.pnlMsg.Name = "pnlMsg"
        Me.pnlMsg.Size = New System.Drawing.Size(392, 208)
        Me.pnlMsg.TabIndex = 22
        '
        'lklbl4
        '
        Me.lklbl4.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lklbl4.LinkColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lklbl4.Location = New System.Drawing.Point(9, 170)
        Me.lklbl4.Name = "lklbl4"
        Me.lklbl4.Size = New System.Drawing.Size(256, 16)
        Me.lklbl4.TabIndex = 23
        Me.lklbl4.VisitedLinkColor = System.Drawing.SystemColors.ControlDarkDark
        '
        'lblTitle4
        '
        Me.lblTitle4.Location = New System.Drawing.Point(9, 152)
        Me.lblTitle4.Name = "lblTitle4"
        Me.lblTitle4.Size = New System.Drawing.Size(100, 17)
        Me.lblTitle4.TabIndex = 22
        '
        'lblTitle1
        '
        Me.lblTitle1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitle1.Location = New System.Drawing.Point(9, 4)
        Me.lblTitle1.Name = "lblTitle1"
        Me.lblTitle1.Size = New System.Drawing.Size(79, 17)
        Me.lblTitle1.TabIndex = 17
        '
        'lklbl1
        '
        Me.lklbl1.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lklbl1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lklbl1.LinkColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lklbl1.Location = New System.Drawing.Point(9, 24)
        Me.lklbl1.Name = "lklbl1"
        Me.lklbl1.Size = New System.Drawing.Size(256, 17)
        Me.lklbl1.TabIndex = 16
        Me.lklbl1.VisitedLinkColor = System.Drawing.SystemColors.ControlDarkDark
        '
        'lblTitle2
        '
        Me.lblTitle2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitle2.Location = New System.Drawing.Point(9, 52)
        Me.lblTitle2.Name = "lblTitle2"
        Me.lblTitle2.Size = New System.Drawing.Size(104, 17)
        Me.lblTitle2.TabIndex = 18
        '
        'lklbl2
        '
        Me.lklbl2.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lklbl2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lklbl2.LinkColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lklbl2.Location = New System.Drawing.Point(9, 71)
        Me.lklbl2.Name = "lklbl2"
        Me.lklbl2.Size = New System.Drawing.Size(256, 17)
        Me.lklbl2.TabIndex = 19
        Me.lklbl2.VisitedLinkColor = System.Drawing.SystemColors.ControlDarkDark
        '
        'lbltitle3
        '
        Me.lbltitle3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbltitle3.Location = New System.Drawing.Point(9, 101)
        Me.lbltitle3.Name = "lbltitle3"
        Me.lbltitle3.Size = New System.Drawing.Size(104, 17)
        Me.lbltitle3.TabIndex = 20
        '
        'lklbl3
        '
        Me.lklbl3.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lklbl3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lklbl3.LinkColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lklbl3.Location = New System.Drawing.Point(9, 120)
        Me.lklbl3.Name = "lklbl3"
        Me.lklbl3.Size = New System.Drawing.Size(256, 17)
        Me.lklbl3.TabIndex = 21
        Me.lklbl3.VisitedLinkColor = System.Drawing.SystemColors.ControlDarkDark
        '
        'rtxDisplay
        '
        Me.rtxDisplay.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rtxDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtxDisplay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rtxDisplay.Location = New System.Drawing.Point(0, 0)
        Me.rtxDisplay.MaxLength = 30000
        Me.rtxDisplay.Name = "rtxDisplay"
        Me.rtxDisplay.ReadOnly = True
        Me.rtxDisplay.Size = New System.Drawing.Size(408, 217)
        Me.rtxDisplay.TabIndex = 14
        Me.rtxDisplay.TabStop = False
        Me.rtxDisplay.Text = ""
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.Control
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 217)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(408, 5)
        Me.Splitter1.TabIndex = 8
        Me.Splitter1.TabStop = False
        '
        'pnlSendText
        '
        Me.pnlSendText.Controls.Add(Me.rtxInput)
        Me.pnlSendText.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSendText.Location = New System.Drawing.Point(0, 222)
        Me.pnlSendText.Name = "pnlSendText"
        Me.pnlSendText.Size = New System.Drawing.Size(408, 100)
        Me.pnlSendText.TabIndex = 16
        '
        'rtxInput
        '
        Me.rtxInput.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rtxInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtxInput.Location = New System.Drawing.Point(0, 0)
        Me.rtxInput.MaxLength = 400
        Me.rtxInput.Name = "rtxInput"
        Me.rtxInput.Size = New System.Drawing.Size(408, 100)
        Me.rtxInput.TabIndex = 12
        Me.rtxInput.Text = ""
        '
        'pnl1ToolBottom
        '
        Me.pnl1ToolBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnl1ToolBottom.Controls.Add(Me.Button1)
        Me.pnl1ToolBottom.Controls.Add(Me.pnlSele)
        Me.pnl1ToolBottom.Controls.Add(Me.btnPSend)
        Me.pnl1ToolBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl1ToolBottom.Location = New System.Drawing.Point(0, 322)
        Me.pnl1ToolBottom.Name = "pnl1ToolBottom"
        Me.pnl1ToolBottom.Size = New System.Drawing.Size(408, 35)
        Me.pnl1ToolBottom.TabIndex = 11
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Location = New System.Drawing.Point(257, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(55, 23)
        Me.Button1.TabIndex = 7
        Me.Button1.TabStop = False
        Me.Button1.Text = "查询"
        Me.tipUISupport.SetToolTip(Me.Button1, "查询信息通知历史")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'pnlSele
        '
        Me.pnlSele.AllowDrop = True
        Me.pnlSele.Controls.Add(Me.cmbJUserID)
        Me.pnlSele.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSele.Location = New System.Drawing.Point(0, 0)
        Me.pnlSele.Name = "pnlSele"
        Me.pnlSele.Size = New System.Drawing.Size(139, 35)
        Me.pnlSele.TabIndex = 6
        '
        'cmbJUserID
        '
        Me.cmbJUserID.BackColor = System.Drawing.SystemColors.Window
        Me.cmbJUserID.Location = New System.Drawing.Point(29, 8)
        Me.cmbJUserID.Name = "cmbJUserID"
        Me.cmbJUserID.Size = New System.Drawing.Size(88, 20)
        Me.cmbJUserID.TabIndex = 3
        Me.cmbJUserID.TabStop = False
        '
        'btnPSend
        '
        Me.btnPSend.BackColor = System.Drawing.SystemColors.Control
        Me.btnPSend.Image = CType(resources.GetObject("btnPSend.Image"), System.Drawing.Image)
        Me.btnPSend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPSend.Location = New System.Drawing.Point(155, 8)
        Me.btnPSend.Name = "btnPSend"
        Me.btnPSend.Size = New System.Drawing.Size(75, 23)
        Me.btnPSend.TabIndex = 5
        Me.btnPSend.TabStop = False
        Me.btnPSend.Text = "  发送"
        Me.tipUISupport.SetToolTip(Me.btnPSend, "Ctrl+S")
        Me.btnPSend.UseVisualStyleBackColor = True
        '
        'MsgExchangeForm
        '
        Me.ClientSize = New System.Drawing.Size(408, 357)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MsgExchangeForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "信息通知"
        Me.pnlUIBrowse.ResumeLayout(False)
        Me.pnl0Basic.ResumeLayout(False)
        Me.pnl1Fill.ResumeLayout(False)
        Me.pnlReceiveText.ResumeLayout(False)
        Me.pnlMsg.ResumeLayout(False)
        Me.pnlSendText.ResumeLayout(False)
        Me.pnl1ToolBottom.ResumeLayout(False)
        Me.pnlSele.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
