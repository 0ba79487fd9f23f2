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

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        PHookGrids(Me)
        MyBase.OnLoad(e)
    End Sub

    ' Mono's DataGrid starts an edit on entering even when read only, and fails on an empty list
    ' that allows new rows; a read-only grid adds no rows, so its list is told so on entering.
    Private Sub PHookGrids(ByVal oParent As System.Windows.Forms.Control)
        For Each oCtl As System.Windows.Forms.Control In oParent.Controls
            If TypeOf oCtl Is System.Windows.Forms.DataGrid Then
                AddHandler oCtl.Enter, AddressOf PGridEnter
                AddHandler CType(oCtl, System.Windows.Forms.DataGrid).DataSourceChanged, AddressOf PGridBound
            End If
            PHookGrids(oCtl)
        Next
    End Sub

    ' Mono's DataGrid draws only as many columns as it has bound ones, counted from the first, so a
    ' column style the data lacks (never shown anyway) is moved behind the others.
    Private Sub PGridBound(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oGrid As System.Windows.Forms.DataGrid = sender
        If oGrid.DataSource Is Nothing OrElse oGrid.TableStyles.Count = 0 Then Exit Sub
        Dim oManager As System.Windows.Forms.CurrencyManager = oGrid.BindingContext(oGrid.DataSource, oGrid.DataMember)
        Dim oView As DataView = TryCast(oManager.List, DataView)
        If oView Is Nothing Then Exit Sub
        Dim oStyles = oGrid.TableStyles(0).GridColumnStyles
        For Each oStyle In oStyles.Cast(Of System.Windows.Forms.DataGridColumnStyle).Where(Function(c) Not oView.Table.Columns.Contains(c.MappingName)).ToList
            oStyles.Remove(oStyle)
            oStyles.Add(oStyle)
        Next
    End Sub

    Private Sub PGridEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oGrid As System.Windows.Forms.DataGrid = sender
        If Not oGrid.ReadOnly OrElse oGrid.DataSource Is Nothing Then Exit Sub
        Dim oManager As System.Windows.Forms.CurrencyManager = oGrid.BindingContext(oGrid.DataSource, oGrid.DataMember)
        Dim oView As DataView = TryCast(oManager.List, DataView)
        If oView IsNot Nothing Then oView.AllowNew = False
    End Sub

End Class
