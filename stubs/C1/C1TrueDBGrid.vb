' Stands in for ComponentOne's C1TrueDBGrid (namespace C1.Win.C1TrueDBGrid), which no registry serves:
' a Windows Forms DataGridView with only the members DBGridForm sets and calls. It shows the bound rows
' and reports the picked one (Row, Item); the designer's look settings are kept but change nothing.
Imports System.Drawing.Printing

Namespace C1.Win.C1TrueDBGrid

    Public Enum AlignHorzEnum
        General
        Near
        Center
        Far
    End Enum
    Public Enum LineStyleEnum
        None
        [Single]
    End Enum
    Public Enum MarqueeEnum
        DottedCellBorder
    End Enum
    Public Enum RowSizingEnum
        None
        AllRows
    End Enum

    Public Class Style
        Friend oHeadingOf As C1TrueDBGrid
        Private eAlign As AlignHorzEnum

        ''' <summary>On the grid's HeadingStyle it aligns the column captions.</summary>
        Public Property HorizontalAlignment() As AlignHorzEnum
            Get
                Return eAlign
            End Get
            Set(ByVal value As AlignHorzEnum)
                eAlign = value
                If oHeadingOf IsNot Nothing Then
                    oHeadingOf.ColumnHeadersDefaultCellStyle.Alignment = If(value = AlignHorzEnum.Center, DataGridViewContentAlignment.MiddleCenter,
                        If(value = AlignHorzEnum.Far, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleLeft))
                End If
            End Set
        End Property
    End Class

    Public Class PreviewInfo
        Public Location As Point, Size As Size, ZoomFactor As Double
    End Class

    Public Class PrintInfo
        Public PageSettings As PageSettings, ShowOptionsDialog As Boolean
    End Class

    ''' <summary>A grid column by name: caption and visibility.</summary>
    Public Class C1DataColumn
        Private ReadOnly oCol As DataGridViewColumn
        Friend Sub New(ByVal c As DataGridViewColumn)
            oCol = c
        End Sub
        Public Property Caption() As String
            Get
                Return oCol.HeaderText
            End Get
            Set(ByVal value As String)
                oCol.HeaderText = value
            End Set
        End Property
        Public Property Visible() As Boolean
            Get
                Return oCol.Visible
            End Get
            Set(ByVal value As Boolean)
                oCol.Visible = value
            End Set
        End Property
    End Class

    Public Class C1DataColumnCollection
        Private ReadOnly oGrid As DataGridView
        Friend Sub New(ByVal g As DataGridView)
            oGrid = g
        End Sub
        Default Public ReadOnly Property Item(ByVal sName As String) As C1DataColumn
            Get
                Return New C1DataColumn(oGrid.Columns(sName))
            End Get
        End Property
    End Class

    ''' <summary>The grid's one split: its columns as displayed.</summary>
    Public Class Split
        Public ReadOnly DisplayColumns As C1DataColumnCollection
        Friend Sub New(ByVal g As DataGridView)
            DisplayColumns = New C1DataColumnCollection(g)
        End Sub
    End Class

    Public Class C1TrueDBGrid
        Inherits DataGridView

        Public Shadows ReadOnly Columns As C1DataColumnCollection
        Public ReadOnly Splits As Split()
        Public ReadOnly Images As New List(Of Image)
        Public ReadOnly PreviewInfo As New PreviewInfo
        Public ReadOnly PrintInfo As New PrintInfo
        Private oHeadingStyle As New Style
        ''' <summary>
        ''' These are plain fields that the grid never reads or sets. FilterBar shows no filter row,
        ''' AllowSort and AllowFilter switch nothing on or off, and DataChanged keeps whatever was
        ''' last assigned. In ComponentOne's grid, FilterBar shows a filter row and DataChanged
        ''' reports edits to the current row.
        ''' </summary>
        Public AllowFilter, AllowSort, FilterBar, DataChanged, ScrollTips As Boolean
        Public CaptionHeight, RecordSelectorWidth As Integer
        Public CollapseColor, ExpandColor, DeadAreaBackColor, RowSubDividerColor As Color
        Public GroupByCaption, PropBag As String
        Public MarqueeStyle As MarqueeEnum
        Public RowDivider As Util.GridLines
        Public CaptionStyle, EditorStyle, EvenRowStyle, OddRowStyle, FilterBarStyle, FooterStyle, GroupStyle,
            HighLightRowStyle, InactiveStyle, RecordSelectorStyle, SelectedStyle, Style As Style

        Public Sub New()
            Columns = New C1DataColumnCollection(Me)
            Splits = {New Split(Me)}
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            BackgroundColor = SystemColors.Window
        End Sub

        Public Property HeadingStyle() As Style
            Get
                Return oHeadingStyle
            End Get
            Set(ByVal value As Style)
                oHeadingStyle = value
                value.oHeadingOf = Me
            End Set
        End Property

        Public Property AllowUpdate() As Boolean
            Get
                Return Not [ReadOnly]
            End Get
            Set(ByVal value As Boolean)
                [ReadOnly] = Not value
            End Set
        End Property

        Public Property AllowRowSizing() As RowSizingEnum
            Get
                Return If(AllowUserToResizeRows, RowSizingEnum.AllRows, RowSizingEnum.None)
            End Get
            Set(ByVal value As RowSizingEnum)
                AllowUserToResizeRows = value <> RowSizingEnum.None
            End Set
        End Property

        Public Property RowHeight() As Integer
            Get
                Return RowTemplate.Height
            End Get
            Set(ByVal value As Integer)
                ' Mono draws no text that a lower row cannot hold in full (Chinese glyphs are taller), as in C1FlexGrid.
                RowTemplate.Height = Math.Max(value, 22)
            End Set
        End Property

        ''' <summary>A DoubleClick handler may close the grid's form; the grid then has nothing left to do.</summary>
        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            Try
                MyBase.OnDoubleClick(e)
            Catch ex As ObjectDisposedException When IsDisposed
            End Try
        End Sub

        Public Sub SetDataBinding(ByVal oSource As Object, ByVal sMember As String)
            DataSource = oSource
            DataMember = sMember
        End Sub

        ''' <summary>The current data row, counted from 0; -1 when there is none.</summary>
        Public Property Row() As Integer
            Get
                Return If(CurrentCell Is Nothing, -1, CurrentCell.RowIndex)
            End Get
            Set(ByVal value As Integer)
                Dim c As DataGridViewColumn = MyBase.Columns.Cast(Of DataGridViewColumn).FirstOrDefault(Function(x) x.Visible)
                If c IsNot Nothing Then CurrentCell = Rows(value).Cells(c.Index)
            End Set
        End Property

        Default Public Shadows ReadOnly Property Item(ByVal iRow As Integer, ByVal sCol As String) As Object
            Get
                Return Rows(iRow).Cells(sCol).Value
            End Get
        End Property
    End Class

End Namespace

Namespace C1.Win.C1TrueDBGrid.Util
    Public Class GridLines
        Public Color As Color
        Public Style As LineStyleEnum
    End Class
End Namespace
