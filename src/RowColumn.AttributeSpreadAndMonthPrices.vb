' Reshapes bill and price tables for display. PAddAttWithBill2 and PAddAttWithBill3 turn each bill
' row into one row per matching entry in a separate attribute table. They split the bill's amount
' so the parts still add up to its JGridAmt. Both fill rows through PRowToRow and PMultiUnit, and
' Bill3 first reduces the entries with PGetUniqueValueBySingleCol. PAddGoodsGridPrice pivots
' per-month price rows into one JGridPrice_yyyymm column per month of a range, writing into a
' cloned DataSet.
Imports ClientDataManage
Imports UseControl
Imports SystemShare

Partial Public Class RowColumn

#Region "附件表"
    ''' <summary>
    ''' Returns a new table with the bill's columns plus attribute columns. Non-deleted bill rows
    ''' that have attribute entries become one row per entry; other bill rows are copied once.
    ''' </summary>
    Public Function PAddAttWithBill2(ByVal oBillDataTable As DataTable, _
                               ByVal oAttDataTable As DataTable) As DataTable
        Dim bFirstRow As Boolean = True
        Dim decAmt As Decimal
        Dim aAttRows() As DataRow
        Dim orow As DataRow = Nothing
        Dim dt1 As New DataTable
        ' The attribute columns go just before JGridQty and JAuxCode just before JBarCode, so they
        ' sit beside those columns. The Contains checks stop them being added twice.
        For Each oColumn As DataColumn In oBillDataTable.Columns
            Select Case oColumn.ColumnName
                Case "JGridQty"
                    If Not dt1.Columns.Contains("JAuxAttID1") Then
                        dt1.Columns.Add("JAuxAttID1", Type.GetType("System.Int32"))
                        dt1.Columns.Add("JClassCode1", Type.GetType("System.String"))
                        dt1.Columns.Add("JClassName1", Type.GetType("System.String"))


                        dt1.Columns.Add("JAuxAttID2", Type.GetType("System.Int32"))
                        dt1.Columns.Add("JClassCode2", Type.GetType("System.String"))
                        dt1.Columns.Add("JClassName2", Type.GetType("System.String"))
                    End If
                Case "JBarCode"
                    If Not dt1.Columns.Contains("JAuxCode") Then
                        dt1.Columns.Add("JAuxCode", Type.GetType("System.String"))
                    End If
                Case Else
            End Select
            dt1.Columns.Add(oColumn.ColumnName, oColumn.DataType)
        Next
        For Each oBillRow As DataRow In oBillDataTable.Rows
            If oBillRow.RowState <> DataRowState.Deleted Then
                ' A row with no JID is matched through its JGridOrderID and a row with a JID
                ' through its JOrderID; both are compared to the attribute table's JGridOrderID.
                ' The sort orders the split rows by class code 1, then JAttOrderID, then class
                ' code 2.
                If oBillRow("JID") Is DBNull.Value Then
                    aAttRows = oAttDataTable.Select("JGridOrderID= " & oBillRow("JGridOrderID") & _
                    " and JGoodsID=" & CStr(oBillRow("JGoodsID")), "JClassCode1,JAttOrderID,JClassCode2")
                Else
                    aAttRows = oAttDataTable.Select("JGridOrderID= " & oBillRow("JOrderID") & _
                    " and JGoodsID=" & CStr(oBillRow("JGoodsID")), "JClassCode1,JAttOrderID,JClassCode2")
                End If
                If aAttRows.Length > 0 Then
                    ' decAmt starts at the bill amount, and each split row's rounded amount is
                    ' subtracted from it, leaving only the rounding remainder.
                    decAmt = oBillRow("JGridAmt")
                    For ii As Integer = 0 To aAttRows.Length - 1
                        orow = dt1.NewRow
                        PRowToRow(oBillRow, orow, 0)
                        orow("JAuxAttID1") = aAttRows(ii)("JAuxAttID1")
                        orow("JClassCode1") = aAttRows(ii)("JClassCode1")
                        orow("JClassName1") = aAttRows(ii)("JClassName1")
                        orow("JAuxAttID2") = aAttRows(ii)("JAuxAttID2")
                        orow("JClassCode2") = aAttRows(ii)("JClassCode2")
                        orow("JClassName2") = aAttRows(ii)("JClassName2")

                        orow("JGridQty") = aAttRows(ii)("JAuxQty")
                        If orow.Table.Columns.Contains("JChkrQty") Then
                            orow("JChkrQty") = orow("JGridQty")
                        End If
                        orow("JGridPrice") = oBillRow("JGridPrice")
                        If dt1.Columns.Contains("JDiscRate") Then
                            orow("JDiscRate") = oBillRow("JDiscRate")
                            ' The discounted amount is rounded to two places for each split row;
                            ' JPreDiscAmt below keeps the undiscounted figure.
                            orow("JGridAmt") = Math.Round(oBillRow("JGridPrice") * orow("JGridQty") * oBillRow("JDiscRate"), 2)
                        Else
                            orow("JGridAmt") = Math.Round(oBillRow("JGridPrice") * orow("JGridQty"), 2)
                        End If
                        If dt1.Columns.Contains("JPreDiscAmt") Then
                            orow("JPreDiscAmt") = Math.Round(oBillRow("JGridPrice") * orow("JGridQty"), 2) '	特价合计
                        End If
                        If dt1.Columns.Contains("JPointSaleAmt") Then
                            ' JPointSalePrice was copied from the bill row by PRowToRow, so the
                            ' point-sale amount uses the bill's price with the split quantity.
                            orow("JPointSaleAmt") = Math.Round(orow("JPointSalePrice") * orow("JGridQty"), 2) '	点价销售金额
                        End If
                        decAmt = decAmt - orow("JGridAmt")
                        ' With automatic codes on, JAuxCode is the goods code plus both class
                        ' codes. When only one attribute ID is positive, the other code is
                        ' replaced by ClientPara.sSizeBit or sColorBit. When neither is positive,
                        ' the copied value is kept.
                        If ClientPara.bAutoAuxCode Then
                            If orow("JAuxAttID1") > 0 And orow("JAuxAttID2") > 0 Then
                                orow("JAuxCode") = orow("JGoodsCode") & orow("JClassCode1") & orow("JClassCode2")
                            ElseIf orow("JAuxAttID1") > 0 Then
                                orow("JAuxCode") = orow("JGoodsCode") & orow("JClassCode1") & ClientPara.sSizeBit
                            ElseIf orow("JAuxAttID2") > 0 Then
                                orow("JAuxCode") = orow("JGoodsCode") & ClientPara.sColorBit & orow("JClassCode2")
                            End If
                        End If

                        ' PMultiUnit reads the final quantity, so it must run after JGridQty is
                        ' set.
                        PMultiUnit(orow)
                        dt1.Rows.Add(orow)
                    Next
                    ' orow is the last split row, already added to dt1, and gets the remainder so
                    ' the parts sum to the bill's JGridAmt. For example, amount 10.00 at price
                    ' 3.3333 over three rows of quantity 1 gives 3.33 each, a remainder of 0.01,
                    ' and a last row of 3.34.
                    orow("JGridAmt") = orow("JGridAmt") + decAmt
                    decAmt = 0
                    bFirstRow = True
                Else
                    ' A bill row with no attribute entries is copied once with a blank first class
                    ' name and its own quantity.
                    orow = dt1.NewRow
                    PRowToRow(oBillRow, orow, 0)
                    orow("JClassName1") = ""
                    orow("JGridQty") = oBillRow("JGridQty")
                    If orow.Table.Columns.Contains("JChkrQty") Then
                        orow("JChkrQty") = orow("JGridQty")
                    End If
                    If dt1.Columns.Contains("JPointSaleAmt") Then
                        orow("JPointSaleAmt") = Math.Round(orow("JPointSalePrice") * orow("JGridQty"), 2) '	点价销售金额
                    End If
                    dt1.Rows.Add(orow)
                End If
            End If
        Next
        Return dt1
    End Function

    ''' <summary>
    ''' Works like PAddAttWithBill2, but gives one row per distinct first attribute and spreads the
    ''' second-attribute quantities across the columns JGridQty_1 to JGridQty_iSizeCount.
    ''' </summary>
    Public Function PAddAttWithBill3(ByVal oBillDataTable As DataTable, _
                               ByVal oAttDataTable As DataTable, ByVal oAuxRelationDT As DataTable, ByVal oGoodsDT As DataTable, ByVal iSizeCount As Integer) As DataTable
        Dim bFirstRow As Boolean = True
        Dim decAmt, decGridQty As Decimal
        Dim aAttRows(), aAttRowsAll() As DataRow
        Dim orow As DataRow = Nothing
        Dim dt1 As New DataTable
        For Each oColumn As DataColumn In oBillDataTable.Columns
            Select Case oColumn.ColumnName
                Case "JGridQty"
                    If Not dt1.Columns.Contains("JAuxAttID1") Then
                        dt1.Columns.Add("JAuxAttID1", Type.GetType("System.Int32"))
                        dt1.Columns.Add("JClassCode1", Type.GetType("System.String"))
                        dt1.Columns.Add("JClassName1", Type.GetType("System.String"))
                        ' The size columns are numbered 1 to iSizeCount. Each JColID from
                        ' oAuxRelationDT names one of them, so it must fall in that range.
                        For ii As Int32 = 1 To iSizeCount
                            dt1.Columns.Add("JGridQty_" & ii, Type.GetType("System.Decimal"))
                        Next
                    End If
                Case Else
            End Select
            dt1.Columns.Add(oColumn.ColumnName, oColumn.DataType)
        Next


        For Each oBillRow As DataRow In oBillDataTable.Rows
            If oBillRow.RowState <> DataRowState.Deleted Then
                If oBillRow("JID") Is DBNull.Value Then
                    aAttRows = oAttDataTable.Select("JGridOrderID=" & oBillRow("JGridOrderID") & _
                    " and JGoodsID=" & CStr(oBillRow("JGoodsID")), "JClassCode1")
                Else
                    aAttRows = oAttDataTable.Select("JGridOrderID=" & oBillRow("JOrderID") & _
                    " and JGoodsID=" & CStr(oBillRow("JGoodsID")), "JClassCode1")
                End If
                ' Keeps one entry per JAuxAttID1. The returned rows belong to a copied table and
                ' are only read here.
                aAttRows = PGetUniqueValueBySingleCol(aAttRows, "JAuxAttID1")
                If aAttRows.Length > 0 Then
                    decAmt = oBillRow("JGridAmt")
                    For Each oDataRow As DataRow In aAttRows
                        orow = dt1.NewRow
                        PRowToRow(oBillRow, orow, 0)
                        orow("JAuxAttID1") = oDataRow("JAuxAttID1")
                        orow("JClassCode1") = oDataRow("JClassCode1")
                        orow("JClassName1") = oDataRow("JClassName1")

                        ' Fetches every entry for this first attribute that has a positive second
                        ' attribute, across all second-attribute values.
                        aAttRowsAll = oAttDataTable.Select("JGridOrderID =" & oDataRow("JGridOrderID") & " and JGoodsID=" & CStr(oDataRow("JGoodsID")) & " and " & "JAuxAttID1" & "=" & oDataRow("JAuxAttID1") & " and " & "JAuxAttID2" & ">0")
                        If aAttRowsAll.Length > 0 Then
                            For Each aAttRowAll As DataRow In aAttRowsAll
                                ' The goods' JAuxClassID2 and the entry's JAuxAttID2 find the
                                ' relation row whose JColID picks the size column. An entry with
                                ' no match gets no size column but is still added to the total.
                                Dim oGoodsRow() As DataRow = oGoodsDT.Select("JID=" & CStr(oBillRow("JGoodsID")))
                                If oGoodsRow.Length > 0 Then
                                    Dim oClassRow() As DataRow = oAuxRelationDT.Select("JClassID=" & oGoodsRow(0)("JAuxClassID2") & " and JAuxAttID=" & CStr(aAttRowAll("JAuxAttID2")))
                                    If oClassRow.Length > 0 Then
                                        orow("JGridQty_" & CStr(oClassRow(0)("JColID"))) = aAttRowAll("JAuxQty")
                                    End If
                                End If
                                ' decGridQty is declared for the whole function, so it is reset to
                                ' 0 after each total; otherwise the next first attribute would
                                ' inherit it.
                                decGridQty = decGridQty + aAttRowAll("JAuxQty")
                            Next
                            orow("JGridQty") = decGridQty
                            decGridQty = 0
                        Else
                            ' When no entry has a second attribute, the representative entry's
                            ' JAuxQty is used directly.
                            orow("JGridQty") = oDataRow("JAuxQty")
                        End If
                        orow("JGridPrice") = oBillRow("JGridPrice")
                        If dt1.Columns.Contains("JDiscRate") Then
                            orow("JDiscRate") = oBillRow("JDiscRate")
                            orow("JGridAmt") = Math.Round(oBillRow("JGridPrice") * orow("JGridQty") * oBillRow("JDiscRate"), 2)
                        Else
                            orow("JGridAmt") = Math.Round(oBillRow("JGridPrice") * orow("JGridQty"), 2)
                        End If
                        If dt1.Columns.Contains("JPreDiscAmt") Then
                            orow("JPreDiscAmt") = Math.Round(oBillRow("JGridPrice") * orow("JGridQty"), 2) '	特价合计
                        End If
                        decAmt = decAmt - orow("JGridAmt")
                        PMultiUnit(orow)
                        dt1.Rows.Add(orow)
                    Next
                    ' Same remainder handling as in PAddAttWithBill2: the last row added for this
                    ' bill row absorbs the rounding difference.
                    orow("JGridAmt") = orow("JGridAmt") + decAmt
                    decAmt = 0
                    bFirstRow = True
                Else
                    ' This path adds a single row with JAuxAttID1 set to 0 and a blank first class
                    ' name.
                    orow = dt1.NewRow
                    PRowToRow(oRow, orow, 0)
                    'JAuxAttID=0,和null视为一样，但再datatable中使用找不到，应为0
                    orow("JAuxAttID1") = 0
                    orow("JClassName1") = ""
                    orow("JGridQty") = oRow("JGridQty")
                    dt1.Rows.Add(orow)
                End If
            End If
        Next
        Return dt1
    End Function
#End Region

    ''' <summary>
    ''' Writes a multi-unit quantity text into JMultiUnitText. It does nothing unless the row's
    ''' table has a JTransRate column.
    ''' </summary>
    Private Sub PMultiUnit(ByVal oCurrRow As DataRow)
        Dim decGridQty As Decimal
        Dim oClientData As New ClientData
        Dim oSystemLogic As New SystemShare.SystemLogic
        If oCurrRow.Table.Columns.Contains("JTransRate") = False Then
            Exit Sub
        End If
        ' Reads the goods' units from VGoodsMultiUnit ordered by JTransRate, which means one
        ' database call for each row processed.
        Dim oUnitDS As DataSet = oClientData.PSelectByOrderFields("VGoodsMultiUnit", " * ", " where JGoodsID=" & oCurrRow("JGoodsID"), "  order by JTransRate")
        ' The quantity comes from the first column present among JGridQty, JStockQty and JAuxQty.
        ' If none is present it stays 0.
        If oCurrRow.Table.Columns.Contains("JGridQty") Then
            decGridQty = oCurrRow("JGridQty")
        ElseIf oCurrRow.Table.Columns.Contains("JStockQty") Then
            decGridQty = oCurrRow("JStockQty")
        ElseIf oCurrRow.Table.Columns.Contains("JAuxQty") Then
            decGridQty = oCurrRow("JAuxQty")
        End If
        Dim sMultiUnitText As String = ""
        If Not oUnitDS Is Nothing AndAlso oUnitDS.Tables.Count > 0 Then
            ' If no table comes back, an empty text is written.
            sMultiUnitText = oSystemLogic.PReurnMultiQty(decGridQty, oUnitDS.Tables(0).Select, ClientPara.sQtyDecBit)
        End If
        If oCurrRow.Table.Columns.Contains("JMultiUnitText") Then
            oCurrRow("JMultiUnitText") = sMultiUnitText
        End If
    End Sub

    ''' <summary>
    ''' Expands per-month price rows into one row set per goods, with a price column for each month
    ''' between the two yyyymm bounds.
    ''' </summary>
    Public Function PAddGoodsGridPrice(ByVal oGridDS As DataSet, ByVal iFirstDate As Integer, ByVal iLastDate As Integer) As DataSet
        Dim oNewGridDS As DataSet = oGridDS.Clone
        Dim i, j, iFirstYear, iFirstMonth, iLastYear, iLastMonth, iSep, iRowCount As Integer
        ' In VB, / is floating division and the result is rounded to Integer. With months 1 to 12
        ' the fraction is at most .12, so the result is the year.
        iFirstYear = iFirstDate / 100
        iFirstMonth = iFirstDate Mod 100
        iLastYear = iLastDate / 100
        iLastMonth = iLastDate Mod 100
        ' Counts months inclusively. For 202311 to 202402: 2 + 0 + 2 = 4. Within one year, 202303
        ' to 202305 gives 10 - 12 + 5 = 3.
        iSep = 12 - iFirstMonth + 1 + (iLastYear - iFirstYear - 1) * 12 + iLastMonth
        Dim iTempYear As Integer = iFirstYear
        Dim iTempMonth As Integer = iFirstMonth
        Dim sColName As String
        For j = 1 To iSep
            sColName = "JGridPrice_" & iTempYear * 100 + iTempMonth
            oNewGridDS.Tables(0).Columns.Add(New DataColumn(sColName, Type.GetType("System.Decimal")))
            ' Month 12 wraps to January of the next year. The loop below steps the same way so its
            ' column names match these.
            If iTempMonth Mod 12 = 0 Then
                iTempYear += 1
                iTempMonth = 1
            Else
                iTempMonth += 1
            End If
        Next

        Dim oRows() As DataRow = oGridDS.Tables(0).Select
        Dim oRowsGoods() As DataRow = PGetUniqueValueBySingleCol(oRows, "JGoodsID")
        Dim oRowsPrice() As DataRow
        For Each oGoodsRow As DataRow In oRowsGoods
            ' Sorting JRowCount in descending order puts the largest count first, and that count
            ' sets how many output rows the goods gets. The goods row itself matches this filter,
            ' so iRowCount is set anew for each goods.
            oRowsPrice = oGridDS.Tables(0).Select("JGoodsID =" & oGoodsRow("JGoodsID"), "JRowCount desc")
            If oRowsPrice.Length > 0 Then
                iRowCount = oRowsPrice(0)("JRowCount")
            End If
            For i = 0 To iRowCount - 1
                Dim oNewRow As DataRow = oNewGridDS.Tables(0).NewRow
                ' Each copy starts from the goods row's values; the added month columns come after
                ' the source columns and stay null until filled.
                oNewRow.ItemArray = oGoodsRow.ItemArray
                oNewGridDS.Tables(0).Rows.Add(oNewRow)
            Next
            oRows = oNewGridDS.Tables(0).Select("JGoodsID =" & oGoodsRow("JGoodsID"))
            iTempYear = iFirstYear
            iTempMonth = iFirstMonth
            For j = 1 To iSep
                sColName = "JGridPrice_" & iTempYear * 100 + iTempMonth
                oRowsPrice = oGridDS.Tables(0).Select("JGoodsID =" & oGoodsRow("JGoodsID") & " and JYear =" & iTempYear & "and JMonth =" & iTempMonth)
                ' The i-th price row of a month goes into the i-th output row. A month with more
                ' price rows than copies is skipped entirely.
                If oRowsPrice.Length > 0 And oRows.Length >= oRowsPrice.Length Then
                    For i = 0 To oRowsPrice.Length - 1
                        oRows(i)(sColName) = oRowsPrice(i)("JGridPrice")
                    Next
                End If
                If iTempMonth Mod 12 = 0 Then
                    iTempYear += 1
                    iTempMonth = 1
                Else
                    iTempMonth += 1
                End If
            Next
        Next
        Return oNewGridDS
    End Function

    Private Function PGetMaxRow(ByVal oDataRow() As DataRow, ByVal sColName As String) As Integer

    End Function

    ''' <summary>
    ''' Returns one row per distinct value of sColName, taken from a merged copy of the rows. An
    ''' empty array is returned unchanged.
    ''' </summary>
    Public Function PGetUniqueValueBySingleCol(ByVal oDataRow() As DataRow, _
                                           ByVal sColName As String) As DataRow()
        Dim oDS As New DataSet
        Dim ivalue As Integer
        If oDataRow.Length = 0 Then
            Return oDataRow
        Else
            oDS.Merge(oDataRow)
            Do While (True)
                ivalue = -1
                ' Rows are scanned in sorted order, and a row whose value equals the previous one
                ' is removed. Removal changes the table, so the scan restarts from the top,
                ' costing a full rescan for each duplicate.
                For Each oRow As DataRow In oDS.Tables(0).Select("", sColName)
                    If oRow(sColName) = ivalue Then
                        oDS.Tables(0).Rows.Remove(oRow)
                        Continue Do
                    End If
                    ivalue = oRow(sColName)
                Next
                Exit Do
            Loop
            Return oDS.Tables(0).Select
        End If
    End Function

    ''' <summary>
    ''' Copies every column the two tables share by name. Target columns missing from the source
    ''' keep their values.
    ''' </summary>
    Public Sub PRowToRow(ByVal oSourceDataRow As DataRow, ByRef oTargetDataRow As DataRow)
        For Each oColumn As DataColumn In oTargetDataRow.Table.Columns
            If oSourceDataRow.Table.Columns.Contains(oColumn.ColumnName) Then
                oTargetDataRow(oColumn.ColumnName) = oSourceDataRow(oColumn.ColumnName)
            End If
        Next
    End Sub

    '-----------复制DATAROW 的列（后台编辑单据处理需要）-------------
    '参数： oSourceDataRow:原行数据 
    '       oTargetDataRow:目的行数据   iRowMark:复制数据标示
    '               IRowMark:=0 :完全复制
    '                        =1 :只复制商品信息
    '                        =2: 不复制商品信息（保留原商品）
    '------------------------------------------------------------------
    Public Sub PRowToRow(ByVal oSourceDataRow As DataRow, ByRef oTargetDataRow As DataRow, ByVal iRowMark As Integer)
        ' Only columns present in both tables are touched. An iRowMark other than 0, 1 or 2 copies
        ' nothing.
        For Each oColumn As DataColumn In oTargetDataRow.Table.Columns
            If oSourceDataRow.Table.Columns.Contains(oColumn.ColumnName) Then
                Select Case iRowMark
                    Case 0
                        oTargetDataRow(oColumn.ColumnName) = oSourceDataRow(oColumn.ColumnName)
                    Case 1
                        Select Case oColumn.ColumnName
                            Case "JGoodsCode", "JGoodsName", "JModel", "JUnit"
                                oTargetDataRow(oColumn.ColumnName) = oSourceDataRow(oColumn.ColumnName)
                            Case Else
                                'Do nothing
                        End Select
                    Case 2
                        Select Case oColumn.ColumnName
                            Case "JGoodsCode", "JGoodsName", "JModel", "JUnit"
                            Case Else
                                oTargetDataRow(oColumn.ColumnName) = oSourceDataRow(oColumn.ColumnName)
                        End Select
                    Case Else
                End Select
            End If
        Next
    End Sub

End Class
