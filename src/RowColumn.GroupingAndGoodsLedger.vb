Partial Public Class RowColumn

    ''' <summary>
    ''' 按 sGroupColName 分组：每组取第一行的各列，sSumColName 为该组的合计。
    ''' </summary>
    Public Function PGroupByDataTable1(ByVal oDataTable As DataTable, ByVal sGroupColName As String, ByVal sSumColName As String) As DataTable
        ' Clone copies only the columns, so the result starts empty and gains one row per distinct
        ' group value.
        Dim oGroupTable As DataTable = oDataTable.Clone()
        Dim oRow, oGroupRow As DataRow
        Dim oGroupRows() As DataRow
        ' The source is read in ascending order of the group column, so the first row met for each
        ' value supplies that group's other columns.
        For Each oRow In oDataTable.Select("", sGroupColName)
            If IsDBNull(oRow(sGroupColName)) Then
                oGroupRows = oGroupTable.Select(sGroupColName & " is null")
            Else
                ' The invariant culture keeps the decimal separator a dot in the filter, so 1.5 is
                ' written as "1.5" whatever the machine's locale.
                oGroupRows = oGroupTable.Select(sGroupColName & " = " & Convert.ToString(oRow(sGroupColName), Globalization.CultureInfo.InvariantCulture))
            End If
            If oGroupRows.Length = 0 Then
                oGroupRow = oGroupTable.Rows.Add(oRow.ItemArray)
                ' A null amount in a group's first row starts the total at 0, so later rows can
                ' still be added to it.
                oGroupRow(sSumColName) = IIf(IsDBNull(oRow(sSumColName)), 0, oRow(sSumColName))
            ElseIf Not IsDBNull(oRow(sSumColName)) Then
                ' Rows with a null amount add nothing. For example, amounts 3, null and 4 give a
                ' group total of 7.
                oGroupRows(0)(sSumColName) += oRow(sSumColName)
            End If
        Next
        Return oGroupTable
    End Function

    ''' <summary>
    ''' 按条件 sCondition 与排序 sOrder 取出表中的行，放入新的数据集（表名不变）。
    ''' </summary>
    Public Function PSelectDsByOrderCon(ByVal oDataTable As DataTable, ByVal sCondition As String, ByVal sOrder As String) As DataSet
        Dim oDataSet As New DataSet
        Dim oNewTable As DataTable = oDataTable.Clone()
        For Each oRow As DataRow In oDataTable.Select(sCondition, sOrder)
            oNewTable.ImportRow(oRow)
        Next
        oDataSet.Tables.Add(oNewTable)
        Return oDataSet
    End Function

    ''' <summary>
    ''' 商品明细账一个月插入小计行，结存按 oPriceDataSet 中该月（JYearMonth）的结存单价 JStockPrice 计价；
    ''' 该月没有单价时按加权平均。返回本月结存数量与金额，作为下月期初。
    ''' </summary>
    Public Function PAddGoodsEachMonthRowSubSum(ByVal oDataSet As DataSet, ByVal oPriceDataSet As DataSet, ByVal sDateColName As String, ByVal iCurrentYM As Integer, ByVal dLastStock() As Decimal, ByVal sQtyFormat As String, ByVal sAmtFormat As String) As Array
        ' The opening amount is kept here because the call below writes the closing stock into its
        ' array.
        Dim dOpenAmt As Decimal = dLastStock(1)
        ' This copy of the current rows lets the subtotal row inserted below be told apart from
        ' the existing rows afterwards.
        Dim oOldRows As New List(Of DataRow)(oDataSet.Tables(0).Rows.Cast(Of DataRow)())
        Dim oPriceRows() As DataRow
        dLastStock = PAddGoodsListEachMonthRowSubSum(oDataSet, sDateColName, iCurrentYM, dLastStock.Clone(), sQtyFormat, sAmtFormat)
        If oPriceDataSet Is Nothing Then Return dLastStock
        ' When there is no price row for the month, the weighted-average result is returned
        ' unchanged.
        oPriceRows = oPriceDataSet.Tables(0).Select("JYearMonth = " & iCurrentYM)
        If oPriceRows.Length = 0 Then Return dLastStock
        For Each oRow As DataRow In oDataSet.Tables(0).Rows
            ' Only the new subtotal row is revalued at the month's price. The out amount is then
            ' derived again so that opening plus in minus out equals closing. For example, opening
            ' 100 plus in 500, with 15 units left at 14 (210), gives out 390.
            If Not oOldRows.Contains(oRow) Then
                oRow("JStockPrice") = oPriceRows(0)("JStockPrice")
                oRow("JStockAmt") = Format(oRow("JStockPrice") * oRow("JStockQty"), sAmtFormat)
                oRow("JCurrentOutAmt") = dOpenAmt + oRow("JCurrentInAmt") - oRow("JStockAmt")
                ' The amount is replaced, but the quantity from the weighted-average call is kept.
                dLastStock(1) = CDec(oRow("JStockAmt"))
            End If
        Next
        Return dLastStock
    End Function

End Class
