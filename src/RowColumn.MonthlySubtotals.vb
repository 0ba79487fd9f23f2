' Inserts a month-subtotal row ("本月小计") into the first table of a DataSet, placed after the last
' row of each month given by a date column. The all-months routines step through months using
' oTransition and call a per-month scan for each. The scan finds the first row whose date is in
' that month and whose next row has a null date or a later month, then calls an insert routine.
' The insert routine adds a new row at that point and fills it, summing columns with
' PSingleMonthColumnSubSum and copying or working out balance columns. The goods-list chain passes
' closing stock quantity and amount from one month to the next in a decimal array, so months must
' be handled in order.
Imports ClientDataManage.NetAccess
Imports System.Data.SqlClient


Partial Public Class RowColumn

#Region "按行小计"

    '  注释：PSingleMonthColumnSubSum（本函数）... 描述: 某一期某一列的小计功能 ...
    '  返回: Decimal ... 说明: 
    '  iCurrentYM ... 参数: 当前年月 

    '修改:   2009年07月03日
    Public Function PSingleMonthColumnSubSum(ByVal oDataSet As DataSet, ByVal sDateColName As String, ByVal sSubSumColName As String, ByVal iCurrentYM As Integer, ByVal sQtyFormat As String, ByVal sAmtFormat As String) As Decimal
        ' Returns 0 when no row of the month has a value in the column, or when the column name
        ' contains neither Qty nor Amt.
        PSingleMonthColumnSubSum = 0

        Dim i As Integer
        With oDataSet
            For i = 0 To .Tables(0).Rows.Count - 1
                ' Rows with a null date are skipped. Inserted subtotal rows get no date, unless
                ' the column has a default, so they are never counted in a later sum.
                If Not IsDBNull(.Tables(0).Rows(i).Item(sDateColName)) Then
                    ' Months are compared as year*100+month. For example, month 3 of year Y gives
                    ' Y*100+3, so the order runs across year boundaries.
                    If Year(.Tables(0).Rows(i).Item(sDateColName)) * 100 + Month(.Tables(0).Rows(i).Item(sDateColName)) = iCurrentYM Then
                        If Not IsDBNull(.Tables(0).Rows(i).Item(sSubSumColName)) Then

                            ' A name with both Qty and Amt in it takes the quantity branch. Each
                            ' value is passed through Format, and the text is converted back when
                            ' it is added, so the subtotal is a sum of formatted values rather
                            ' than raw ones.
                            If .Tables(0).Columns(sSubSumColName).ColumnName Like "*Qty*" Then
                                PSingleMonthColumnSubSum = PSingleMonthColumnSubSum + Format(.Tables(0).Rows(i).Item(sSubSumColName), sQtyFormat)
                            ElseIf .Tables(0).Columns(sSubSumColName).ColumnName Like "*Amt*" Then
                                PSingleMonthColumnSubSum = PSingleMonthColumnSubSum + Format(.Tables(0).Rows(i).Item(sSubSumColName), sAmtFormat)
                            End If

                        End If
                    End If
                End If

            Next i
        End With
    End Function


    '  注释：PInsertRowSubSum（本函数）... 描述: 销售数量和销售金额合计 ...
    '修改:   2009年07月03日
    Public Sub PInserRowSubSum(ByVal oDataSet As DataSet, ByVal sDateColName As String, ByVal iCurrentYM As Integer, ByVal oDataRowSubSum As DataRow, ByVal iRowNumber As Integer, ByVal iColNumber As Integer, ByVal sAmtFormat As String)

        ' InsertAt puts the new row just after the month's final record, which is at iRowNumber -
        ' 1. The copy of closing balances below reads that record.
        oDataSet.Tables(0).Rows.InsertAt(oDataRowSubSum, iRowNumber)

        ' The label goes in JSummary if the table has it, otherwise in JFixAssetCode. If neither
        ' column exists, the row stays unlabelled.
        If oDataSet.Tables(0).Columns.Contains("JSummary") Then
            oDataSet.Tables(0).Rows(iRowNumber).Item("JSummary") = "本月小计"
        Else
            If oDataSet.Tables(0).Columns.Contains("JFixAssetCode") Then
                oDataSet.Tables(0).Rows(iRowNumber).Item("JFixAssetCode") = "本月小计"
            End If
        End If
        Dim increasea As String  '列名
        ' The iColNumber argument is overwritten as the loop counter, so the value passed in has
        ' no effect. It is ByVal, so the caller's variable does not change.
        For iColNumber = 0 To oDataSet.Tables(0).Columns.Count - 1
            increasea = oDataSet.Tables(0).Columns(iColNumber).ColumnName
            ' For example, JDeprecEndAmt matches *Amt* but is excluded here, so it is handled by
            ' the copy branch. Columns that match neither branch keep whatever NewRow gave them.
            If (increasea Like "*Amt*" Or increasea = "JDepreciation") And Not (increasea = "JNetAmt" Or increasea = "JFixAssetEndAmt" Or increasea = "JDeprecEndAmt" Or increasea = "JFixNetAmt") Then
                oDataSet.Tables(0).Rows(iRowNumber).Item(iColNumber) = PSingleMonthColumnSubSum(oDataSet, sDateColName, increasea, iCurrentYM, sAmtFormat)
            ElseIf increasea Like "*End" Or increasea = "JNetAmt" Or increasea = "JFixAssetEndAmt" Or increasea = "JDeprecEndAmt" Or increasea = "JFixNetAmt" Then
                ' Closing balances (names ending in End, and the net and end amounts kept
                ' out of the sum above) are copied from the month's last record, not summed.
                oDataSet.Tables(0).Rows(iRowNumber).Item(iColNumber) = oDataSet.Tables(0).Rows(iRowNumber - 1).Item(iColNumber)
            End If
        Next
    End Sub

    '  注释：PInserRowSubSum（本函数）... 描述: 入库和出库合计 ...  
    '修改:   2011年10月17日
    Public Sub PInserRowSubSum(ByVal oDataSet As DataSet, ByVal sDateColName As String, ByVal iCurrentYM As Integer, ByVal oDataRowSubSum As DataRow, ByVal iRowNumber As Integer, ByVal iColNumber As Integer, ByVal sQtyFormat As String, ByVal sAmtFormat As String)

        ' The labelling matches the other overload, except that JBillCode is the fallback column.
        oDataSet.Tables(0).Rows.InsertAt(oDataRowSubSum, iRowNumber)
        If oDataSet.Tables(0).Columns.Contains("JSummary") Then
            oDataSet.Tables(0).Rows(iRowNumber).Item("JSummary") = "本月小计"
        Else
            If oDataSet.Tables(0).Columns.Contains("JBillCode") Then
                oDataSet.Tables(0).Rows(iRowNumber).Item("JBillCode") = "本月小计"
            End If
        End If
        For iColNumber = 0 To oDataSet.Tables(0).Columns.Count - 1
            ' Only Qty or Amt columns are summed. Names containing Balance or Stock are skipped,
            ' so a column such as JStockQty stays as NewRow left it.
            If (oDataSet.Tables(0).Columns(iColNumber).ColumnName Like "*Qty*" Or oDataSet.Tables(0).Columns(iColNumber).ColumnName Like "*Amt*") And Not (oDataSet.Tables(0).Columns(iColNumber).ColumnName Like "*Balance*" Or oDataSet.Tables(0).Columns(iColNumber).ColumnName Like "*Stock*") Then
                oDataSet.Tables(0).Rows(iRowNumber).Item(iColNumber) = PSingleMonthColumnSubSum(oDataSet, sDateColName, oDataSet.Tables(0).Columns(iColNumber).ColumnName, iCurrentYM, sQtyFormat, sAmtFormat)
            End If
        Next
    End Sub

    '   注释：PAddMonthSubSum（本函数）... 描述: 一个月插入第一行 ...
    '修改:   2009年07月03日
    Public Sub PAddEachMonthRowSubSum(ByVal oDataSet As DataSet, ByVal sDateColName As String, ByVal iCurrentYM As Integer, ByVal sQtyFormat As String, ByVal sAmtFormat As String)
        Dim iRowNumber As Integer
        Dim iColNumber As Integer
        ' A new row is made on each call because a DataRow can belong to only one position in the
        ' table. Each month therefore gets its own row.
        Dim oDataRowSubSum As DataRow = oDataSet.Tables(0).NewRow

        ' The loop starts at 1 so that row iRowNumber - 1 always exists. A month's last record is
        ' found only when some row follows it, so a month whose rows run to the end of the table
        ' gets no subtotal here. The upper bound is evaluated only once.
        For iRowNumber = 1 To oDataSet.Tables(0).Rows.Count - 1
            If Not IsDBNull(oDataSet.Tables(0).Rows(iRowNumber - 1).Item(sDateColName)) Then
                If Year(oDataSet.Tables(0).Rows(iRowNumber - 1).Item(sDateColName)) * 100 + Month(oDataSet.Tables(0).Rows(iRowNumber - 1).Item(sDateColName)) = iCurrentYM Then
                    ' A following row with a null date counts as the month's end. Such a row can
                    ' be a subtotal inserted for an earlier month.
                    If IsDBNull(oDataSet.Tables(0).Rows(iRowNumber).Item(sDateColName)) Then
                        PInserRowSubSum(oDataSet, sDateColName, iCurrentYM, oDataRowSubSum, iRowNumber, iColNumber, sQtyFormat, sAmtFormat)
                        ' Stopping right after the insert is needed because InsertAt moves later
                        ' rows down and the loop bound is out of date. It also keeps the count to
                        ' at most one subtotal per month.
                        Exit For
                    ElseIf Not IsDBNull(oDataSet.Tables(0).Rows(iRowNumber).Item(sDateColName)) Then
                        ' A next row in a later month marks the boundary. This relies on rows
                        ' being sorted by date in ascending order; an out-of-order earlier month
                        ' never triggers an insert.
                        If (Year(oDataSet.Tables(0).Rows(iRowNumber).Item(sDateColName)) * 100 + Month(oDataSet.Tables(0).Rows(iRowNumber).Item(sDateColName))) > (Year(oDataSet.Tables(0).Rows(iRowNumber - 1).Item(sDateColName)) * 100 + Month(oDataSet.Tables(0).Rows(iRowNumber - 1).Item(sDateColName))) Then
                            PInserRowSubSum(oDataSet, sDateColName, iCurrentYM, oDataRowSubSum, iRowNumber, iColNumber, sQtyFormat, sAmtFormat)
                            Exit For
                        End If
                    End If
                End If
            End If
        Next iRowNumber
    End Sub

    ' 注释：PAddAllMonthsRowSubSum（本函数）... 描述:  加小计  ...
    '修改:   2009年07月03日
    Public Sub PAddAllMonthsRowSubSum(ByVal oDataSet As DataSet, ByVal sDateColName As String, ByVal iFirstYM As Integer, ByVal iLastYM As Integer, ByVal sQtyFormat As String, ByVal sAmtFormat As String)
        Dim i As Integer
        Dim iCurrentYM As Integer

        ' Runs from 0 up to and including the value from oTransition.PComputeYMBalance. Each pass
        ' takes its month from PComputeLastYM and adds at most one row.
        For i = 0 To oTransition.PComputeYMBalance(iFirstYM, iLastYM)
            iCurrentYM = oTransition.PComputeLastYM(iFirstYM, i)
            PAddEachMonthRowSubSum(oDataSet, sDateColName, iCurrentYM, sQtyFormat, sAmtFormat)
        Next i

    End Sub

    '  注释：PGoodsListInserRowSubSum（本函数）... 描述: 商品明细账本月小计及结存 ...
    Public Function PGoodsListInserRowSubSum(ByVal oDataSet As DataSet, ByVal sDateColName As String, ByVal iCurrentYM As Integer, ByVal oDataRowSubSum As DataRow, ByVal iRowNumber As Integer, ByVal iColNumber As Integer, ByVal dLastStock() As Decimal, ByVal sQtyFormat As String, ByVal sAmtFormat As String) As Array

        ' Only JSummary is labelled. The columns JCurrentInQty, JCurrentInAmt, JCurrentOutQty,
        ' JCurrentInPrice, JStockQty, JStockPrice, JStockAmt, JCurrentOutAmt and JCurrentOutPrice
        ' must all exist, or the lines below fail.
        oDataSet.Tables(0).Rows.InsertAt(oDataRowSubSum, iRowNumber)
        If oDataSet.Tables(0).Columns.Contains("JSummary") Then
            oDataSet.Tables(0).Rows(iRowNumber).Item("JSummary") = "本月小计"
        End If
        ' Only incoming quantity, incoming amount and outgoing quantity are summed. Outgoing
        ' amount is worked out below from the stock balance.
        For iColNumber = 0 To oDataSet.Tables(0).Columns.Count - 1
            If oDataSet.Tables(0).Columns(iColNumber).ColumnName = "JCurrentInQty" Or oDataSet.Tables(0).Columns(iColNumber).ColumnName = "JCurrentInAmt" Or oDataSet.Tables(0).Columns(iColNumber).ColumnName = "JCurrentOutQty" Then
                oDataSet.Tables(0).Rows(iRowNumber).Item(iColNumber) = PSingleMonthColumnSubSum(oDataSet, sDateColName, oDataSet.Tables(0).Columns(iColNumber).ColumnName, iCurrentYM, sQtyFormat, sAmtFormat)
            End If
        Next

        ' This avoids division by zero. For example, incoming 60 over quantity 5 gives a price of
        ' 12.
        If oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentInQty") <> 0 Then
            oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentInPrice") = oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentInAmt") / oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentInQty")
        Else
            oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentInPrice") = 0
        End If

        ' Closing quantity is the carried quantity plus incoming minus outgoing. For example, 10 +
        ' (5 - 8) = 7.
        oDataSet.Tables(0).Rows(iRowNumber).Item("JStockQty") = dLastStock(0) + Format(oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentInQty") - oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentOutQty"), sQtyFormat)

        ' The weighted average is used only when carried plus incoming quantity is not zero.
        ' Otherwise every stock and outgoing value is set to 0.
        If dLastStock(0) + oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentInQty") <> 0 Then
            ' Average cost is (carried amount + incoming amount) / (carried quantity + incoming
            ' quantity). For example, (100 + 60) / (10 + 5) = 10.666...
            oDataSet.Tables(0).Rows(iRowNumber).Item("JStockPrice") = (dLastStock(1) + oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentInAmt")) / (dLastStock(0) + oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentInQty"))
            ' The closing amount is that price times closing quantity, formatted. For example,
            ' 10.666... * 7 gives 74.67 with a two-decimal format.
            oDataSet.Tables(0).Rows(iRowNumber).Item("JStockAmt") = Format((dLastStock(1) + oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentInAmt")) / (dLastStock(0) + oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentInQty")) * oDataSet.Tables(0).Rows(iRowNumber).Item("JStockQty"), sAmtFormat)
            ' Outgoing amount is the remainder, 160 - 74.67 = 85.33. This makes carried plus
            ' incoming minus outgoing equal the closing amount exactly.
            oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentOutAmt") = dLastStock(1) + oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentInAmt") - oDataSet.Tables(0).Rows(iRowNumber).Item("JStockAmt")
            oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentOutPrice") = oDataSet.Tables(0).Rows(iRowNumber).Item("JStockPrice")
        Else
            oDataSet.Tables(0).Rows(iRowNumber).Item("JStockPrice") = 0
            oDataSet.Tables(0).Rows(iRowNumber).Item("JStockAmt") = 0
            oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentOutAmt") = 0
            oDataSet.Tables(0).Rows(iRowNumber).Item("JCurrentOutPrice") = 0
        End If

        ' Slot 0 holds quantity and slot 1 holds amount. Arrays are reference types, so even ByVal
        ' this also changes the caller's array; the return hands it back as well.
        dLastStock(0) = CDec(oDataSet.Tables(0).Rows(iRowNumber).Item("JStockQty"))
        dLastStock(1) = CDec(oDataSet.Tables(0).Rows(iRowNumber).Item("JStockAmt"))
        Return dLastStock
    End Function

    '  注释：PAddGoodsListEachMonthRowSubSum（本函数）... 描述: 商品明细账一个月插入小计行 ...
    Public Function PAddGoodsListEachMonthRowSubSum(ByVal oDataSet As DataSet, ByVal sDateColName As String, ByVal iCurrentYM As Integer, ByVal dLastStock() As Decimal, ByVal sQtyFormat As String, ByVal sAmtFormat As String) As Array
        Dim iRowNumber As Integer
        Dim iColNumber As Integer
        Dim oDataRowSubSum As DataRow = oDataSet.Tables(0).NewRow

        For iRowNumber = 1 To oDataSet.Tables(0).Rows.Count - 1
            If Not IsDBNull(oDataSet.Tables(0).Rows(iRowNumber - 1).Item(sDateColName)) Then
                If Year(oDataSet.Tables(0).Rows(iRowNumber - 1).Item(sDateColName)) * 100 + Month(oDataSet.Tables(0).Rows(iRowNumber - 1).Item(sDateColName)) = iCurrentYM Then
                    If IsDBNull(oDataSet.Tables(0).Rows(iRowNumber).Item(sDateColName)) Then
                        ' The returned closing balance becomes the carry for the next month.
                        dLastStock = PGoodsListInserRowSubSum(oDataSet, sDateColName, iCurrentYM, oDataRowSubSum, iRowNumber, iColNumber, dLastStock, sQtyFormat, sAmtFormat)
                        Exit For
                    ElseIf Not IsDBNull(oDataSet.Tables(0).Rows(iRowNumber).Item(sDateColName)) Then
                        If (Year(oDataSet.Tables(0).Rows(iRowNumber).Item(sDateColName)) * 100 + Month(oDataSet.Tables(0).Rows(iRowNumber).Item(sDateColName))) > (Year(oDataSet.Tables(0).Rows(iRowNumber - 1).Item(sDateColName)) * 100 + Month(oDataSet.Tables(0).Rows(iRowNumber - 1).Item(sDateColName))) Then
                            dLastStock = PGoodsListInserRowSubSum(oDataSet, sDateColName, iCurrentYM, oDataRowSubSum, iRowNumber, iColNumber, dLastStock, sQtyFormat, sAmtFormat)
                            Exit For
                        End If
                    End If
                End If
            End If
        Next iRowNumber
        ' If no boundary is found, the carry is returned unchanged, so the next month starts from
        ' the same balance.
        Return dLastStock
    End Function

    '  注释：PAddGoodsListAllMonthsRowSubSum（本函数）... 描述: 商品明细账加小计 ...
    Public Sub PAddGoodsListAllMonthsRowSubSum(ByVal oDataSet As DataSet, ByVal sDateColName As String, ByVal iFirstYM As Integer, ByVal iLastYM As Integer, ByVal sQtyFormat As String, ByVal sAmtFormat As String)
        ' The array has upper bound 2. Only slots 0 (quantity) and 1 (amount) are used.
        Dim dLastStock(2) As Decimal
        ' The carry is seeded from the first row's JStockQty and JStockAmt. Those columns must be
        ' non-null numbers, or CDec fails.
        dLastStock(0) = CDec(oDataSet.Tables(0).Rows(0).Item("JStockQty"))
        dLastStock(1) = CDec(oDataSet.Tables(0).Rows(0).Item("JStockAmt"))
        Dim i As Integer
        Dim iCurrentYM As Integer

        For i = 0 To oTransition.PComputeYMBalance(iFirstYM, iLastYM)
            iCurrentYM = oTransition.PComputeLastYM(iFirstYM, i)
            ' Each month's closing balance feeds the next month's average cost, so months must be
            ' processed in order.
            dLastStock = PAddGoodsListEachMonthRowSubSum(oDataSet, sDateColName, iCurrentYM, dLastStock, sQtyFormat, sAmtFormat)
        Next i
    End Sub

    ''' <summary>
    ''' Amount-only variant. It keeps no stock carry and fills each month through the amount
    ''' overload of PInserRowSubSum.
    ''' </summary>
    Public Sub PAddGoodsListAllMonthsRowSubSum(ByVal oDataSet As DataSet, ByVal sDateColName As String, ByVal iFirstYM As Integer, ByVal iLastYM As Integer, ByVal sAmtFormat As String)
        Dim i As Integer
        Dim iCurrentYM As Integer

        For i = 0 To oTransition.PComputeYMBalance(iFirstYM, iLastYM)
            iCurrentYM = oTransition.PComputeLastYM(iFirstYM, i)
            PAddGoodsEachMonthRowSubSum(oDataSet, sDateColName, iCurrentYM, sAmtFormat)
        Next i
    End Sub

    ''' <summary>
    ''' Variant that also takes oPriceDataSet. It seeds the carry from the first row the same way
    ''' and threads it through each month's call.
    ''' </summary>
    Public Sub PAddGoodsListAllMonthsRowSubSum(ByVal oDataSet As DataSet, ByVal oPriceDataSet As DataSet, ByVal sDateColName As String, ByVal iFirstYM As Integer, ByVal iLastYM As Integer, ByVal sQtyFormat As String, ByVal sAmtFormat As String)
        Dim dLastStock(2) As Decimal
        dLastStock(0) = CDec(oDataSet.Tables(0).Rows(0).Item("JStockQty"))
        dLastStock(1) = CDec(oDataSet.Tables(0).Rows(0).Item("JStockAmt"))
        Dim i As Integer
        Dim iCurrentYM As Integer

        For i = 0 To oTransition.PComputeYMBalance(iFirstYM, iLastYM)
            iCurrentYM = oTransition.PComputeLastYM(iFirstYM, i)
            dLastStock = PAddGoodsEachMonthRowSubSum(oDataSet, oPriceDataSet, sDateColName, iCurrentYM, dLastStock, sQtyFormat, sAmtFormat)
        Next i
    End Sub

    '  注释：PAddGoodsEachMonthRowSubSum（本函数）... 描述: 一个月插入金额小计行 ...
    Public Sub PAddGoodsEachMonthRowSubSum(ByVal oDataSet As DataSet, ByVal sDateColName As String, ByVal iCurrentYM As Integer, ByVal sAmtFormat As String)
        Dim iRowNumber As Integer
        Dim iColNumber As Integer
        ' As in the other scans, the new row is placed after the month's last record, and at most
        ' one row is inserted per call.
        Dim oDataRowSubSum As DataRow = oDataSet.Tables(0).NewRow

        For iRowNumber = 1 To oDataSet.Tables(0).Rows.Count - 1
            If Not IsDBNull(oDataSet.Tables(0).Rows(iRowNumber - 1).Item(sDateColName)) Then
                If Year(oDataSet.Tables(0).Rows(iRowNumber - 1).Item(sDateColName)) * 100 + Month(oDataSet.Tables(0).Rows(iRowNumber - 1).Item(sDateColName)) = iCurrentYM Then
                    If IsDBNull(oDataSet.Tables(0).Rows(iRowNumber).Item(sDateColName)) Then
                        ' Uses the amount overload, so closing-balance columns are copied from the
                        ' row above rather than summed.
                        PInserRowSubSum(oDataSet, sDateColName, iCurrentYM, oDataRowSubSum, iRowNumber, iColNumber, sAmtFormat)
                        Exit For
                    ElseIf Not IsDBNull(oDataSet.Tables(0).Rows(iRowNumber).Item(sDateColName)) Then
                        If (Year(oDataSet.Tables(0).Rows(iRowNumber).Item(sDateColName)) * 100 + Month(oDataSet.Tables(0).Rows(iRowNumber).Item(sDateColName))) > (Year(oDataSet.Tables(0).Rows(iRowNumber - 1).Item(sDateColName)) * 100 + Month(oDataSet.Tables(0).Rows(iRowNumber - 1).Item(sDateColName))) Then
                            PInserRowSubSum(oDataSet, sDateColName, iCurrentYM, oDataRowSubSum, iRowNumber, iColNumber, sAmtFormat)
                            Exit For
                        End If
                    End If
                End If
            End If
        Next iRowNumber
    End Sub


#End Region
End Class
