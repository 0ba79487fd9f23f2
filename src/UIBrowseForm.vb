''' <summary>
''' 浏览窗体基类：UISupportForm 的工具栏之下放一个浏览面板 pnlUIBrowse，派生的浏览窗体把表格放在其中。
''' iChooseID 是调用者传入的选择方式（0 浏览，其他值为选择后返回）；sPriKey 是浏览数据的主键列。
''' </summary>
Public Class UIBrowseForm
    Inherits UISupportForm

    Protected WithEvents pnlUIBrowse As System.Windows.Forms.Panel
    Public iChooseID As Integer
    Protected sPriKey As String = "JID"    '浏览数据的主键列

    Public Sub New()
        MyBase.New()
        Me.pnlUIBrowse = New System.Windows.Forms.Panel
        Me.pnlUIBrowse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUIBrowse.Name = "pnlUIBrowse"
        Me.Controls.Add(Me.pnlUIBrowse)
        Me.pnlUIBrowse.BringToFront()
    End Sub

End Class
