' Partial class members that append a labelled total row to the first table of a DataSet or to a
' DataTable, format C1FlexGrid columns, and expand a column-layout table. Columns are picked by
' name substrings: "Qty", "Amt", "Price", "Percent" and "Ratio", plus a few exact or prefixed
' names. Most summing variants add an empty row, write "合计" into the label column when that column
' exists, then fill the new row with per-column totals. Before adding, each cell is passed through
' Format with the quantity or amount format string and converted back to Decimal, so values are
' rounded row by row. The methods keep no state between calls, and each summing call appends one
' more row.
Partial Public Class RowColumn

#Region "添加数据:"

    ''' <summary>
    ''' For each layout row whose JFieldName is not itself a column of oDataSet, adds one layout row
    ''' per data column whose name starts with that field name, copying the width. For example,
    ''' field "JAmt" with data columns "JAmt_1" and "JAmt_2" yields two new rows, and the original
    ''' row stays.
    ''' </summary>
    Public Sub PAddBodyWithLikeName(ByVal oBodyDataSet As DataSet, ByVal oDataSet As DataSet)

        Dim i As Integer
        Dim p_i As Integer
        Dim sFieldName As String
        Dim oNewBodyRow As DataRow

        ' Clearing the key first means a key column can be dropped and new rows may repeat
        ' existing values; each Remove throws if that column is absent.
        oBodyDataSet.Tables(0).PrimaryKey = Nothing
        oBodyDataSet.Tables(0).Columns.Remove("JID")
        oBodyDataSet.Tables(0).Columns.Remove("JNameNumber")
        oBodyDataSet.Tables(0).Columns.Remove("JIsPrint")
        'IsPrint取消 20111123
        '1、数据集有连大类与类内两种汇总
        '2、循环中行的主键是大类或类内的名称，集中为JFieldName、JFieldText、JNameNumber
        For i = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
            '取汇总行的大类或汇总类内名称
            sFieldName = oBodyDataSet.Tables(0).Rows(i).Item("JFieldName")
            '行不包含就添加上
            If oDataSet.Tables(0).Columns.Contains(sFieldName) = False Then
                ' The outer loop's bound was fixed when it started, so rows added here are never
                ' revisited as field names themselves.
                For p_i = 0 To oDataSet.Tables(0).Columns.Count - 1

                    ' Like treats the field name as a pattern, so any *, ?, # or [ ] inside it
                    ' would act as wildcards, not literal text.
                    If oDataSet.Tables(0).Columns(p_i).ColumnName Like sFieldName & "*" Then

                        oNewBodyRow = oBodyDataSet.Tables(0).NewRow
                        oNewBodyRow.Item("JFieldName") = oDataSet.Tables(0).Columns(p_i).ColumnName
                        oNewBodyRow.Item("JColumnWidth") = oBodyDataSet.Tables(0).Rows(i).Item("JColumnWidth")

                        oBodyDataSet.Tables(0).Rows.Add(oNewBodyRow)
                    End If
                Next
            End If
        Next

    End Sub

#End Region

#Region "FlexGrid控件 格式化 PFormatFlexGrid:数量金额等格式化显示"

    ''' <summary>
    ''' Starts at column 1, so column 0 keeps whatever visibility it had.
    ''' </summary>
    Public Sub PHideAllColumns(ByVal oFlexGrid As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim i As Integer

        For i = 1 To oFlexGrid.Cols.Count - 1
            oFlexGrid.Cols(i).Visible = False
        Next
    End Sub

    ''' <summary>
    ''' The checks run in order, so a name containing both "Qty" and "Amt" gets the quantity format.
    ''' Names matching none of the checks keep their existing format.
    ''' </summary>
    Public Sub PQtyPriceAmtFormat(ByVal oFlexGrid As C1.Win.C1FlexGrid.C1FlexGrid _
                                 , ByVal sQtyFormat As String, ByVal sPriceFormat As String, ByVal sAmtFormat As String)
        Dim i As Integer

        For i = 0 To oFlexGrid.Cols.Count - 1
            'Xvelopment设计*的区配:所有包含
            If oFlexGrid.Cols(i).Name Like "*Qty*" Then
                oFlexGrid.Cols(i).Format = sQtyFormat

            ElseIf oFlexGrid.Cols(i).Name Like "*Price*" Then
                oFlexGrid.Cols(i).Format = sPriceFormat

            ElseIf oFlexGrid.Cols(i).Name Like "*Amt*" Then
                oFlexGrid.Cols(i).Format = sAmtFormat


            ElseIf oFlexGrid.Cols(i).Name = "JFixAssetEnd" _
            Or oFlexGrid.Cols(i).Name = "JDeprecEnd" _
            Or oFlexGrid.Cols(i).Name = "JDepreciation" Then

                ' These three exact names contain none of the substrings, so they are listed to
                ' receive the amount format too.
                oFlexGrid.Cols(i).Format = sAmtFormat
            End If
        Next

    End Sub

    ''' <summary>
    ''' Applies one format to any column whose name contains "Percent" or "Ratio". Other columns are
    ''' left as they are.
    ''' </summary>
    Public Sub PPercentFormat(ByVal oFlexGrid As C1.Win.C1FlexGrid.C1FlexGrid _
                             , ByVal sPercentFormat As String)
        Dim i As Integer

        For i = 0 To oFlexGrid.Cols.Count - 1
            'Xvelopment设计*的区配:所有包含
            If oFlexGrid.Cols(i).Name Like "*Percent*" _
            Or oFlexGrid.Cols(i).Name Like "*Ratio*" Then
                oFlexGrid.Cols(i).Format = sPercentFormat
            End If
        Next
    End Sub
#End Region

#Region "合计 PColumnSum:dataset数据集"

    ''' <summary>
    ''' Sums every Qty or Amt column over all rows that existed before the call and writes each
    ''' total into the appended row. Because each cell is rounded first, two values of 1.004 with
    ''' format "0.00" total 2.00, while the unrounded 2.008 would show as 2.01.
    ''' </summary>
    Public Sub PColumnSum(ByVal oDataSet As DataSet _
                         , ByVal sTotalColumnName As String _
                         , ByVal sQtyFormat As String _
                         , ByVal sAmtFormat As String)

        Dim nRowSum As Decimal
        Dim nSum As Decimal
        Dim i As Integer
        Dim k As Integer

        Dim oSumRow As DataRow

        ' The total row is added before summing, so the loops below stop at Rows.Count - 2 to
        ' leave it out.
        oSumRow = oDataSet.Tables(0).NewRow
        oDataSet.Tables(0).Rows.Add(oSumRow)
        '当出现多层计算时,如一级不包含列，自动加上，但不计算。
        If oDataSet.Tables(0).Columns.Contains(sTotalColumnName) = True Then
            oDataSet.Tables(0).Rows(oDataSet.Tables(0).Rows.Count - 1)(sTotalColumnName) = "合计"
        End If

        For i = 0 To oDataSet.Tables(0).Columns.Count - 1
            If oDataSet.Tables(0).Columns(i).ColumnName Like "*Qty*" _
            Or oDataSet.Tables(0).Columns(i).ColumnName Like "*Amt*" Then

                For k = 0 To oDataSet.Tables(0).Rows.Count - 2 '增加一行之后，再减2行
                    If IsDBNull(oDataSet.Tables(0).Rows(k).Item(i)) = False Then
                        If oDataSet.Tables(0).Columns(i).ColumnName Like "*Qty*" Then
                            ' Format returns text, and assigning it to a Decimal converts it back;
                            ' this is where per-row rounding happens.
                            nRowSum = Format(oDataSet.Tables(0).Rows(k).Item(i), sQtyFormat)
                        ElseIf oDataSet.Tables(0).Columns(i).ColumnName Like "*Amt*" Then
                            nRowSum = Format(oDataSet.Tables(0).Rows(k).Item(i), sAmtFormat)
                        End If
                        nSum = nSum + nRowSum
                    End If
                Next
                ' When a For loop ends, k is one past its bound, which is Rows.Count - 1, the
                ' appended row. This holds even with no data rows, because k is still set to 0
                ' when the loop does not run.
                oDataSet.Tables(0).Rows(k).Item(i) = nSum
                nSum = 0
            End If
        Next
    End Sub
    '在每月计数都为0的情况下选用，只计算行数
    Public Sub PRowCountSum(ByVal oDataSet As DataSet _
                         , ByVal sTotalColumnName As String _
                         , ByVal sQtyColumnName As String _
                         , ByVal sQtyFormat As String)

        Dim decSum As Decimal
        Dim oSumRow As DataRow

        ' Used instead of the summing version when the quantity column should show how many rows
        ' there are rather than a sum of their values.
        oSumRow = oDataSet.Tables(0).NewRow
        oDataSet.Tables(0).Rows.Add(oSumRow)

        If oDataSet.Tables(0).Columns.Contains(sTotalColumnName) = True Then
            oDataSet.Tables(0).Rows(oDataSet.Tables(0).Rows.Count - 1)(sTotalColumnName) = "合计"
        End If
        If oDataSet.Tables(0).Columns.Contains(sQtyColumnName) = True Then
            ' The count excludes the just-added total row, so 5 data rows give 6 rows here and a
            ' count of 5.
            decSum = oDataSet.Tables(0).Rows.Count - 1
            oDataSet.Tables(0).Rows(oDataSet.Tables(0).Rows.Count - 1)(sQtyColumnName) = Format(decSum, sQtyFormat)
        End If

    End Sub

    '计数、金额相乘
    Public Sub PColumnSum2(ByVal oDataSet As DataSet _
                         , ByVal sTotalColumnName As String _
                         , ByVal sQtyFormat As String _
                         , ByVal sAmtFormat As String)

        ' Same flow as PColumnSum, except that the JBalanceAmt column is not added up. Each
        ' non-null balance replaces the running value, so balances 100, 80, 120 give a total of
        ' 120, the last one.
        Dim nRowSum As Decimal
        Dim nSum As Decimal
        Dim i As Integer
        Dim k As Integer
        Dim nBalanceAmt As Decimal

        Dim oSumRow As DataRow

        oSumRow = oDataSet.Tables(0).NewRow
        oDataSet.Tables(0).Rows.Add(oSumRow)
        '当出现多层计算时,如一级不包含列，自动加上，但不计算。
        If oDataSet.Tables(0).Columns.Contains(sTotalColumnName) = True Then
            oDataSet.Tables(0).Rows(oDataSet.Tables(0).Rows.Count - 1)(sTotalColumnName) = "合计"
        End If

        For i = 0 To oDataSet.Tables(0).Columns.Count - 1
            If oDataSet.Tables(0).Columns(i).ColumnName Like "*Qty*" _
            Or oDataSet.Tables(0).Columns(i).ColumnName Like "*Amt*" Then

                For k = 0 To oDataSet.Tables(0).Rows.Count - 2 '增加一行之后，再减2行
                    If IsDBNull(oDataSet.Tables(0).Rows(k).Item(i)) = False Then

                        If oDataSet.Tables(0).Columns(i).ColumnName = "JBalanceAmt" Then
                            nRowSum = Format(oDataSet.Tables(0).Rows(k).Item(i), sAmtFormat)
                            nBalanceAmt = nRowSum
                            nSum = nBalanceAmt
                        Else
                            If oDataSet.Tables(0).Columns(i).ColumnName Like "*Qty*" Then
                                nRowSum = Format(oDataSet.Tables(0).Rows(k).Item(i), sQtyFormat)
                            ElseIf oDataSet.Tables(0).Columns(i).ColumnName Like "*Amt*" Then
                                nRowSum = Format(oDataSet.Tables(0).Rows(k).Item(i), sAmtFormat)
                            End If

                            nSum = nSum + nRowSum
                        End If
                    End If
                Next

                oDataSet.Tables(0).Rows(k).Item(i) = nSum
                nSum = 0
            End If
        Next
    End Sub

    '品种明细折叠显示，并列
    Public Sub PColumnSum3(ByVal oDataSet As DataSet _
                         , ByVal sTotalColumnName As String _
                         , ByVal sQtyFormat As String _
                         , ByVal sAmtFormat As String)

        ' Same flow as PColumnSum, but it reads JGoodsID from every data row, so that column must
        ' exist and hold integers.
        Dim nRowSum As Decimal
        Dim nSum As Decimal
        Dim i As Integer
        Dim k As Integer
        Dim nGoodsID As Integer
        Dim nGoodsLastID As Integer

        Dim oSumRow As DataRow

        oSumRow = oDataSet.Tables(0).NewRow
        oDataSet.Tables(0).Rows.Add(oSumRow)
        '当出现多层计算时,如一级不包含列，自动加上，但不计算。
        If oDataSet.Tables(0).Columns.Contains(sTotalColumnName) = True Then
            oDataSet.Tables(0).Rows(oDataSet.Tables(0).Rows.Count - 1)(sTotalColumnName) = "合计"
        End If

        For i = 0 To oDataSet.Tables(0).Columns.Count - 1
            ' Reset for each column, so the first row is counted unless its goods ID is 0.
            nGoodsLastID = 0
            If oDataSet.Tables(0).Columns(i).ColumnName Like "*Qty*" _
            Or oDataSet.Tables(0).Columns(i).ColumnName Like "*Amt*" Then

                For k = 0 To oDataSet.Tables(0).Rows.Count - 2 '增加一行之后，再减2行
                    nGoodsID = oDataSet.Tables(0).Rows(k).Item("JGoodsID")
                    ' Only the first row of each run of consecutive equal goods IDs is counted.
                    ' IDs 7, 7, 9 with quantities 2, 2, 5 total 7. The same ID appearing again
                    ' after a different ID is counted again.
                    If nGoodsLastID <> nGoodsID Then
                        If IsDBNull(oDataSet.Tables(0).Rows(k).Item(i)) = False Then
                            If oDataSet.Tables(0).Columns(i).ColumnName Like "*Qty*" Then
                                nRowSum = Format(oDataSet.Tables(0).Rows(k).Item(i), sQtyFormat)
                            ElseIf oDataSet.Tables(0).Columns(i).ColumnName Like "*Amt*" Then
                                nRowSum = Format(oDataSet.Tables(0).Rows(k).Item(i), sAmtFormat)
                            End If

                            nSum = nSum + nRowSum
                        End If
                        ' The ID is recorded even when this column's value is null, so the rest of
                        ' that run is still skipped for this column.
                        nGoodsLastID = nGoodsID
                    End If
                Next

                oDataSet.Tables(0).Rows(k).Item(i) = nSum
                nSum = 0
            End If

        Next
    End Sub

    ''' <summary>
    ''' DataTable overload: rather than relying on row positions, it skips any row whose label
    ''' column already reads "合计", including the row appended here and any earlier total rows.
    ''' </summary>
    Public Sub PColumnSum(ByVal oDataTable As DataTable _
                         , ByVal sTotalColumnName As String _
                         , ByVal sQtyFormat As String _
                         , ByVal sAmtFormat As String)

        Dim nRowSum As Decimal
        Dim nSum As Decimal
        Dim oColumn As DataColumn
        Dim oSumRow As DataRow
        Dim oEachRow As DataRow

        oSumRow = oDataTable.NewRow
        oDataTable.Rows.Add(oSumRow)

        '当出现多层计算时,如一级不包含列，自动加上，但不计算。
        If oDataTable.Columns.Contains(sTotalColumnName) = True Then
            oDataTable.Rows(oDataTable.Rows.Count - 1)(sTotalColumnName) = "合计"
        End If

        oEachRow = Nothing
        For Each oColumn In oDataTable.Columns
            If oColumn.ColumnName Like "*Qty*" _
            Or oColumn.ColumnName Like "*Amt*" Then
                For Each oEachRow In oDataTable.Rows
                    If IsDBNull(oEachRow(oColumn)) = False _
                    And oEachRow(sTotalColumnName) <> "合计" Then

                        If oColumn.ColumnName Like "*Qty*" Then
                            nRowSum = Format(oEachRow(oColumn), sQtyFormat)
                        ElseIf oColumn.ColumnName Like "*Amt*" Then
                            nRowSum = Format(oEachRow(oColumn), sAmtFormat)
                        End If

                        nSum = nSum + nRowSum
                    End If
                Next
                ' After For Each ends, oEachRow still holds the last row enumerated, which is the
                ' appended total row, so the total lands there.
                oEachRow(oColumn) = nSum
                nSum = 0
            End If
        Next


    End Sub

    ''' <summary>
    ''' Returns the rounded sum of one column over all rows, including any total row already
    ''' present. Qty columns use the quantity format, and Amt or JDepreciation columns use the
    ''' amount format. Any other column returns 0.
    ''' </summary>
    Public Function PSingleColumnSum(ByVal oDataSet As DataSet _
                             , ByVal sColumnName As String _
                             , ByVal sQtyFormat As String _
                             , ByVal sAmtFormat As String) As Decimal
        Dim i As Integer

        PSingleColumnSum = 0
        For i = 0 To oDataSet.Tables(0).Rows.Count - 1
            If IsDBNull(oDataSet.Tables(0).Rows(i).Item(sColumnName)) = False Then
                If oDataSet.Tables(0).Columns(sColumnName).ColumnName Like "*Qty*" Then
                    PSingleColumnSum = PSingleColumnSum + Format(oDataSet.Tables(0).Rows(i).Item(sColumnName), sQtyFormat)
                ElseIf oDataSet.Tables(0).Columns(sColumnName).ColumnName Like "*Amt*" Or oDataSet.Tables(0).Columns(sColumnName).ColumnName = "JDepreciation" Then
                    PSingleColumnSum = PSingleColumnSum + Format(oDataSet.Tables(0).Rows(i).Item(sColumnName), sAmtFormat)
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Adds the totals of several comma-separated columns and rounds the combined result once with
    ''' the amount format. For example, totals 10.5 and 2.24 with format "0.0" give 12.7.
    ''' </summary>
    Public Function PMultiColumnSum(ByVal oDataSet As DataSet _
                             , ByVal sColumnName As String _
                             , ByVal sQtyFormat As String _
                             , ByVal sAmtFormat As String) As Decimal
        Dim i As Integer
        Dim arrColumnName() As String
        Dim oSumValue As Object
        Dim sSingleName As String
        PMultiColumnSum = 0
        ' Names are not trimmed, so a space after a comma makes that name fail Contains and it is
        ' silently skipped.
        arrColumnName = Split(sColumnName, ",")

        For i = 0 To arrColumnName.Length - 1
            sSingleName = arrColumnName(i)
            If oDataSet.Tables(0).Columns.Contains(sSingleName) Then
                ' Compute sums every row of the table. It returns DBNull when a column has no
                ' non-null values, which is treated as 0.
                oSumValue = oDataSet.Tables(0).Compute("sum(" & sSingleName & ")", "")
                If IsDBNull(oSumValue) Then oSumValue = 0
                PMultiColumnSum += oSumValue
            End If
        Next

        PMultiColumnSum = Format(PMultiColumnSum, sAmtFormat)
    End Function

    ''' <summary>
    ''' Like PColumnSum, but it also totals point-of-sale settlement columns, either named with
    ''' "_PosSettle_" inside or starting with "JPosSettle_". In Like, the underscore is literal.
    ''' </summary>
    Public Sub PRowColumnSum(ByVal oDataSet As DataSet _
                         , ByVal sTotalColumnName As String _
                         , ByVal sQtyFormat As String _
                         , ByVal sAmtFormat As String)

        Dim nRowSum As Decimal
        Dim nSum As Decimal
        ' Carried across columns, so it accumulates the totals of every JPosSettle_ column seen so
        ' far.
        Dim nPosSettleSum As Decimal
        Dim i As Integer
        Dim k As Integer

        Dim oSumRow As DataRow

        oSumRow = oDataSet.Tables(0).NewRow
        oDataSet.Tables(0).Rows.Add(oSumRow)
        '当出现多层计算时,如一级不包含列，自动加上，但不计算。
        If oDataSet.Tables(0).Columns.Contains(sTotalColumnName) = True Then
            oDataSet.Tables(0).Rows(oDataSet.Tables(0).Rows.Count - 1)(sTotalColumnName) = "合计"
        End If

        For i = 0 To oDataSet.Tables(0).Columns.Count - 1
            If oDataSet.Tables(0).Columns(i).ColumnName Like "*Qty*" _
            Or oDataSet.Tables(0).Columns(i).ColumnName Like "*Amt*" _
            Or oDataSet.Tables(0).Columns(i).ColumnName Like "*_PosSettle_*" _
            Or oDataSet.Tables(0).Columns(i).ColumnName Like "JPosSettle_*" Then

                For k = 0 To oDataSet.Tables(0).Rows.Count - 2 '增加一行之后，再减2行
                    If IsDBNull(oDataSet.Tables(0).Rows(k).Item(i)) = False Then
                        If oDataSet.Tables(0).Columns(i).ColumnName Like "*Qty*" Then
                            nRowSum = Format(oDataSet.Tables(0).Rows(k).Item(i), sQtyFormat)
                        ElseIf oDataSet.Tables(0).Columns(i).ColumnName Like "*Amt*" Then
                            nRowSum = Format(oDataSet.Tables(0).Rows(k).Item(i), sAmtFormat)
                        ElseIf oDataSet.Tables(0).Columns(i).ColumnName Like "*_PosSettle_*" Then
                            nRowSum = Format(oDataSet.Tables(0).Rows(k).Item(i), sAmtFormat)
                        ElseIf oDataSet.Tables(0).Columns(i).ColumnName Like "JPosSettle_*" Then
                            nRowSum = Format(oDataSet.Tables(0).Rows(k).Item(i), sAmtFormat)
                        End If
                        nSum = nSum + nRowSum
                    End If
                Next
                oDataSet.Tables(0).Rows(k).Item(i) = nSum
                '和各收银员的合计,用于对比（实际销售）
                If oDataSet.Tables(0).Columns(i).ColumnName Like "JPosSettle_*" Then
                    If oDataSet.Tables(0).Columns.Contains("JPosSettleSum") Then
                        ' Rewritten after each matching column, so the final value is the sum of
                        ' all JPosSettle_ column totals. For example, totals of 300 and 200 give
                        ' 500. The JPosSettleSum column lacks the underscore and is not itself
                        ' summed.
                        nPosSettleSum += nSum
                        oDataSet.Tables(0).Rows(k).Item("JPosSettleSum") = nPosSettleSum
                    End If
                End If
                nSum = 0
            End If

        Next
    End Sub

    ''' <summary>
    ''' Unlike the other summers, it sums first and only then appends the total row, so no exclusion
    ''' is needed. Values are not rounded, and both named columns must exist.
    ''' </summary>
    Public Sub PSingleColumnSum(ByVal oDataTable As DataTable _
                             , ByVal sTotalColName As String _
                             , ByVal sSumColName As String)

        Dim decSum As Decimal
        Dim oEachRow As DataRow
        Dim oRow As DataRow

        For Each oEachRow In oDataTable.Rows
            If IsDBNull(oEachRow(sSumColName)) = False Then
                decSum = decSum + oEachRow(sSumColName)
            End If
        Next

        oRow = oDataTable.NewRow()
        oRow(sTotalColName) = "合计"
        oRow(sSumColName) = decSum
        oDataTable.Rows.Add(oRow)
    End Sub

    ''' <summary>
    ''' Returns the rounded sum of an Amt or JDepreciation column over rows whose date falls in the
    ''' month iCurrentYM, written as year * 100 + month. For example, month 7 of year Y matches
    ''' Y*100+7. Other columns return 0.
    ''' </summary>
    Public Function PSingleMonthColumnSubSum(ByVal oDataSet As DataSet _
                         , ByVal sDateColName As String _
                         , ByVal sSubSumColName As String _
                         , ByVal iCurrentYM As Integer _
                         , ByVal sAmtFormat As String) As Decimal
        Dim i As Integer


        PSingleMonthColumnSubSum = 0
        For i = 0 To oDataSet.Tables(0).Rows.Count - 1
            ' AndAlso keeps Year and Month from being called on a null date.
            If IsDBNull(oDataSet.Tables(0).Rows(i).Item(sDateColName)) = False _
            AndAlso Year(oDataSet.Tables(0).Rows(i).Item(sDateColName)) * 100 + Month(oDataSet.Tables(0).Rows(i).Item(sDateColName)) = iCurrentYM Then
                If IsDBNull(oDataSet.Tables(0).Rows(i).Item(sSubSumColName)) = False Then
                    If oDataSet.Tables(0).Columns(sSubSumColName).ColumnName Like "*Amt*" Or oDataSet.Tables(0).Columns(sSubSumColName).ColumnName = "JDepreciation" Then
                        PSingleMonthColumnSubSum = PSingleMonthColumnSubSum + Format(oDataSet.Tables(0).Rows(i).Item(sSubSumColName), sAmtFormat)
                    End If
                End If
            End If
        Next
    End Function

#End Region
End Class
