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
        Me.SuspendLayout()
        Me.pnlUIBrowse = New System.Windows.Forms.Panel
        Me.pnlUIBrowse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUIBrowse.Name = "pnlUIBrowse"
        ' The derived designers lay out their anchored controls in a panel of this size (and leave the
        ' size out where theirs is the same); it is docked on the form's first layout, behind the
        ' toolbar, over the whole window (a designer that wants it below the toolbar brings it to front).
        Me.pnlUIBrowse.Size = New System.Drawing.Size(744, 477)
        Me.Controls.Add(Me.pnlUIBrowse)
        Me.ResumeLayout(False)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' A designer that sets the panel's size before placing its controls anchors them against that
        ' size; one laid out for a taller panel reaches past its bottom and is brought back inside.
        For Each oCtl As Control In pnlUIBrowse.Controls
            If (oCtl.Anchor And AnchorStyles.Bottom) <> 0 AndAlso oCtl.Bottom > pnlUIBrowse.ClientSize.Height Then oCtl.Height = pnlUIBrowse.ClientSize.Height - oCtl.Top
        Next
        PHookGrids(Me)
        MyBase.OnLoad(e)
    End Sub

    ' Mono's DataGrid starts an edit on entering even when read only, and fails on an empty list
    ' that allows new rows; a read-only grid adds no rows, so its list is told so on entering.
    Private Sub PHookGrids(ByVal oParent As System.Windows.Forms.Control)
        For Each oCtl As System.Windows.Forms.Control In oParent.Controls
            If TypeOf oCtl Is System.Windows.Forms.DataGrid Then
                AddHandler oCtl.Enter, AddressOf PGridEnter
                AddHandler oCtl.PreviewKeyDown, AddressOf PGridKey
                PGridMouseUp(oCtl)
                AddHandler CType(oCtl, System.Windows.Forms.DataGrid).DataSourceChanged, AddressOf PGridBound
                For Each oStyle As System.Windows.Forms.DataGridTableStyle In CType(oCtl, System.Windows.Forms.DataGrid).TableStyles
                    AddHandler oStyle.GridColumnStyles.CollectionChanged, Sub() PGridColumnsChanged(oStyle)
                Next
            End If
            PHookGrids(oCtl)
        Next
    End Sub

    ' Mono's DataGrid draws only as many columns as it has bound ones, counted from the first, so a
    ' column style the data lacks (never shown anyway) is moved behind the others.
    Private Sub PGridBound(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oGrid As System.Windows.Forms.DataGrid = sender
        If oGrid.DataSource Is Nothing Then Exit Sub
        Dim oManager As System.Windows.Forms.CurrencyManager = oGrid.BindingContext(oGrid.DataSource, oGrid.DataMember)
        AddHandler oManager.ListChanged, Sub() PGridRowsChanged(oGrid)
        PGridRowsChanged(oGrid)
        Dim oView As DataView = TryCast(oManager.List, DataView)
        If oView Is Nothing OrElse oGrid.TableStyles.Count = 0 Then Exit Sub
        Dim oStyles = oGrid.TableStyles(0).GridColumnStyles
        For Each oStyle In oStyles.Cast(Of System.Windows.Forms.DataGridColumnStyle).Where(Function(c) Not oView.Table.Columns.Contains(c.MappingName)).ToList
            oStyles.Remove(oStyle)
            oStyles.Add(oStyle)
        Next
    End Sub

    ' Mono's DataGrid keeps its current cell and its selected rows on rows its list no longer has (the
    ' last row deleted, a shorter list bound) and fails on them at the next click; they are taken back
    ' into the list in its own fields, as its setters would touch the rows that are gone.
    Private Sub PGridRowsChanged(ByVal oGrid As System.Windows.Forms.DataGrid)
        If oGrid.DataSource Is Nothing Then Exit Sub
        Dim iCount As Integer = oGrid.BindingContext(oGrid.DataSource, oGrid.DataMember).Count
        Dim oFlags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim oSelected As Hashtable = TryCast(GetType(System.Windows.Forms.DataGrid).GetField("selected_rows", oFlags)?.GetValue(oGrid), Hashtable)
        oSelected?.Keys.Cast(Of Integer).Where(Function(i) i >= iCount).ToList.ForEach(Sub(i) oSelected.Remove(i))
        If iCount > 0 AndAlso oGrid.CurrentRowIndex >= iCount Then
            GetType(System.Windows.Forms.DataGrid).GetField("current_cell", oFlags)?.SetValue(oGrid, New System.Windows.Forms.DataGridCell(iCount - 1, oGrid.CurrentCell.ColumnNumber))
        End If
    End Sub

    ' Mono's DataGrid is not told of column styles added or removed once it is bound, and then draws
    ' none; the table style is handed to it again.
    Private Sub PGridColumnsChanged(ByVal oStyle As System.Windows.Forms.DataGridTableStyle)
        Dim oGrid As System.Windows.Forms.DataGrid = oStyle.DataGrid
        If oGrid Is Nothing OrElse oGrid.DataSource Is Nothing OrElse oStyle.GridColumnStyles.Count = 0 Then Exit Sub
        oGrid.TableStyles.Remove(oStyle)
        oGrid.TableStyles.Add(oStyle)
    End Sub

    ' Mono's DataGrid fails on leaving when it is bound to nothing, so an unbound grid gets an empty list.
    Private Sub PGridEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oGrid As System.Windows.Forms.DataGrid = sender
        If oGrid.DataSource Is Nothing Then oGrid.SetDataBinding(New DataTable, "")
        If Not oGrid.ReadOnly Then Exit Sub
        Dim oManager As System.Windows.Forms.CurrencyManager = oGrid.BindingContext(oGrid.DataSource, oGrid.DataMember)
        Dim oView As DataView = TryCast(oManager.List, DataView)
        If oView IsNot Nothing Then oView.AllowNew = False
    End Sub

    ' Mono's DataGrid names row 0 current on an empty list, where Windows names -1, and the forms'
    ' MouseUp handlers then select a row that isn't there: while they run, an empty list's current row is -1.
    Private Sub PGridMouseUp(ByVal oGrid As System.Windows.Forms.DataGrid)
        Dim oFlags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim oKey As Object = GetType(Control).GetField("MouseUpEvent", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)?.GetValue(Nothing)
        Dim oCell As Reflection.FieldInfo = GetType(System.Windows.Forms.DataGrid).GetField("current_cell", oFlags)
        If oKey Is Nothing OrElse oCell Is Nothing Then Exit Sub
        Dim oEvents As System.ComponentModel.EventHandlerList = GetType(System.ComponentModel.Component).GetProperty("Events", oFlags).GetValue(oGrid)
        Dim oForms As [Delegate] = oEvents(oKey), oKept As Object = Nothing
        oEvents.RemoveHandler(oKey, oForms)
        AddHandler oGrid.MouseUp, Sub()
                                      oKept = Nothing
                                      If oGrid.DataSource Is Nothing OrElse oGrid.BindingContext(oGrid.DataSource, oGrid.DataMember).Count > 0 Then Exit Sub
                                      oKept = oCell.GetValue(oGrid)
                                      oCell.SetValue(oGrid, New DataGridCell(-1, oGrid.CurrentCell.ColumnNumber))
                                  End Sub
        oEvents.AddHandler(oKey, oForms)
        AddHandler oGrid.MouseUp, Sub() If oKept IsNot Nothing Then oCell.SetValue(oGrid, oKept)
    End Sub

    ' Mono's DataGrid fails moving its current cell on an empty list (Tab, Right, Home, End, page
    ' keys), so there these keys go to the grid as plain keys, which it ignores.
    Private Sub PGridKey(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim oGrid As System.Windows.Forms.DataGrid = sender
        If oGrid.DataSource Is Nothing OrElse oGrid.BindingContext(oGrid.DataSource, oGrid.DataMember).Count > 0 Then Exit Sub
        e.IsInputKey = {Keys.Tab, Keys.Right, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown}.Contains(e.KeyCode)
    End Sub

End Class
