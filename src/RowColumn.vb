' Applies a column dictionary, whose first table lists fields by JFieldName with a JColumnWidth,
' to C1FlexGrid grids and to other DataSets. It can join the field names into one string, scale
' each width onto grid columns by exact name or by name pattern, hide or show the listed grid
' columns, and drop the listed columns from another table. The PAddBodyRow methods rewrite the
' dictionary table in place, expanding a generic entry such as JQty or JCode into one row per
' matching column of a data table, with the width copied. That expansion lets the exact-name
' lookup in PCorrectColumnWidth reach each real column.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Collections.Generic


Partial Public Class RowColumn

    Private oTransition As New Transition

    ''' <summary>
    ''' 获取一个字段串(以逗号分隔)
    ''' </summary>
    ''' <param name="oDataSet">数据集</param>
    ''' <returns>返回值：字符串</returns>
    Public Function PGetFieldString(ByVal oDataSet As DataSet) As String
        ' Starts as Nothing, which &= treats as empty, so rows A and B build ",A,B".
        Dim strFieldString As String = Nothing
        For i As Integer = 0 To oDataSet.Tables(0).Rows.Count - 1
            strFieldString &= "," & oDataSet.Tables(0).Rows(i)("JFieldName")
        Next
        ' With no rows the string is still Nothing, which compares equal to "" in VB, so Exit
        ' Function returns Nothing.
        If strFieldString = "" Then Exit Function
        ' Drops the leading comma, so ",A,B" becomes "A,B".
        strFieldString = Microsoft.VisualBasic.Right(strFieldString, Len(strFieldString) - 1)
        Return strFieldString
    End Function

    ''' <summary>
    ''' 更改宽度(用于不含数量/金额)
    ''' </summary>
    ''' <param name="oDataSet">宽度字典数据集</param>
    ''' <param name="oFlexGrid">要更改的表格</param>
    Public Sub PCorrectColumnWidth(ByVal oDataSet As DataSet, ByVal oFlexGrid As C1.Win.C1FlexGrid.C1FlexGrid)
        ' Each width is JColumnWidth * 827 / 210, truncated by Int; for example, 30 gives 24810 /
        ' 210 = 118.14, which becomes 118.
        For i As Integer = 0 To oDataSet.Tables(0).Rows.Count - 1
            ' The grid column is looked up by the exact field name, so every dictionary field is
            ' expected to exist as a grid column.
            oFlexGrid.Cols.Item(oDataSet.Tables(0).Rows(i)("JFieldName")).width = Int(((oDataSet.Tables(0).Rows(i)("JColumnWidth") * 827 / 210)))
        Next

    End Sub
    ''' <summary>
    ''' Unlike PCorrectColumnWidth, a field with no exact column falls back to a prefix match, so a
    ''' JQty entry also sizes grid columns JQty1 and JQty2.
    ''' </summary>
    Public Sub PCorrectColumnWidth2(ByVal oDataSet As DataSet, ByVal oFlexGrid As C1.Win.C1FlexGrid.C1FlexGrid)
        For i As Integer = 0 To oDataSet.Tables(0).Rows.Count - 1
            Dim strFieldName As String = oDataSet.Tables(0).Rows(i)("JFieldName")
            If oFlexGrid.Cols.Contains(strFieldName) Then
                oFlexGrid.Cols(strFieldName).Width = Int(((oDataSet.Tables(0).Rows(i)("JColumnWidth") * 827 / 210)))
            Else
                For m As Integer = 0 To oFlexGrid.Cols.Count - 1
                    Dim strOtherField As String = oFlexGrid.Cols(m).Name
                    ' Like "name*" also matches the name itself, and every column sharing the
                    ' prefix gets the same width.
                    If strOtherField Like strFieldName & "*" Then
                        oFlexGrid.Cols(strOtherField).Width = Int(((oDataSet.Tables(0).Rows(i)("JColumnWidth") * 827 / 210)))
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' 更改宽度(用于含数量/金额)
    ''' </summary>
    ''' <param name="oDataSet">宽度字典数据集</param>
    ''' <param name="oFlexGrid">要更改的表格</param>
    Public Sub PCorrectColumnWidthWithQtyAmt(ByVal oDataSet As DataSet, ByVal oFlexGrid As C1.Win.C1FlexGrid.C1FlexGrid)
        For i As Integer = 0 To oDataSet.Tables(0).Rows.Count - 1
            ' The branch order decides the case; a field such as JItemCode sizes every grid column
            ' matching J*Code, so if several dictionary rows match, the last one's width wins.
            If oDataSet.Tables(0).Rows(i)("JFieldName") Like "J*Code" Then
                For m As Integer = 0 To oFlexGrid.Cols.Count - 1
                    If oFlexGrid.Cols(m).Name Like "J*Code" Then
                        oFlexGrid.Cols(m).Width = Int(((oDataSet.Tables(0).Rows(i)("JColumnWidth") * 827 / 210)))
                    End If
                Next
            ElseIf oDataSet.Tables(0).Rows(i)("JFieldName") Like "J*Name" Then
                For m As Integer = 0 To oFlexGrid.Cols.Count - 1
                    If oFlexGrid.Cols(m).Name Like "J*Name" Then
                        oFlexGrid.Cols(m).Width = Int(((oDataSet.Tables(0).Rows(i)("JColumnWidth") * 827 / 210)))
                    End If
                Next
            ElseIf oDataSet.Tables(0).Rows(i)("JFieldName") = "JModel" Then
                For m As Integer = 0 To oFlexGrid.Cols.Count - 1
                    If oFlexGrid.Cols(m).Name = "JModel" Then
                        oFlexGrid.Cols(m).Width = Int(((oDataSet.Tables(0).Rows(i)("JColumnWidth") * 827 / 210)))
                    End If
                Next
            ElseIf oDataSet.Tables(0).Rows(i)("JFieldName") = "JUnit" Then
                For m As Integer = 0 To oFlexGrid.Cols.Count - 1
                    If oFlexGrid.Cols(m).Name = "JUnit" Then
                        oFlexGrid.Cols(m).Width = Int(((oDataSet.Tables(0).Rows(i)("JColumnWidth") * 827 / 210)))
                    End If
                Next
            ElseIf oDataSet.Tables(0).Rows(i)("JFieldName") = "JQty" Then
                For m As Integer = 0 To oFlexGrid.Cols.Count - 1
                    ' A single JQty entry sizes every column starting with JQty, plus JSumQty.
                    If oFlexGrid.Cols(m).Name Like "JQty*" Or oFlexGrid.Cols(m).Name = "JSumQty" Then
                        oFlexGrid.Cols(m).Width = Int(((oDataSet.Tables(0).Rows(i)("JColumnWidth") * 827 / 210)))
                    End If
                Next
            ElseIf oDataSet.Tables(0).Rows(i)("JFieldName") = "JAmt" Then
                For m As Integer = 0 To oFlexGrid.Cols.Count - 1
                    ' The same rule as JQty applies to the amount columns and JSumAmt.
                    If oFlexGrid.Cols(m).Name Like "JAmt*" Or oFlexGrid.Cols(m).Name = "JSumAmt" Then
                        oFlexGrid.Cols(m).Width = Int(((oDataSet.Tables(0).Rows(i)("JColumnWidth") * 827 / 210)))
                    End If
                Next
            Else
                ' Any other field is looked up by exact name, as in PCorrectColumnWidth.
                oFlexGrid.Cols.Item(oDataSet.Tables(0).Rows(i)("JFieldName")).width = Int(((oDataSet.Tables(0).Rows(i)("JColumnWidth") * 827 / 210)))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes from oRemoveDataSet's first table every column named in the dictionary;
    ''' DataColumnCollection.Remove throws ArgumentException for a name the table lacks.
    ''' </summary>
    Public Sub PRemoveNoPrintColumn(ByVal oBodyDataSet As DataSet, ByVal oRemoveDataSet As DataSet)
        For i As Integer = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
            oRemoveDataSet.Tables(0).Columns.Remove(oBodyDataSet.Tables(0).Rows(i)("JFieldName"))
        Next
    End Sub

    Public Sub PHideNoPrintColumn(ByVal oBodyTable As DataTable, ByRef oFlexGrid As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim oRow As DataRow
        For Each oRow In oBodyTable.Rows
            ' The Contains check lets dictionary fields missing from the grid pass without a
            ' lookup.
            If oFlexGrid.Cols.Contains(oRow("JFieldName")) Then
                oFlexGrid.Cols.Item(oRow("JFieldName")).Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' 用后要先转换一下
    ''' </summary>
    Public Sub PShowPrintColumn(ByVal oBodyTable As DataTable, ByRef oFlexGrid As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim oRow As DataRow
        ' Mirrors PHideNoPrintColumn but sets Visible back to True for the listed columns.
        For Each oRow In oBodyTable.Rows
            If oFlexGrid.Cols.Contains(oRow("JFieldName")) Then
                oFlexGrid.Cols.Item(oRow("JFieldName")).Visible = True
            End If
        Next
    End Sub

    Public Sub PAddBodyRowWithQtyAmt(ByVal oBodyDataSet As DataSet, ByVal oDataSet As DataSet)
        ' The key is cleared first because a DataTable refuses to remove a column that is part of
        ' its primary key. The three removals then throw if a column is absent, so a second call
        ' on the same table fails.
        oBodyDataSet.Tables(0).PrimaryKey = Nothing
        oBodyDataSet.Tables(0).Columns.Remove("JID")
        oBodyDataSet.Tables(0).Columns.Remove("JNameNumber")
        oBodyDataSet.Tables(0).Columns.Remove("JIsPrint")

        ' A VB For evaluates its upper bound once, so rows appended inside this loop are never
        ' themselves expanded.
        For i As Integer = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
            If oBodyDataSet.Tables(0).Rows(i)("JFieldName") = "JQty" Then
                For k As Integer = 0 To oDataSet.Tables(0).Columns.Count - 1
                    If oDataSet.Tables(0).Columns(k).ColumnName Like "*Qty*" Then
                        Dim vRow As DataRow = oBodyDataSet.Tables(0).NewRow
                        ' For example, a JQty row of width 20 against data columns JQty and
                        ' JSumQty appends rows JQty and JSumQty, each of width 20.
                        vRow("JFieldName") = oDataSet.Tables(0).Columns(k).ColumnName
                        vRow("JColumnWidth") = oBodyDataSet.Tables(0).Rows(i)("JColumnWidth")
                        oBodyDataSet.Tables(0).Rows.Add(vRow)
                    End If
                Next
            ElseIf oBodyDataSet.Tables(0).Rows(i)("JFieldName") = "JAmt" Then
                For k As Integer = 0 To oDataSet.Tables(0).Columns.Count - 1
                    If oDataSet.Tables(0).Columns(k).ColumnName Like "*Amt*" Then
                        Dim vRow As DataRow = oBodyDataSet.Tables(0).NewRow
                        vRow("JFieldName") = oDataSet.Tables(0).Columns(k).ColumnName
                        vRow("JColumnWidth") = oBodyDataSet.Tables(0).Rows(i)("JColumnWidth")
                        oBodyDataSet.Tables(0).Rows.Add(vRow)
                    End If
                Next
            ElseIf oBodyDataSet.Tables(0).Rows(i)("JFieldName") = "JAuxStockText" Then
                For k As Integer = 0 To oDataSet.Tables(0).Columns.Count - 1
                    If oDataSet.Tables(0).Columns(k).ColumnName Like "*JAuxStockText*" Then
                        Dim vRow As DataRow = oBodyDataSet.Tables(0).NewRow
                        vRow("JFieldName") = oDataSet.Tables(0).Columns(k).ColumnName
                        vRow("JColumnWidth") = oBodyDataSet.Tables(0).Rows(i)("JColumnWidth")
                        oBodyDataSet.Tables(0).Rows.Add(vRow)
                    End If
                Next
            End If
        Next

        ' Only the first JQty row is removed, which is the original, since expanded rows were
        ' appended after it. A copy added from a data column named JQty survives.
        For i As Integer = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
            If oBodyDataSet.Tables(0).Rows(i)("JFieldName") = "JQty" Then
                oBodyDataSet.Tables(0).Rows.Remove(oBodyDataSet.Tables(0).Rows(i))
                Exit For
            End If
        Next

        ' A separate pass is used because the JQty removal shifted the row indexes.
        For i As Integer = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
            If oBodyDataSet.Tables(0).Rows(i)("JFieldName") = "JAmt" Then
                oBodyDataSet.Tables(0).Rows.Remove(oBodyDataSet.Tables(0).Rows(i))
                Exit For
            End If
        Next


    End Sub
    ''' <summary>
    ''' 新的通用方法，增加字段前面有其他名字的类型(如：JTotalAmt)
    ''' 新加的功能让后面那个方法不再使用
    ''' </summary>
    Public Sub PAddBodyRowWithQtyAmt2(ByVal oBodyDataSet As DataSet, ByVal oDataSet As DataSet)
        ' Uses the same setup as PAddBodyRowWithQtyAmt, with the same primary key ordering and the
        ' same requirement that the three columns exist.
        oBodyDataSet.Tables(0).PrimaryKey = Nothing
        oBodyDataSet.Tables(0).Columns.Remove("JID")
        oBodyDataSet.Tables(0).Columns.Remove("JNameNumber")
        oBodyDataSet.Tables(0).Columns.Remove("JIsPrint")

        For i As Integer = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
            ' J*Qty matches JQty itself and prefixed names such as JTotalQty.
            If oBodyDataSet.Tables(0).Rows(i)("JFieldName") Like "J*Qty" Then
                Dim oBodyField As String = oBodyDataSet.Tables(0).Rows(i)("JFieldName")
                For k As Integer = 0 To oDataSet.Tables(0).Columns.Count - 1
                    Dim strNowField As String = oDataSet.Tables(0).Columns(k).ColumnName
                    ' Excluding the row's own field means no copy of it is added, so the original
                    ' rows are left in place and no removal pass follows. Two J*Qty rows each add
                    ' the columns they share, which duplicates those entries.
                    If strNowField Like "*Qty*" And strNowField <> oBodyField Then
                        Dim vRow As DataRow = oBodyDataSet.Tables(0).NewRow
                        vRow("JFieldName") = oDataSet.Tables(0).Columns(k).ColumnName
                        vRow("JColumnWidth") = oBodyDataSet.Tables(0).Rows(i)("JColumnWidth")
                        oBodyDataSet.Tables(0).Rows.Add(vRow)
                    End If
                Next
            ElseIf oBodyDataSet.Tables(0).Rows(i)("JFieldName") Like "J*Amt" Then
                Dim oBodyField As String = oBodyDataSet.Tables(0).Rows(i)("JFieldName")
                For k As Integer = 0 To oDataSet.Tables(0).Columns.Count - 1
                    Dim strNowField As String = oDataSet.Tables(0).Columns(k).ColumnName
                    ' The amount rows follow the same rule as the quantity branch, with the
                    ' entry's own name skipped.
                    If strNowField Like "*Amt*" And strNowField <> oBodyField Then
                        Dim vRow As DataRow = oBodyDataSet.Tables(0).NewRow
                        vRow("JFieldName") = oDataSet.Tables(0).Columns(k).ColumnName
                        vRow("JColumnWidth") = oBodyDataSet.Tables(0).Rows(i)("JColumnWidth")
                        oBodyDataSet.Tables(0).Rows.Add(vRow)
                    End If
                Next
            End If
        Next


    End Sub


    ''' <summary>
    ''' 添加带Code和Name的组里面的字段
    ''' </summary>
    ''' <param name="oBodyDataSet">表体数据集</param>
    ''' <param name="oDataSet">带Code和Name的数据表</param>
    Public Sub PAddBodyRowWithCodeName(ByVal oBodyDataSet As DataSet, ByVal oDataSet As DataSet)
        ' Uses the same setup as the other expansion methods, so it cannot run after them on the
        ' same table, because the three columns are already gone.
        oBodyDataSet.Tables(0).PrimaryKey = Nothing
        oBodyDataSet.Tables(0).Columns.Remove("JID")
        oBodyDataSet.Tables(0).Columns.Remove("JNameNumber")
        oBodyDataSet.Tables(0).Columns.Remove("JIsPrint")

        For i As Integer = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
            ' Only the exact entries JCode and JName are expanded, each into every data column
            ' containing Code or Name, such as JItemCode.
            If oBodyDataSet.Tables(0).Rows(i)("JFieldName") = "JCode" Then
                For k As Integer = 0 To oDataSet.Tables(0).Columns.Count - 1
                    If oDataSet.Tables(0).Columns(k).ColumnName Like "*Code*" Then
                        Dim vRow As DataRow = oBodyDataSet.Tables(0).NewRow
                        vRow("JFieldName") = oDataSet.Tables(0).Columns(k).ColumnName
                        vRow("JColumnWidth") = oBodyDataSet.Tables(0).Rows(i)("JColumnWidth")
                        oBodyDataSet.Tables(0).Rows.Add(vRow)
                    End If
                Next
            ElseIf oBodyDataSet.Tables(0).Rows(i)("JFieldName") = "JName" Then
                For k As Integer = 0 To oDataSet.Tables(0).Columns.Count - 1
                    If oDataSet.Tables(0).Columns(k).ColumnName Like "*Name*" Then
                        Dim vRow As DataRow = oBodyDataSet.Tables(0).NewRow
                        vRow("JFieldName") = oDataSet.Tables(0).Columns(k).ColumnName
                        vRow("JColumnWidth") = oBodyDataSet.Tables(0).Rows(i)("JColumnWidth")
                        oBodyDataSet.Tables(0).Rows.Add(vRow)
                    End If
                Next
            End If
        Next

        ' The original JCode row is removed, then JName in a second pass, each by its first match,
        ' which is the original because expanded rows come after it.
        For i As Integer = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
            If oBodyDataSet.Tables(0).Rows(i)("JFieldName") = "JCode" Then
                oBodyDataSet.Tables(0).Rows.Remove(oBodyDataSet.Tables(0).Rows(i))
                Exit For
            End If
        Next

        For i As Integer = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
            If oBodyDataSet.Tables(0).Rows(i)("JFieldName") = "JName" Then
                oBodyDataSet.Tables(0).Rows.Remove(oBodyDataSet.Tables(0).Rows(i))
                Exit For
            End If
        Next

    End Sub

End Class
