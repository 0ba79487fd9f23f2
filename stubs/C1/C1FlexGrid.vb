' Stands in for ComponentOne's C1FlexGrid (namespace C1.Win.C1FlexGrid), which no registry serves:
' a Windows Forms DataGridView with only the grid members ClientShare calls. As in the files, fixed rows
' and columns count in the indices: row 0 is the header row (Rows.Fixed), column 0 the row-header
' column (Cols.Fixed); flex column i is grid column i - Cols.Fixed.
Imports System.ComponentModel

Namespace C1.Win.C1FlexGrid

    Public Enum TextAlignEnum
        LeftTop = DataGridViewContentAlignment.TopLeft
        LeftCenter = DataGridViewContentAlignment.MiddleLeft
        CenterCenter = DataGridViewContentAlignment.MiddleCenter
        RightTop = DataGridViewContentAlignment.TopRight
        RightCenter = DataGridViewContentAlignment.MiddleRight
        RightBottom = DataGridViewContentAlignment.BottomRight
    End Enum
    Public Enum SelectionModeEnum
        [Default]
        Row
    End Enum
    Public Enum ImageAlignEnum
        CenterCenter
        CenterTop
    End Enum
    Public Enum DrawModeEnum
        Normal
        OwnerDraw
    End Enum
    Public Enum AllowMergingEnum
        None
        FixedOnly
    End Enum
    Public Enum AllowResizingEnum
        Columns
        Both
    End Enum
    Public Enum AllowSortingEnum
        [Default]
        None
    End Enum
    Public Enum SubtotalPositionEnum
        AboveData
        BelowData
    End Enum

    ''' <summary>A block of cells, rows r1..r2 and columns c1..c2 in flex indices.</summary>
    Public Structure CellRange
        Public r1, c1, r2, c2 As Integer
        Public Sub New(ByVal iRow As Integer, ByVal iCol As Integer)
            r1 = iRow : r2 = iRow : c1 = iCol : c2 = iCol
        End Sub
    End Structure

    Public Class RangeEventArgs
        Inherits EventArgs
        Public ReadOnly OldRange, NewRange As CellRange
        Public Sub New(ByVal oOld As CellRange, ByVal oNew As CellRange)
            OldRange = oOld : NewRange = oNew
        End Sub
    End Class

    Public Class BeforeMouseDownEventArgs
        Inherits CancelEventArgs
    End Class

    ''' <summary>Raised for each cell painted while DrawMode is OwnerDraw; an Image set here is drawn in the cell.</summary>
    Public Class OwnerDrawCellEventArgs
        Inherits EventArgs
        Public ReadOnly Row, Col As Integer
        Public Image As Image
        Public Sub New(ByVal iRow As Integer, ByVal iCol As Integer)
            Row = iRow : Col = iCol
        End Sub
    End Class

    Public Class CellStyle
        Public BackColor, ForeColor As Color
        Public ImageAlign As ImageAlignEnum = ImageAlignEnum.CenterCenter
    End Class

    ''' <summary>Named styles read from a style string "Name{BackColor:..;ForeColor:..;}..."; names not given get defaults.</summary>
    Public Class CellStyleCollection
        Private ReadOnly oStyles As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(ByVal sStyles As String)
            For Each sPart As String In If(sStyles, "").Split("}"c)
                Dim i As Integer = sPart.IndexOf("{"c)
                If i < 1 Then Continue For
                Dim oStyle As CellStyle = Item(sPart.Substring(0, i).Trim)
                For Each sPair As String In sPart.Substring(i + 1).Split(";"c)
                    Dim a() As String = sPair.Split(New Char() {":"c}, 2)
                    If a.Length < 2 Then Continue For
                    ' Only BackColor and ForeColor are taken from a style entry; any other
                    ' attribute in the style string is skipped. C1FlexGrid's style strings also
                    ' carry attributes such as font and alignment.
                    Select Case a(0).Trim
                        Case "BackColor" : oStyle.BackColor = ColorTranslator.FromHtml(a(1).Trim)
                        Case "ForeColor" : oStyle.ForeColor = ColorTranslator.FromHtml(a(1).Trim)
                    End Select
                Next
            Next
        End Sub

        Default Public ReadOnly Property Item(ByVal sName As String) As CellStyle
            Get
                If Not oStyles.ContainsKey(sName) Then oStyles(sName) = New CellStyle
                Return oStyles(sName)
            End Get
        End Property

        Public ReadOnly Property Normal() As CellStyle
            Get
                Return Item("Normal")
            End Get
        End Property
    End Class

    ''' <summary>A column by flex index: the row-header column below Cols.Fixed, else a grid column (oCol).</summary>
    Public Class Column
        Private ReadOnly oGrid As C1FlexGrid
        Friend ReadOnly oCol As DataGridViewColumn
        ''' <summary>
        ''' Nothing in this stub reads this flag. Unlike C1FlexGrid, it merges no cells in the
        ''' column.
        ''' </summary>
        Public AllowMerging As Boolean

        Friend Sub New(ByVal g As C1FlexGrid, ByVal c As DataGridViewColumn)
            oGrid = g : oCol = c
        End Sub

        Public ReadOnly Property Index() As Integer
            Get
                Return If(oCol Is Nothing, 0, oCol.Index + oGrid.Cols.Fixed)
            End Get
        End Property

        Public Property Name() As String
            Get
                Return If(oCol Is Nothing, "", oCol.Name)
            End Get
            Set(ByVal value As String)
                If oCol IsNot Nothing Then oCol.Name = value
            End Set
        End Property

        Public Property Caption() As String
            Get
                Return CStr(oGrid(0, Index))
            End Get
            Set(ByVal value As String)
                oGrid(0, Index) = value
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return If(oCol Is Nothing, oGrid.RowHeadersVisible, oCol.Visible)
            End Get
            Set(ByVal value As Boolean)
                If oCol Is Nothing Then oGrid.RowHeadersVisible = value Else oCol.Visible = value
            End Set
        End Property

        Public Property Width() As Integer
            Get
                Return If(oCol Is Nothing, oGrid.RowHeadersWidth, oCol.Width)
            End Get
            Set(ByVal value As Integer)
                value = Math.Max(value, 4)
                If oCol Is Nothing Then oGrid.RowHeadersWidth = value Else oCol.Width = value
            End Set
        End Property

        ''' <summary>Right edge in the grid's unscrolled client coordinates.</summary>
        Public ReadOnly Property Right() As Integer
            Get
                Dim iRight As Integer = If(oGrid.RowHeadersVisible, oGrid.RowHeadersWidth, 0)
                If oCol Is Nothing Then Return iRight
                For Each c As DataGridViewColumn In oGrid.Columns
                    If c.Visible AndAlso c.Index <= oCol.Index Then iRight += c.Width
                Next
                Return iRight
            End Get
        End Property

        Private ReadOnly Property CellStyle() As DataGridViewCellStyle
            Get
                Return If(oCol Is Nothing, oGrid.RowHeadersDefaultCellStyle, oCol.DefaultCellStyle)
            End Get
        End Property

        Public Property Format() As String
            Get
                Return CellStyle.Format
            End Get
            Set(ByVal value As String)
                CellStyle.Format = value
            End Set
        End Property

        Public Property TextAlign() As TextAlignEnum
            Get
                Return CellStyle.Alignment
            End Get
            Set(ByVal value As TextAlignEnum)
                CellStyle.Alignment = value
            End Set
        End Property

        Public Property TextAlignFixed() As TextAlignEnum
            Get
                Return If(oCol Is Nothing, oGrid.TopLeftHeaderCell, oCol.HeaderCell).Style.Alignment
            End Get
            Set(ByVal value As TextAlignEnum)
                Dim oCell As DataGridViewCell = If(oCol Is Nothing, oGrid.TopLeftHeaderCell, oCol.HeaderCell)
                oCell.Style.Alignment = value
            End Set
        End Property

        Public Property DataType() As Type
            Get
                Return If(oCol Is Nothing, Nothing, oCol.ValueType)
            End Get
            Set(ByVal value As Type)
                If oCol IsNot Nothing Then oCol.ValueType = value
            End Set
        End Property

        Public Property AllowEditing() As Boolean
            Get
                Return oCol IsNot Nothing AndAlso Not oCol.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                If oCol IsNot Nothing Then oCol.ReadOnly = Not value
            End Set
        End Property

        Public Property AllowSorting() As Boolean
            Get
                Return oCol IsNot Nothing AndAlso oCol.SortMode <> DataGridViewColumnSortMode.NotSortable
            End Get
            Set(ByVal value As Boolean)
                If oCol IsNot Nothing Then oCol.SortMode = If(value, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
            End Set
        End Property

        Public Sub Move(ByVal iIndex As Integer)
            If oCol Is Nothing Then Return
            oGrid.Columns.Remove(oCol)
            oGrid.Columns.Insert(Math.Min(Math.Max(iIndex - oGrid.Cols.Fixed, 0), oGrid.Columns.Count), oCol)
            ' Mono keeps a column's display position through Remove and Insert; columns show in index order.
            For Each c As DataGridViewColumn In oGrid.Columns
                c.DisplayIndex = c.Index
            Next
        End Sub
    End Class

    Public Class ColumnCollection
        Implements IEnumerable
        Private ReadOnly oGrid As C1FlexGrid
        Private iFixed As Integer = 1

        Friend Sub New(ByVal g As C1FlexGrid)
            oGrid = g
        End Sub

        Public Property Fixed() As Integer
            Get
                Return iFixed
            End Get
            Set(ByVal value As Integer)
                ' Fixed is clamped to at most one column here, since the only fixed column is the
                ' grid's row-header column; C1FlexGrid itself accepts any number of fixed columns.
                iFixed = Math.Min(value, 1)
                oGrid.RowHeadersVisible = iFixed > 0
            End Set
        End Property

        ''' <summary>Fixed plus grid columns; set, it adds or drops unbound columns.</summary>
        Public Property Count() As Integer
            Get
                Return oGrid.Columns.Count + iFixed
            End Get
            Set(ByVal value As Integer)
                value = Math.Max(value - iFixed, 0)
                While oGrid.Columns.Count > value
                    oGrid.Columns.RemoveAt(oGrid.Columns.Count - 1)
                End While
                While oGrid.Columns.Count < value
                    oGrid.Columns.Add("Column" & oGrid.Columns.Count + iFixed, "")
                End While
            End Set
        End Property

        ''' <summary>
        ''' A new Column wrapper is built on every lookup, so a plain field set on it, such as
        ''' AllowMerging, is lost as soon as the wrapper goes out of use. C1FlexGrid instead keeps
        ''' one persistent Column object per column in the collection.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal oCol As Object) As Column
            Get
                If TypeOf oCol Is String Then
                    If Not oGrid.Columns.Contains(CStr(oCol)) Then Throw New ArgumentException("No column " & CStr(oCol))
                    Return New Column(oGrid, oGrid.Columns(CStr(oCol)))
                End If
                Dim iCol As Integer = CInt(oCol)
                Return New Column(oGrid, If(iCol < iFixed, Nothing, oGrid.Columns(iCol - iFixed)))
            End Get
        End Property

        Public Function Contains(ByVal sName As String) As Boolean
            Return oGrid.Columns.Contains(sName)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(i) Item(i)).GetEnumerator()
        End Function
    End Class

    ''' <summary>A row by flex index: a fixed (header) row below Rows.Fixed, else the grid row index - Fixed.</summary>
    Public Class Row
        Private ReadOnly oGrid As C1FlexGrid
        Public ReadOnly Index As Integer
        ''' <summary>
        ''' As with Column.AllowMerging, nothing reads this flag and no cells are merged. Each Rows
        ''' lookup also returns a fresh Row object.
        ''' </summary>
        Public AllowMerging As Boolean

        Friend Sub New(ByVal g As C1FlexGrid, ByVal i As Integer)
            oGrid = g : Index = i
        End Sub

        Private ReadOnly Property GridRow() As DataGridViewRow
            Get
                Return If(Index < oGrid.Rows.Fixed, Nothing, oGrid.GridRows(Index - oGrid.Rows.Fixed))
            End Get
        End Property

        Default Public Property Item(ByVal oCol As Object) As Object
            Get
                Return oGrid(Index, oCol)
            End Get
            Set(ByVal value As Object)
                oGrid(Index, oCol) = value
            End Set
        End Property

        ''' <summary>Position of the row in the bound view, -1 for fixed or unbound rows.</summary>
        Public ReadOnly Property DataIndex() As Integer
            Get
                If GridRow Is Nothing OrElse GridRow.DataBoundItem Is Nothing Then Return -1
                Return GridRow.Index
            End Get
        End Property

        ''' <summary>Height; setting -1 restores the default height.</summary>
        Public Property Height() As Integer
            Get
                Return HeightDisplay
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then value = oGrid.RowTemplate.Height
                If GridRow Is Nothing Then oGrid.ColumnHeadersHeight = value Else GridRow.Height = value
            End Set
        End Property

        Public ReadOnly Property HeightDisplay() As Integer
            Get
                If GridRow Is Nothing Then Return If(oGrid.ColumnHeadersVisible, oGrid.ColumnHeadersHeight, 0)
                Return If(GridRow.Visible, GridRow.Height, 0)
            End Get
        End Property

        ''' <summary>Top edge in the grid's unscrolled client coordinates.</summary>
        Public ReadOnly Property Top() As Integer
            Get
                If GridRow Is Nothing Then Return 0
                Return New Row(oGrid, 0).HeightDisplay + oGrid.RowsHeight(GridRow.Index)
            End Get
        End Property

        Public ReadOnly Property Bottom() As Integer
            Get
                Return Top + HeightDisplay
            End Get
        End Property
    End Class

    Public Class RowCollection
        Implements IEnumerable
        Private ReadOnly oGrid As C1FlexGrid
        Private iFixed As Integer = 1

        Friend Sub New(ByVal g As C1FlexGrid)
            oGrid = g
        End Sub

        ''' <summary>Header rows; more than one stack their captions in the column header, one per line.</summary>
        Public Property Fixed() As Integer
            Get
                Return iFixed
            End Get
            Set(ByVal value As Integer)
                iFixed = Math.Max(value, 0)
                oGrid.ColumnHeadersVisible = iFixed > 0
                If iFixed > 1 Then
                    oGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                    oGrid.ColumnHeadersHeight = iFixed * oGrid.RowTemplate.Height
                End If
            End Set
        End Property

        ''' <summary>Fixed plus grid rows; set, it adds or drops unbound rows.</summary>
        Public Property Count() As Integer
            Get
                Return oGrid.GridRows.Count + iFixed
            End Get
            Set(ByVal value As Integer)
                oGrid.RowCount = Math.Max(value - iFixed, 0)
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal iRow As Integer) As Row
            Get
                If iRow < 0 OrElse iRow >= Count Then Throw New ArgumentOutOfRangeException("iRow")
                Return New Row(oGrid, iRow)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(i) New Row(oGrid, i)).GetEnumerator()
        End Function
    End Class

    Public Class C1FlexGrid
        Inherits DataGridView

        Public ReadOnly Cols As ColumnCollection
        Public Shadows ReadOnly Rows As RowCollection
        Private oStyles As New CellStyleCollection("")
        Private eSelectionMode As SelectionModeEnum
        Private eBorderStyle As Util.BaseControls.BorderStyleEnum
        Private eAllowSorting As AllowSortingEnum
        Private bExtendLastCol As Boolean
        Private sColumnInfo As String = ""
        Private oLastSel As New CellRange(-1, -1)
        Private oMouse As Point
        Public DrawMode As DrawModeEnum
        ''' <summary>
        ''' AllowMerging and SubtotalPosition are only stored here. No painting or layout code in
        ''' this stub reads them, so the grid neither merges cells nor places subtotals as
        ''' C1FlexGrid does.
        ''' </summary>
        Public AllowMerging As AllowMergingEnum
        Public SubtotalPosition As SubtotalPositionEnum

        Public Event AfterSelChange As EventHandler(Of RangeEventArgs)
        Public Event AfterScroll As EventHandler(Of RangeEventArgs)
        Public Event BeforeMouseDown As EventHandler(Of BeforeMouseDownEventArgs)
        Public Event OwnerDrawCell As EventHandler(Of OwnerDrawCellEventArgs)

        Public Sub New()
            Cols = New ColumnCollection(Me)
            Rows = New RowCollection(Me)
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            RowHeadersWidth = 23
            RowTemplate.Height = 22     ' Mono draws no text that a lower row cannot hold in full (Chinese glyphs are taller)
            BackgroundColor = SystemColors.Window
        End Sub

        Friend ReadOnly Property GridRows() As DataGridViewRowCollection
            Get
                Return MyBase.Rows
            End Get
        End Property

        ''' <summary>Height of the visible grid rows above row iRow.</summary>
        Friend Function RowsHeight(ByVal iRow As Integer) As Integer
            Dim iHeight As Integer
            For i As Integer = 0 To iRow - 1
                If MyBase.Rows(i).Visible Then iHeight += MyBase.Rows(i).Height
            Next
            Return iHeight
        End Function

        Private Function FlexCol(ByVal iGridCol As Integer) As Integer
            Return If(iGridCol < 0, 0, iGridCol + Cols.Fixed)
        End Function

        ''' <summary>Cell text or value; on fixed rows the header caption, on the fixed column the row header.</summary>
        Default Public Shadows Property Item(ByVal iRow As Integer, ByVal oCol As Object) As Object
            Get
                Dim c As Column = Cols(oCol)
                If iRow < Rows.Fixed Then
                    Dim sLines() As String = CStr(If(c.oCol Is Nothing, TopLeftHeaderCell.Value, c.oCol.HeaderText) & "").Split(ChrW(10))
                    Return If(iRow < sLines.Length, sLines(iRow), "")
                End If
                Dim r As DataGridViewRow = MyBase.Rows(iRow - Rows.Fixed)
                Return If(c.oCol Is Nothing, r.HeaderCell.Value, r.Cells(c.oCol.Index).Value)
            End Get
            Set(ByVal value As Object)
                Dim c As Column = Cols(oCol)
                If iRow < Rows.Fixed Then
                    Dim sLines As New List(Of String)(CStr(If(c.oCol Is Nothing, TopLeftHeaderCell.Value, c.oCol.HeaderText) & "").Split(ChrW(10)))
                    While sLines.Count < Rows.Fixed
                        sLines.Add("")
                    End While
                    sLines(iRow) = CStr(value)
                    Dim sText As String = String.Join(ChrW(10), sLines.Take(Rows.Fixed)).TrimEnd(ChrW(10))
                    If c.oCol Is Nothing Then TopLeftHeaderCell.Value = sText Else c.oCol.HeaderText = sText
                    Return
                End If
                Dim r As DataGridViewRow = MyBase.Rows(iRow - Rows.Fixed)
                If c.oCol Is Nothing Then r.HeaderCell.Value = CStr(value) Else r.Cells(c.oCol.Index).Value = value
            End Set
        End Property

        ''' <summary>The current row (flex index), -1 when there is none; set, it moves the cursor there.</summary>
        Public Property Row() As Integer
            Get
                Return If(CurrentCell Is Nothing, -1, CurrentCell.RowIndex + Rows.Fixed)
            End Get
            Set(ByVal value As Integer)
                [Select](value, If(CurrentCell Is Nothing, Cols.Fixed, FlexCol(CurrentCell.ColumnIndex)))
            End Set
        End Property

        Public Overloads Sub [Select](ByVal iRow As Integer, ByVal iCol As Integer)
            If iRow < Rows.Fixed OrElse iRow >= Rows.Count Then Return
            Dim c As DataGridViewColumn = Nothing
            If iCol >= Cols.Fixed AndAlso iCol < Cols.Count Then c = Cols(iCol).oCol
            If c Is Nothing OrElse Not c.Visible Then c = Columns.Cast(Of DataGridViewColumn).FirstOrDefault(Function(x) x.Visible)
            If c IsNot Nothing Then CurrentCell = MyBase.Rows(iRow - Rows.Fixed).Cells(c.Index)
        End Sub

        Public Overloads Sub Invalidate(ByVal iRow As Integer, ByVal iCol As Integer)
            If iRow >= Rows.Fixed AndAlso iRow < Rows.Count Then
                InvalidateCell(If(iCol < Cols.Fixed, -1, Cols(iCol).oCol.Index), iRow - Rows.Fixed)
            End If
        End Sub

        ''' <summary>Removes the row; a bound row is deleted from its data, which takes it off the grid.</summary>
        Public Sub RemoveItem(ByVal iRow As Integer)
            Dim r As DataGridViewRow = MyBase.Rows(iRow - Rows.Fixed)
            If TypeOf r.DataBoundItem Is DataRowView Then CType(r.DataBoundItem, DataRowView).Delete() Else MyBase.Rows.Remove(r)
        End Sub

        Public Shadows Property DataSource() As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(ByVal value As Object)
                SetDataBinding(value, "")
            End Set
        End Property

        ''' <summary>Shows the rows of oSource (a DataTable or DataView, or a DataSet with the table sMember); columns come from the data.</summary>
        Public Sub SetDataBinding(ByVal oSource As Object, ByVal sMember As String)
            MyBase.DataSource = Nothing
            Columns.Clear()
            MyBase.DataSource = oSource
            DataMember = sMember
        End Sub

        Protected Overrides Sub OnDataBindingComplete(ByVal e As DataGridViewBindingCompleteEventArgs)
            ' Mono makes no column for an array field (a photo's bytes); the grid has one, hidden.
            Dim oTable As DataTable = If(TypeOf DataSource Is DataSet AndAlso CType(DataSource, DataSet).Tables.Contains(DataMember), CType(DataSource, DataSet).Tables(DataMember), TryCast(DataSource, DataTable))
            If oTable IsNot Nothing Then
                For Each c As DataColumn In oTable.Columns
                    If Not Columns.Contains(c.ColumnName) Then Columns.Add(New DataGridViewTextBoxColumn With {.Name = c.ColumnName, .DataPropertyName = c.ColumnName, .Visible = False})
                Next
            End If
            PApplyColumns()
            MyBase.OnDataBindingComplete(e)
        End Sub

        ''' <summary>Applies AllowSorting and ExtendLastCol to the columns.</summary>
        Private Sub PApplyColumns()
            For Each c As DataGridViewColumn In Columns
                If eAllowSorting = AllowSortingEnum.None Then c.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            Dim cLast As DataGridViewColumn = Columns.Cast(Of DataGridViewColumn).LastOrDefault(Function(x) x.Visible)
            If bExtendLastCol AndAlso cLast IsNot Nothing Then cLast.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End Sub

        ''' <summary>"count,fixed,...,Columns:i{Key:Value;}..." gives the column count, fixed columns and column settings.</summary>
        Public Property ColumnInfo() As String
            Get
                Return sColumnInfo
            End Get
            Set(ByVal value As String)
                sColumnInfo = value
                Dim a() As String = value.Split(","c)
                If a.Length < 2 Then Return
                Cols.Fixed = CInt(a(1))
                Cols.Count = CInt(a(0))
                Dim i As Integer = value.IndexOf("Columns:")
                If i < 0 Then Return
                For Each sCol As String In value.Substring(i + 8).Split(ChrW(9))
                    Dim j As Integer = sCol.IndexOf("{"c)
                    If j < 1 Then Continue For
                    Dim oCol As Column = Cols(CInt(sCol.Substring(0, j)))
                    For Each sPair As String In sCol.Substring(j + 1).TrimEnd("}"c).Split(";"c)
                        Dim p() As String = sPair.Split(":"c)
                        If p.Length = 2 Then CallByName(oCol, p(0), CallType.Let, p(1))
                    Next
                Next
            End Set
        End Property

        Public Property Styles() As CellStyleCollection
            Get
                Return oStyles
            End Get
            Set(ByVal value As CellStyleCollection)
                oStyles = value
                ' Only the Normal and Fixed styles are copied onto the grid, and only their
                ' non-empty back and fore colors. Other named styles, and style settings other
                ' than color, have no effect here.
                For Each o In {New With {.s = value("Normal"), .d = DefaultCellStyle}, New With {.s = value("Fixed"), .d = ColumnHeadersDefaultCellStyle}}
                    If Not o.s.BackColor.IsEmpty Then o.d.BackColor = o.s.BackColor
                    If Not o.s.ForeColor.IsEmpty Then o.d.ForeColor = o.s.ForeColor
                Next
            End Set
        End Property

        Public Shadows Property SelectionMode() As SelectionModeEnum
            Get
                Return eSelectionMode
            End Get
            Set(ByVal value As SelectionModeEnum)
                eSelectionMode = value
                MyBase.SelectionMode = If(value = SelectionModeEnum.Row, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            End Set
        End Property

        Public Shadows Property BorderStyle() As Util.BaseControls.BorderStyleEnum
            Get
                Return eBorderStyle
            End Get
            Set(ByVal value As Util.BaseControls.BorderStyleEnum)
                eBorderStyle = value
                MyBase.BorderStyle = CType(value, BorderStyle)
            End Set
        End Property

        Public Property AllowEditing() As Boolean
            Get
                Return Not [ReadOnly]
            End Get
            Set(ByVal value As Boolean)
                [ReadOnly] = Not value
            End Set
        End Property

        Public Property AllowSorting() As AllowSortingEnum
            Get
                Return eAllowSorting
            End Get
            Set(ByVal value As AllowSortingEnum)
                eAllowSorting = value
                PApplyColumns()
            End Set
        End Property

        Public Property AllowResizing() As AllowResizingEnum
            Get
                Return If(AllowUserToResizeRows, AllowResizingEnum.Both, AllowResizingEnum.Columns)
            End Get
            Set(ByVal value As AllowResizingEnum)
                AllowUserToResizeRows = value = AllowResizingEnum.Both
            End Set
        End Property

        Public Property ExtendLastCol() As Boolean
            Get
                Return bExtendLastCol
            End Get
            Set(ByVal value As Boolean)
                bExtendLastCol = value
                PApplyColumns()
            End Set
        End Property

        ''' <summary>Scroll offset of the content: zero or negative, as added to unscrolled coordinates.</summary>
        Public ReadOnly Property ScrollPosition() As Point
            Get
                Return New Point(-HorizontalScrollingOffset, -RowsHeight(Math.Max(FirstDisplayedScrollingRowIndex, 0)))
            End Get
        End Property

        Public ReadOnly Property MouseRow() As Integer
            Get
                Dim h As HitTestInfo = HitTest(oMouse.X, oMouse.Y)
                If h.Type = DataGridViewHitTestType.None Then Return -1
                Return If(h.RowIndex < 0, 0, h.RowIndex + Rows.Fixed)
            End Get
        End Property

        Public ReadOnly Property MouseCol() As Integer
            Get
                Dim h As HitTestInfo = HitTest(oMouse.X, oMouse.Y)
                Return If(h.Type = DataGridViewHitTestType.None, -1, FlexCol(h.ColumnIndex))
            End Get
        End Property

        ''' <summary>A double-click may close the grid's form (a pick); Mono's grid then looks the point up on the disposed grid.</summary>
        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            Try
                MyBase.OnDoubleClick(e)
            Catch ex As ObjectDisposedException When IsDisposed
            End Try
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            oMouse = e.Location
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            oMouse = e.Location
            Dim a As New BeforeMouseDownEventArgs
            RaiseEvent BeforeMouseDown(Me, a)
            If Not a.Cancel Then MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnCurrentCellChanged(ByVal e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            Dim oNew As New CellRange(Row, If(CurrentCell Is Nothing, -1, FlexCol(CurrentCell.ColumnIndex)))
            If oNew.r1 = oLastSel.r1 AndAlso oNew.c1 = oLastSel.c1 Then Return
            Dim oOld As CellRange = oLastSel
            oLastSel = oNew
            RaiseEvent AfterSelChange(Me, New RangeEventArgs(oOld, oNew))
        End Sub

        ''' <summary>Mono moves the current cell to the next row before a row goes, then shifts the rows under it
        ''' unreported and leaves its list's position on the next item, where its data's AcceptChanges puts the
        ''' current cell: the row that ends current is kept in the list and reported.</summary>
        Protected Overrides Sub OnRowsRemoved(ByVal e As DataGridViewRowsRemovedEventArgs)
            MyBase.OnRowsRemoved(e)
            If CurrentCell IsNot Nothing AndAlso DataSource IsNot Nothing Then BindingContext(DataSource, DataMember).Position = CurrentCell.RowIndex
            OnCurrentCellChanged(e)
        End Sub

        Protected Overrides Sub OnScroll(ByVal e As ScrollEventArgs)
            If e.ScrollOrientation = ScrollOrientation.HorizontalScroll Then PScrollColumns(e.NewValue)
            MyBase.OnScroll(e)
            ' Both ranges passed here are the last selected cell, not the scrolled view.
            ' C1FlexGrid's AfterScroll arguments describe the visible range before and after the
            ' scroll.
            RaiseEvent AfterScroll(Me, New RangeEventArgs(oLastSel, oLastSel))
        End Sub

        ''' <summary>Mono's grid finds its first shown column for a scroll offset counting the widths of hidden
        ''' columns too, so with hidden columns in front its cells never move; the column is found over the
        ''' shown ones and set in Mono's own field (the grid has no other way to take it).</summary>
        Private Sub PScrollColumns(ByVal iOffset As Integer)
            Dim oFirst As Reflection.FieldInfo = GetType(DataGridView).GetField("first_col_index", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Dim oCols As List(Of DataGridViewColumn) = Columns.Cast(Of DataGridViewColumn).OrderBy(Function(c) c.DisplayIndex).ToList
            Dim iFirst As Integer = 0
            For i As Integer = 0 To oCols.Count - 1
                If Not oCols(i).Visible Then Continue For
                iFirst = i
                If iOffset < oCols(i).Width Then Exit For
                iOffset -= oCols(i).Width
            Next
            If oFirst IsNot Nothing Then oFirst.SetValue(Me, iFirst)
        End Sub

        Protected Overrides Sub OnCellPainting(ByVal e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            If DrawMode <> DrawModeEnum.OwnerDraw OrElse e.Handled Then Return
            Dim a As New OwnerDrawCellEventArgs(If(e.RowIndex < 0, 0, e.RowIndex + Rows.Fixed), FlexCol(e.ColumnIndex))
            RaiseEvent OwnerDrawCell(Me, a)
            If a.Image Is Nothing Then Return
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            Dim b As Rectangle = e.CellBounds
            ' Image placement follows the ImageAlign of the Normal style for every cell, whatever
            ' style the cell would have in C1FlexGrid.
            Dim y As Integer = If(oStyles.Normal.ImageAlign = ImageAlignEnum.CenterTop, b.Top + 2, b.Top + (b.Height - a.Image.Height) \ 2)
            e.Graphics.DrawImage(a.Image, b.Left + (b.Width - a.Image.Width) \ 2, y, a.Image.Width, a.Image.Height)
            e.Handled = True
        End Sub
    End Class

End Namespace

Namespace C1.Win.C1FlexGrid.Util.BaseControls
    Public Enum BorderStyleEnum
        None = BorderStyle.None
        FixedSingle = BorderStyle.FixedSingle
        ''' <summary>
        ''' Light3D is drawn as the Windows Forms Fixed3D border, which is heavier than C1FlexGrid's
        ''' light three-dimensional border.
        ''' </summary>
        Light3D = BorderStyle.Fixed3D
    End Enum
End Namespace
