Option Strict Off
Option Explicit On

Partial Class frmPrintSetup
    Inherits SystemShare.ImeForm

#Region "Windows 窗体设计器生成的代码 "
    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents grbPageBound As System.Windows.Forms.GroupBox
    Friend WithEvents rdbAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdbPageNumber As System.Windows.Forms.RadioButton
    Friend WithEvents txtPageNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Protected WithEvents pnlOkAndCancel As System.Windows.Forms.Panel
    Protected WithEvents btnPOk As System.Windows.Forms.Button
    Protected WithEvents btnPCancel As System.Windows.Forms.Button
    Friend WithEvents cmbJFormatID As System.Windows.Forms.ComboBox
    Friend WithEvents lblJFormatID As System.Windows.Forms.Label
    Friend WithEvents pnlJFormatID As System.Windows.Forms.Panel
    Friend WithEvents grbPrinter As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    'NOTE: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintSetup))
        Me.grbPageBound = New System.Windows.Forms.GroupBox
        Me.lblRemark = New System.Windows.Forms.Label
        Me.txtPageNumber = New System.Windows.Forms.TextBox
        Me.rdbPageNumber = New System.Windows.Forms.RadioButton
        Me.rdbAll = New System.Windows.Forms.RadioButton
        Me.pnlOkAndCancel = New System.Windows.Forms.Panel
        Me.btnPOk = New System.Windows.Forms.Button
        Me.btnPCancel = New System.Windows.Forms.Button
        Me.cmbJFormatID = New System.Windows.Forms.ComboBox
        Me.lblJFormatID = New System.Windows.Forms.Label
        Me.pnlJFormatID = New System.Windows.Forms.Panel
        Me.grbPrinter = New System.Windows.Forms.GroupBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.cmbPrinter = New System.Windows.Forms.ComboBox
        Me.grbPageBound.SuspendLayout()
        Me.pnlOkAndCancel.SuspendLayout()
        Me.pnlJFormatID.SuspendLayout()
        Me.grbPrinter.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbPageBound
        '
        Me.grbPageBound.BackColor = System.Drawing.Color.Transparent
        Me.grbPageBound.Controls.Add(Me.lblRemark)
        Me.grbPageBound.Controls.Add(Me.txtPageNumber)
        Me.grbPageBound.Controls.Add(Me.rdbPageNumber)
        Me.grbPageBound.Controls.Add(Me.rdbAll)
        Me.grbPageBound.Location = New System.Drawing.Point(12, 70)
        Me.grbPageBound.Name = "grbPageBound"
        Me.grbPageBound.Size = New System.Drawing.Size(328, 120)
        Me.grbPageBound.TabIndex = 2
        Me.grbPageBound.TabStop = False
        Me.grbPageBound.Text = "页面范围"
        '
        'lblRemark
        '
        Me.lblRemark.Location = New System.Drawing.Point(32, 82)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(280, 35)
        Me.lblRemark.TabIndex = 3
        Me.lblRemark.Text = "请键入起止页码，中间用""-""隔开（例如：3-6）"
        '
        'txtPageNumber
        '
        Me.txtPageNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtPageNumber.Location = New System.Drawing.Point(120, 50)
        Me.txtPageNumber.Name = "txtPageNumber"
        Me.txtPageNumber.Size = New System.Drawing.Size(128, 21)
        Me.txtPageNumber.TabIndex = 2
        '
        'rdbPageNumber
        '
        Me.rdbPageNumber.Location = New System.Drawing.Point(32, 50)
        Me.rdbPageNumber.Name = "rdbPageNumber"
        Me.rdbPageNumber.Size = New System.Drawing.Size(88, 24)
        Me.rdbPageNumber.TabIndex = 1
        Me.rdbPageNumber.Text = "页码范围："
        '
        'rdbAll
        '
        Me.rdbAll.Location = New System.Drawing.Point(32, 22)
        Me.rdbAll.Name = "rdbAll"
        Me.rdbAll.Size = New System.Drawing.Size(104, 24)
        Me.rdbAll.TabIndex = 0
        Me.rdbAll.Text = "全部"
        '
        'pnlOkAndCancel
        '
        Me.pnlOkAndCancel.BackColor = System.Drawing.Color.Transparent
        Me.pnlOkAndCancel.Controls.Add(Me.btnPOk)
        Me.pnlOkAndCancel.Controls.Add(Me.btnPCancel)
        Me.pnlOkAndCancel.Location = New System.Drawing.Point(80, 238)
        Me.pnlOkAndCancel.Name = "pnlOkAndCancel"
        Me.pnlOkAndCancel.Size = New System.Drawing.Size(241, 25)
        Me.pnlOkAndCancel.TabIndex = 4
        '
        'btnPOk
        '
        Me.btnPOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPOk.Location = New System.Drawing.Point(0, 0)
        Me.btnPOk.Name = "btnPOk"
        Me.btnPOk.Size = New System.Drawing.Size(93, 25)
        Me.btnPOk.TabIndex = 29
        Me.btnPOk.Text = "确定(&O)"
        '
        'btnPCancel
        '
        Me.btnPCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPCancel.Location = New System.Drawing.Point(147, 0)
        Me.btnPCancel.Name = "btnPCancel"
        Me.btnPCancel.Size = New System.Drawing.Size(93, 25)
        Me.btnPCancel.TabIndex = 30
        Me.btnPCancel.Text = "退出(&X)"
        '
        'cmbJFormatID
        '
        Me.cmbJFormatID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJFormatID.Items.AddRange(New Object() {"总量", "尺码多列", "颜色多列", "竖排", "尺码多行"})
        Me.cmbJFormatID.Location = New System.Drawing.Point(80, 0)
        Me.cmbJFormatID.Name = "cmbJFormatID"
        Me.cmbJFormatID.Size = New System.Drawing.Size(80, 20)
        Me.cmbJFormatID.TabIndex = 39
        '
        'lblJFormatID
        '
        Me.lblJFormatID.Location = New System.Drawing.Point(8, 5)
        Me.lblJFormatID.Name = "lblJFormatID"
        Me.lblJFormatID.Size = New System.Drawing.Size(100, 20)
        Me.lblJFormatID.TabIndex = 38
        Me.lblJFormatID.Text = "打印格式："
        '
        'pnlJFormatID
        '
        Me.pnlJFormatID.BackColor = System.Drawing.Color.Transparent
        Me.pnlJFormatID.Controls.Add(Me.cmbJFormatID)
        Me.pnlJFormatID.Controls.Add(Me.lblJFormatID)
        Me.pnlJFormatID.Location = New System.Drawing.Point(12, 200)
        Me.pnlJFormatID.Name = "pnlJFormatID"
        Me.pnlJFormatID.Size = New System.Drawing.Size(160, 20)
        Me.pnlJFormatID.TabIndex = 3
        '
        'grbPrinter
        '
        Me.grbPrinter.BackColor = System.Drawing.Color.Transparent
        Me.grbPrinter.Controls.Add(Me.lblPrinter)
        Me.grbPrinter.Controls.Add(Me.cmbPrinter)
        Me.grbPrinter.Location = New System.Drawing.Point(12, 10)
        Me.grbPrinter.Name = "grbPrinter"
        Me.grbPrinter.Size = New System.Drawing.Size(328, 48)
        Me.grbPrinter.TabIndex = 1
        Me.grbPrinter.TabStop = False
        Me.grbPrinter.Text = "打印机"
        '
        'lblPrinter
        '
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Location = New System.Drawing.Point(16, 20)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(41, 12)
        Me.lblPrinter.TabIndex = 1
        Me.lblPrinter.Text = "名称："
        '
        'cmbPrinter
        '
        Me.cmbPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrinter.Location = New System.Drawing.Point(80, 16)
        Me.cmbPrinter.Name = "cmbPrinter"
        Me.cmbPrinter.Size = New System.Drawing.Size(200, 20)
        Me.cmbPrinter.TabIndex = 0
        '
        'frmPrintSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(354, 275)
        Me.Controls.Add(Me.grbPrinter)
        Me.Controls.Add(Me.pnlJFormatID)
        Me.Controls.Add(Me.pnlOkAndCancel)
        Me.Controls.Add(Me.grbPageBound)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "打印设置"
        Me.grbPageBound.ResumeLayout(False)
        Me.grbPageBound.PerformLayout()
        Me.pnlOkAndCancel.ResumeLayout(False)
        Me.pnlJFormatID.ResumeLayout(False)
        Me.grbPrinter.ResumeLayout(False)
        Me.grbPrinter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
