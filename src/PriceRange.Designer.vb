<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PriceRange
    Inherits ClientShare.UISupportForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PriceRange))
        Me.txtBeginPrice1 = New System.Windows.Forms.TextBox
        Me.lblJDeliveryAdd = New System.Windows.Forms.Label
        Me.txtEndPrice1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtEndPrice2 = New System.Windows.Forms.TextBox
        Me.txtBeginPrice2 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtEndPrice3 = New System.Windows.Forms.TextBox
        Me.txtBeginPrice3 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtEndPrice4 = New System.Windows.Forms.TextBox
        Me.txtBeginPrice4 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtEndPrice5 = New System.Windows.Forms.TextBox
        Me.txtBeginPrice5 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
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
        'tlbUISupport
        '
        Me.tlbUISupport.Size = New System.Drawing.Size(326, 48)
        Me.tlbUISupport.Visible = False
        '
        'txtBeginPrice1
        '
        Me.txtBeginPrice1.AccessibleDescription = ""
        Me.txtBeginPrice1.BackColor = System.Drawing.SystemColors.Window
        Me.txtBeginPrice1.Location = New System.Drawing.Point(67, 27)
        Me.txtBeginPrice1.MaxLength = 80
        Me.txtBeginPrice1.Name = "txtBeginPrice1"
        Me.txtBeginPrice1.Size = New System.Drawing.Size(98, 21)
        Me.txtBeginPrice1.TabIndex = 17
        Me.txtBeginPrice1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblJDeliveryAdd
        '
        Me.lblJDeliveryAdd.BackColor = System.Drawing.Color.Transparent
        Me.lblJDeliveryAdd.Location = New System.Drawing.Point(5, 27)
        Me.lblJDeliveryAdd.Name = "lblJDeliveryAdd"
        Me.lblJDeliveryAdd.Size = New System.Drawing.Size(56, 22)
        Me.lblJDeliveryAdd.TabIndex = 16
        Me.lblJDeliveryAdd.Text = "价位1："
        Me.lblJDeliveryAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEndPrice1
        '
        Me.txtEndPrice1.AccessibleDescription = "收货地址"
        Me.txtEndPrice1.BackColor = System.Drawing.SystemColors.Window
        Me.txtEndPrice1.Location = New System.Drawing.Point(191, 27)
        Me.txtEndPrice1.MaxLength = 80
        Me.txtEndPrice1.Name = "txtEndPrice1"
        Me.txtEndPrice1.Size = New System.Drawing.Size(98, 21)
        Me.txtEndPrice1.TabIndex = 18
        Me.txtEndPrice1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(165, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 22)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "至"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(165, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 22)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "至"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEndPrice2
        '
        Me.txtEndPrice2.AccessibleDescription = "收货地址"
        Me.txtEndPrice2.BackColor = System.Drawing.SystemColors.Window
        Me.txtEndPrice2.Location = New System.Drawing.Point(191, 54)
        Me.txtEndPrice2.MaxLength = 80
        Me.txtEndPrice2.Name = "txtEndPrice2"
        Me.txtEndPrice2.Size = New System.Drawing.Size(98, 21)
        Me.txtEndPrice2.TabIndex = 22
        Me.txtEndPrice2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBeginPrice2
        '
        Me.txtBeginPrice2.AccessibleDescription = ""
        Me.txtBeginPrice2.BackColor = System.Drawing.SystemColors.Window
        Me.txtBeginPrice2.Location = New System.Drawing.Point(67, 54)
        Me.txtBeginPrice2.MaxLength = 80
        Me.txtBeginPrice2.Name = "txtBeginPrice2"
        Me.txtBeginPrice2.Size = New System.Drawing.Size(98, 21)
        Me.txtBeginPrice2.TabIndex = 21
        Me.txtBeginPrice2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(5, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 22)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "价位2："
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(165, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 22)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "至"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEndPrice3
        '
        Me.txtEndPrice3.AccessibleDescription = "收货地址"
        Me.txtEndPrice3.BackColor = System.Drawing.SystemColors.Window
        Me.txtEndPrice3.Location = New System.Drawing.Point(191, 81)
        Me.txtEndPrice3.MaxLength = 80
        Me.txtEndPrice3.Name = "txtEndPrice3"
        Me.txtEndPrice3.Size = New System.Drawing.Size(98, 21)
        Me.txtEndPrice3.TabIndex = 26
        Me.txtEndPrice3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBeginPrice3
        '
        Me.txtBeginPrice3.AccessibleDescription = ""
        Me.txtBeginPrice3.BackColor = System.Drawing.SystemColors.Window
        Me.txtBeginPrice3.Location = New System.Drawing.Point(67, 81)
        Me.txtBeginPrice3.MaxLength = 80
        Me.txtBeginPrice3.Name = "txtBeginPrice3"
        Me.txtBeginPrice3.Size = New System.Drawing.Size(98, 21)
        Me.txtBeginPrice3.TabIndex = 25
        Me.txtBeginPrice3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(5, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 22)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "价位3："
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(165, 108)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(21, 22)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "至"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEndPrice4
        '
        Me.txtEndPrice4.AccessibleDescription = "收货地址"
        Me.txtEndPrice4.BackColor = System.Drawing.SystemColors.Window
        Me.txtEndPrice4.Location = New System.Drawing.Point(191, 108)
        Me.txtEndPrice4.MaxLength = 80
        Me.txtEndPrice4.Name = "txtEndPrice4"
        Me.txtEndPrice4.Size = New System.Drawing.Size(98, 21)
        Me.txtEndPrice4.TabIndex = 30
        Me.txtEndPrice4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBeginPrice4
        '
        Me.txtBeginPrice4.AccessibleDescription = ""
        Me.txtBeginPrice4.BackColor = System.Drawing.SystemColors.Window
        Me.txtBeginPrice4.Location = New System.Drawing.Point(67, 108)
        Me.txtBeginPrice4.MaxLength = 80
        Me.txtBeginPrice4.Name = "txtBeginPrice4"
        Me.txtBeginPrice4.Size = New System.Drawing.Size(98, 21)
        Me.txtBeginPrice4.TabIndex = 29
        Me.txtBeginPrice4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(5, 108)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 22)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "价位4："
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(165, 135)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(21, 22)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "至"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEndPrice5
        '
        Me.txtEndPrice5.AccessibleDescription = "收货地址"
        Me.txtEndPrice5.BackColor = System.Drawing.SystemColors.Window
        Me.txtEndPrice5.Location = New System.Drawing.Point(191, 135)
        Me.txtEndPrice5.MaxLength = 80
        Me.txtEndPrice5.Name = "txtEndPrice5"
        Me.txtEndPrice5.Size = New System.Drawing.Size(98, 21)
        Me.txtEndPrice5.TabIndex = 34
        Me.txtEndPrice5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBeginPrice5
        '
        Me.txtBeginPrice5.AccessibleDescription = ""
        Me.txtBeginPrice5.BackColor = System.Drawing.SystemColors.Window
        Me.txtBeginPrice5.Location = New System.Drawing.Point(67, 135)
        Me.txtBeginPrice5.MaxLength = 80
        Me.txtBeginPrice5.Name = "txtBeginPrice5"
        Me.txtBeginPrice5.Size = New System.Drawing.Size(98, 21)
        Me.txtBeginPrice5.TabIndex = 33
        Me.txtBeginPrice5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(5, 135)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 22)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "价位5："
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(77, 173)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 36
        Me.btnOk.Text = "确定"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(180, 173)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 37
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'PriceRange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(326, 211)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtEndPrice5)
        Me.Controls.Add(Me.txtBeginPrice5)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtEndPrice4)
        Me.Controls.Add(Me.txtBeginPrice4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtEndPrice3)
        Me.Controls.Add(Me.txtBeginPrice3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtEndPrice2)
        Me.Controls.Add(Me.txtBeginPrice2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtEndPrice1)
        Me.Controls.Add(Me.txtBeginPrice1)
        Me.Controls.Add(Me.lblJDeliveryAdd)
        Me.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PriceRange"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "价位范围"
        Me.Controls.SetChildIndex(Me.lblJDeliveryAdd, 0)
        Me.Controls.SetChildIndex(Me.txtBeginPrice1, 0)
        Me.Controls.SetChildIndex(Me.txtEndPrice1, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.txtBeginPrice2, 0)
        Me.Controls.SetChildIndex(Me.txtEndPrice2, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.txtBeginPrice3, 0)
        Me.Controls.SetChildIndex(Me.txtEndPrice3, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.txtBeginPrice4, 0)
        Me.Controls.SetChildIndex(Me.txtEndPrice4, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.Label9, 0)
        Me.Controls.SetChildIndex(Me.txtBeginPrice5, 0)
        Me.Controls.SetChildIndex(Me.txtEndPrice5, 0)
        Me.Controls.SetChildIndex(Me.Label8, 0)
        Me.Controls.SetChildIndex(Me.btnOk, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.tlbUISupport, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtBeginPrice1 As System.Windows.Forms.TextBox
    Friend WithEvents lblJDeliveryAdd As System.Windows.Forms.Label
    Friend WithEvents txtEndPrice1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEndPrice2 As System.Windows.Forms.TextBox
    Friend WithEvents txtBeginPrice2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEndPrice3 As System.Windows.Forms.TextBox
    Friend WithEvents txtBeginPrice3 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEndPrice4 As System.Windows.Forms.TextBox
    Friend WithEvents txtBeginPrice4 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtEndPrice5 As System.Windows.Forms.TextBox
    Friend WithEvents txtBeginPrice5 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
