' Turns bill and attribute DataTables into print-ready layouts. Two subtotal routines walk a table
' already ordered by a grouping column. Wherever that column's value changes, they insert a row
' marked "小计" and fill it with the sums of the group's Qty/Amt columns. Two expansion functions
' rebuild a bill table so each bill line becomes one row per first-axis attribute value, with one
' JGridQty_<id> column per second-axis attribute value. They also spread the line amount over
' those rows. Both expansion functions use PRowToRow to copy bill fields and
' PGetUniqueValueBySingleCol on the attribute rows, and the second also calls PMultiUnit.
Partial Public Class RowColumn
    '--------------- by column 
    Public Sub PSubSumByColumn(ByRef oDataTable As DataTable, ByVal sColName As String)
        Dim dSubToalAmt As Decimal
        Dim i, iStartRow, iEndRow, l As Integer
        Dim oNewRow As DataRow
        Dim iColCount As Integer = oDataTable.Columns.Count

NextGroup:
        ' A VB For evaluates its upper bound once, so after each insertion the loop is restarted
        ' through GoTo to pick up the new row count, resuming after the new subtotal row.
        For i = iStartRow To oDataTable.Rows.Count - 2
            If IIf(IsDBNull(oDataTable.Rows(i + 1)(sColName)), "", oDataTable.Rows(i + 1)(sColName)) <> IIf(IsDBNull(oDataTable.Rows(i)(sColName)), "", oDataTable.Rows(i)(sColName)) Then
                iEndRow = i
                oNewRow = oDataTable.NewRow
                ' Example: values A,A,B. At i=1 the B row differs, so iEndRow=1 and a subtotal row
                ' goes in at index 2, pushing B to index 3.
                oDataTable.Rows.InsertAt(oNewRow, iEndRow + 1)
                oDataTable.Rows(iEndRow + 1)(sColName) = "小计"

                Dim sColName1 As String
                For k As Integer = 0 To iColCount - 1

                    sColName1 = oDataTable.Columns(k).ColumnName

                    If sColName1 Like "*Qty" Or sColName1 Like "*Amt" Then
                        ' When this loop ends, l equals iEndRow+1, which is the inserted subtotal
                        ' row, so the write below lands there; for A,A,B the sum of rows 0..1 goes
                        ' into row 2.
                        For l = iStartRow To iEndRow
                            If IsDBNull(oDataTable.Rows(l).Item(k)) = False Then
                                dSubToalAmt += oDataTable.Rows(l).Item(k)
                            End If
                        Next
                        oDataTable.Rows(l).Item(k) = dSubToalAmt
                        ' Reset so the next column's total does not carry this one's sum.
                        dSubToalAmt = 0
                    End If
                Next
                ' Skips the subtotal row itself; for A,A,B the scan restarts at index 3.
                iStartRow = iEndRow + 2
                GoTo NextGroup
            End If
        Next
    End Sub

    ''' <summary>
    ''' Groups the same way as PSubSumByColumn, with three differences. An empty separator row
    ''' follows each subtotal row. Columns match when Qty or Amt appears anywhere in the name. The
    ''' final group also gets a subtotal after the scan.
    ''' </summary>
    Public Sub PSubSumByColumn2(ByRef oDataTable As DataTable, ByVal sColName As String)
        Dim dSubToalAmt As Decimal
        Dim i, iStartRow, iEndRow, l As Integer
        Dim oNewRow As DataRow
        Dim iColCount As Integer = oDataTable.Columns.Count

NextGroup:
        For i = iStartRow To oDataTable.Rows.Count - 2
            If IIf(IsDBNull(oDataTable.Rows(i + 1)(sColName)), "", oDataTable.Rows(i + 1)(sColName)) <> IIf(IsDBNull(oDataTable.Rows(i)(sColName)), "", oDataTable.Rows(i)(sColName)) Then
                iEndRow = i
                oNewRow = oDataTable.NewRow
                oDataTable.Rows.InsertAt(oNewRow, iEndRow + 1)
                oDataTable.Rows(iEndRow + 1)(sColName) = "小计"

                oNewRow = oDataTable.NewRow
                ' The blank row separates groups visually and shifts later rows by two instead of
                ' one.
                oDataTable.Rows.InsertAt(oNewRow, iEndRow + 2)

                Dim sColName1 As String
                For k As Integer = 0 To iColCount - 1

                    sColName1 = oDataTable.Columns(k).ColumnName

                    If sColName1 Like "*Qty*" Or sColName1 Like "*Amt*" Then
                        For l = iStartRow To iEndRow
                            If IsDBNull(oDataTable.Rows(l).Item(k)) = False Then
                                dSubToalAmt += oDataTable.Rows(l).Item(k)
                            End If
                        Next
                        oDataTable.Rows(l).Item(k) = dSubToalAmt
                        dSubToalAmt = 0
                    End If
                Next
                ' Skips both the subtotal and the blank row. Example A,A,B,B: after the first
                ' split the rows are A,A,S,blank,B,B, so the scan resumes at index 4.
                iStartRow = iEndRow + 3
                GoTo NextGroup
            End If
        Next
        ' After a For loop that ran, i is one past the last value visited. For A,A,S,blank,B,B the
        ' loop ran only i=4 and left i=5, the last B row, which closes the final group.
        If oDataTable.Rows.Count > 0 Then
            ' The marker check keeps a second subtotal from being added when the last row already
            ' is one.
            If IIf(IsDBNull(oDataTable.Rows(i)(sColName)), "", oDataTable.Rows(i)(sColName)) <> "小计" Then
                iEndRow = i
                oNewRow = oDataTable.NewRow
                oDataTable.Rows.InsertAt(oNewRow, iEndRow + 1)
                oDataTable.Rows(iEndRow + 1)(sColName) = "小计"

                oNewRow = oDataTable.NewRow
                oDataTable.Rows.InsertAt(oNewRow, iEndRow + 2)

                Dim sColName1 As String
                For k As Integer = 0 To iColCount - 1

                    sColName1 = oDataTable.Columns(k).ColumnName

                    If sColName1 Like "*Qty*" Or sColName1 Like "*Amt*" Then
                        ' iStartRow still points at the first row of the last group, so in the
                        ' example rows 4..5 are summed, and through the exit value of l the total
                        ' lands in row 6.
                        For l = iStartRow To iEndRow
                            If IsDBNull(oDataTable.Rows(l).Item(k)) = False Then
                                dSubToalAmt += oDataTable.Rows(l).Item(k)
                            End If
                        Next
                        oDataTable.Rows(l).Item(k) = dSubToalAmt
                        dSubToalAmt = 0
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' With iPrintFormat 0 the bill line amount is redistributed over the expanded rows. With 1,
    ''' amounts stay as copied, and each line is followed by a "小计" row and then a blank row.
    ''' </summary>
    Function PAddAttWithBill(ByVal oBillDataTable As DataTable, ByVal oAttDataTable As DataTable, ByVal iPrintFormat As Integer) As DataTable
        Dim bIsFrist As Boolean = True
        Dim dAmtTemp, dQtyTemp As Decimal
        Dim oAttRowArr(), oAttRowArr1() As DataRow
        Dim oNewRow, oAttRow As DataRow
        Dim oAttDataTable1 As DataTable = Nothing

        bIsFrist = True
        oAttDataTable1 = New DataTable

        '刷选属性数据表
        oAttRowArr1 = oAttDataTable.Select("JAuxAttID2>0", "JClassCode2")
        ' The JAuxAttID2 values surviving here, in JClassCode2 order, decide which JGridQty_<id>
        ' columns exist and their order.
        oAttRowArr1 = PGetUniqueValueBySingleCol(oAttRowArr1, "JAuxAttID2")

        ' Copies every bill column in order. Just before JGridQty it inserts the first-attribute
        ' id, code and name columns and then the per-attribute quantity columns, so they sit next
        ' to the quantity.
        For Each oColumn As DataColumn In oBillDataTable.Columns
            If oColumn.ColumnName = "JGridQty" Then
                oAttDataTable1.Columns.Add("JAuxAttID1", System.Type.GetType("System.Int32"))
                oAttDataTable1.Columns.Add("JClassCode1", System.Type.GetType("System.String"))
                oAttDataTable1.Columns.Add("JClassName1", System.Type.GetType("System.String"))
                For Each oAttRow In oAttRowArr1
                    oAttDataTable1.Columns.Add("JGridQty_" & oAttRow("JAuxAttID2"), System.Type.GetType("System.Decimal"))
                Next
            End If
            oAttDataTable1.Columns.Add(oColumn.ColumnName, oColumn.DataType)
        Next

        For Each oRow As DataRow In oBillDataTable.Rows
            '有属性记录
            If oRow.RowState <> DataRowState.Deleted Then
                ' Attribute rows for this goods, sorted by JClassCode1 and passed through
                ' PGetUniqueValueBySingleCol on JAuxAttID1, give one output row each.
                oAttRowArr = oAttDataTable.Select("JGoodsID=" & CStr(oRow("JGoodsID")), "JClassCode1")
                oAttRowArr = PGetUniqueValueBySingleCol(oAttRowArr, "JAuxAttID1")
                If oAttRowArr.Length > 0 Then
                    ' dAmtTemp starts at the bill amount, and each expanded row's rounded amount
                    ' is subtracted from it, leaving the rounding remainder.
                    dAmtTemp = oRow("JGridAmt")
                    For Each oAttRow1 As DataRow In oAttRowArr
                        oNewRow = oAttDataTable1.NewRow
                        ' Only the first expanded row of a bill line gets the bill fields through
                        ' PRowToRow. Later rows carry just attribute, quantity and amount, so
                        ' repeated fields print once.
                        If bIsFrist Then
                            Select Case iPrintFormat
                                Case 0 '订单
                                    PRowToRow(oRow, oNewRow, 0)
                                Case 1 '送货单
                                    PRowToRow(oRow, oNewRow, 1)
                            End Select
                            bIsFrist = False
                        End If
                        oNewRow("JAuxAttID1") = oAttRow1("JAuxAttID1")
                        oNewRow("JClassCode1") = oAttRow1("JClassCode1")
                        oNewRow("JClassName1") = oAttRow1("JClassName1")

                        ' The rows for this goods and first-attribute value that have a second
                        ' attribute fill the per-column quantities, and their total becomes
                        ' JGridQty. With none, the grouping row's own JAuxQty is used.
                        oAttRowArr1 = oAttDataTable.Select("JGoodsID=" & CStr(oAttRow1("JGoodsID")) & " and JAuxAttID1=" & oAttRow1("JAuxAttID1") & " and JAuxAttID2>0")
                        If oAttRowArr1.Length > 0 Then
                            For Each oAttRow In oAttRowArr1
                                oNewRow("JGridQty_" & oAttRow("JAuxAttID2")) = oAttRow("JAuxQty")
                                dQtyTemp += oAttRow("JAuxQty")
                            Next
                            oNewRow("JGridQty") = dQtyTemp
                            dQtyTemp = 0
                        Else
                            oNewRow("JGridQty") = oAttRow1("JAuxQty")
                        End If
                        If iPrintFormat = 0 Then
                            ' Each row is rounded to two places on its own, which is why a
                            ' remainder can be left over.
                            oNewRow("JGridAmt") = Math.Round(oRow("JGridPrice") * oNewRow("JGridQty") * oRow("JDiscRate"), 2)
                            dAmtTemp -= oNewRow("JGridAmt")
                        End If
                        oAttDataTable1.Rows.Add(oNewRow)
                    Next

                    If iPrintFormat = 0 Then
                        ' oNewRow still refers to the last row added, so the remainder goes onto
                        ' it and the row amounts add up to the bill amount. Example: a bill of
                        ' 10.00 split into three rows of 3.33 leaves 0.01, making the last row
                        ' 3.34.
                        oNewRow("JGridAmt") += dAmtTemp
                        dAmtTemp = 0
                    ElseIf iPrintFormat = 1 Then
                        oNewRow = oAttDataTable1.NewRow
                        ' The summary row is filled through PRowToRow mode 2 and gets the bill's
                        ' JUnit and the "小计" goods name.
                        PRowToRow(oRow, oNewRow, 2)
                        oNewRow("JUnit") = oRow("JUnit")
                        oNewRow("JGoodsName") = "小计"
                        oAttDataTable1.Rows.Add(oNewRow)
                    End If
                    ' Reset so the next bill line's first row gets its fields copied again.
                    bIsFrist = True
                    '无属性记录
                Else
                    ' A line without attribute rows passes through as one row with attribute id 0,
                    ' a blank class name and the bill quantity.
                    oNewRow = oAttDataTable1.NewRow
                    Select Case iPrintFormat
                        Case 0 '订单
                            PRowToRow(oRow, oNewRow, 0)
                        Case 1 '送货单
                            PRowToRow(oRow, oNewRow, 1)
                    End Select
                    oNewRow("JAuxAttID1") = 0
                    oNewRow("JClassName1") = ""
                    oNewRow("JGridQty") = oRow("JGridQty")

                    oAttDataTable1.Rows.Add(oNewRow)
                    If iPrintFormat = 1 Then
                        oNewRow = oAttDataTable1.NewRow
                        PRowToRow(oRow, oNewRow, 2)
                        oNewRow("JUnit") = oRow("JUnit")
                        oNewRow("JGoodsName") = "小计"
                        oAttDataTable1.Rows.Add(oNewRow)
                    End If
                End If

                ' Delivery layout adds an empty row after every bill line, with or without
                ' attributes.
                If iPrintFormat = 1 Then
                    oNewRow = oAttDataTable1.NewRow
                    oAttDataTable1.Rows.Add(oNewRow)
                End If
            End If
        Next

        Return oAttDataTable1
    End Function

    ''' <summary>
    ''' iPrintFormatID picks which attribute forms the rows and which forms the quantity columns: 1
    ''' puts attribute 1 in rows and attribute 2 in columns, 2 swaps them. bMultiUnit makes the
    ''' quantity columns strings holding multi-unit text. Unlike PAddAttWithBill, every expanded row
    ''' gets the full bill fields, and the amount is always redistributed.
    ''' </summary>
    Function PAddAttWithBill1(ByVal oBillDataTable As DataTable, ByVal oAttDataTable As DataTable, ByVal iPrintFormatID As Integer, Optional ByVal bMultiUnit As Boolean = False) As DataTable
        Dim bIsFrist As Boolean = True
        Dim dAmtTemp, dQtyTemp As Decimal
        Dim oAttRowArr(), oAttRowArr1() As DataRow
        Dim oNewRow, oAttRow As DataRow
        Dim oAttDataTable1 As DataTable = Nothing
        Dim sAttFieldID1, sAttFieldID2, sAttFieldCode1, sAttFieldCode2 As String
        Dim sAttFieldName1, sAttFieldName2 As String
        Dim sSort$ = Nothing

        bIsFrist = True
        sAttFieldID1 = Nothing
        sAttFieldCode1 = Nothing
        sAttFieldName1 = Nothing
        sAttFieldID2 = Nothing
        oAttDataTable1 = New DataTable

        Select Case iPrintFormatID
            Case 1 '属性列 颜色
                sAttFieldID1 = "JAuxAttID1"
                sAttFieldID2 = "JAuxAttID2"
                sAttFieldCode1 = "JClassCode1"
                sAttFieldCode2 = "JClassCode2"
                sAttFieldName1 = "JClassName1"
                sAttFieldName2 = "JClassName2"
                sSort = "JAttOrderID,JClassCode2"
            Case 2 '颜色列  属性
                sAttFieldID1 = "JAuxAttID2"
                sAttFieldID2 = "JAuxAttID1"
                sAttFieldCode1 = "JClassCode2"
                sAttFieldCode2 = "JClassCode1"
                sAttFieldName1 = "JClassName2"
                sAttFieldName2 = "JClassName1"
                sSort = "JClassCode1"
        End Select

        '刷选属性数据表
        oAttRowArr1 = oAttDataTable.Select(sAttFieldID2 & ">0", sSort)
        oAttRowArr1 = PGetUniqueValueBySingleCol(oAttRowArr1, sAttFieldID2)

        For Each oColumn As DataColumn In oBillDataTable.Columns
            If oColumn.ColumnName = "JGridQty" Then
                ' The Contains checks avoid the exception Columns.Add raises for a duplicate
                ' column name.
                If oAttDataTable1.Columns.Contains(sAttFieldID1) = False Then
                    oAttDataTable1.Columns.Add(sAttFieldID1, System.Type.GetType("System.Int32"))
                    oAttDataTable1.Columns.Add(sAttFieldCode1, System.Type.GetType("System.String"))
                    oAttDataTable1.Columns.Add(sAttFieldName1, System.Type.GetType("System.String"))
                End If

                For Each oAttRow In oAttRowArr1
                    If bMultiUnit Then
                        If oAttDataTable1.Columns.Contains("JGridQty_" & oAttRow(sAttFieldID2)) = False Then
                            oAttDataTable1.Columns.Add("JGridQty_" & oAttRow(sAttFieldID2), System.Type.GetType("System.String"))
                        End If
                    Else
                        If oAttDataTable1.Columns.Contains("JGridQty_" & oAttRow(sAttFieldID2)) = False Then
                            oAttDataTable1.Columns.Add("JGridQty_" & oAttRow(sAttFieldID2), System.Type.GetType("System.Decimal"))
                        End If
                    End If
                Next
            End If
            oAttDataTable1.Columns.Add(oColumn.ColumnName, oColumn.DataType)
        Next

        For Each oRow As DataRow In oBillDataTable.Rows
            If oRow.RowState <> DataRowState.Deleted Then
                '有属性记录
                If oRow("JID") Is DBNull.Value Then
                    ' A bill row without JID is matched to attribute rows through its
                    ' JGridOrderID, otherwise through JOrderID. Both are compared with the
                    ' attribute table's JGridOrderID.
                    oAttRowArr = oAttDataTable.Select("JGridOrderID =" & oRow("JGridOrderID") & " and JGoodsID=" & CStr(oRow("JGoodsID")), sAttFieldCode1)
                Else
                    oAttRowArr = oAttDataTable.Select("JGridOrderID =" & oRow("JOrderID") & " and JGoodsID=" & CStr(oRow("JGoodsID")), sAttFieldCode1)
                End If
                oAttRowArr = PGetUniqueValueBySingleCol(oAttRowArr, sAttFieldID1)
                If oAttRowArr.Length > 0 Then
                    dAmtTemp = oRow("JGridAmt")
                    For Each oAttRow1 As DataRow In oAttRowArr
                        oNewRow = oAttDataTable1.NewRow
                        PRowToRow(oRow, oNewRow, 0)
                        oNewRow(sAttFieldID1) = oAttRow1(sAttFieldID1)
                        oNewRow(sAttFieldCode1) = oAttRow1(sAttFieldCode1)
                        oNewRow(sAttFieldName1) = oAttRow1(sAttFieldName1)
                        If bMultiUnit Then
                            ' The two columns are added to the source attribute table so
                            ' PMultiUnit can be called on its rows below and the text read back
                            ' from JMultiUnitText.
                            If oAttDataTable.Columns.Contains("JMultiUnitText") = False Then
                                oAttDataTable.Columns.Add("JMultiUnitText", System.Type.GetType("System.String"))
                            End If
                            If oAttDataTable.Columns.Contains("JTransRate") = False Then
                                oAttDataTable.Columns.Add("JTransRate", System.Type.GetType("System.Decimal"))
                            End If
                        End If
                        ' Also narrowed by order id, so the same goods on two bill lines keeps
                        ' separate quantities.
                        oAttRowArr1 = oAttDataTable.Select(" JGridOrderID=" & oAttRow1("JGridOrderID") & " and JGoodsID=" & CStr(oAttRow1("JGoodsID")) & " and " & sAttFieldID1 & "=" & oAttRow1(sAttFieldID1) & " and " & sAttFieldID2 & ">0")
                        If oAttRowArr1.Length > 0 Then
                            For Each oAttRow In oAttRowArr1
                                If bMultiUnit Then
                                    PMultiUnit(oAttRow)
                                    oNewRow("JGridQty_" & oAttRow(sAttFieldID2)) = oAttRow("JMultiUnitText")
                                Else
                                    oNewRow("JGridQty_" & oAttRow(sAttFieldID2)) = oAttRow("JAuxQty")
                                End If
                                ' The total always comes from JAuxQty, so JGridQty stays numeric
                                ' even when the cells hold multi-unit text.
                                dQtyTemp += oAttRow("JAuxQty")
                            Next
                            oNewRow("JGridQty") = dQtyTemp
                            dQtyTemp = 0
                        Else
                            oNewRow("JGridQty") = oAttRow1("JAuxQty")
                        End If

                        If oNewRow.Table.Columns.Contains("JChkrQty") Then
                            oNewRow("JChkrQty") = oNewRow("JGridQty")
                        End If
                        oNewRow("JGridPrice") = oRow("JGridPrice")
                        ' The discount factor applies only when the output has a JDiscRate column,
                        ' while JPreDiscAmt keeps the undiscounted price times quantity.
                        If oAttDataTable1.Columns.Contains("JDiscRate") Then
                            oNewRow("JDiscRate") = oRow("JDiscRate")
                            oNewRow("JGridAmt") = Math.Round(oRow("JGridPrice") * oNewRow("JGridQty") * oRow("JDiscRate"), 2)
                        Else
                            oNewRow("JGridAmt") = Math.Round(oRow("JGridPrice") * oNewRow("JGridQty"), 2)
                        End If

                        If oAttDataTable1.Columns.Contains("JPreDiscAmt") Then
                            oNewRow("JPreDiscAmt") = Math.Round(oRow("JGridPrice") * oNewRow("JGridQty"), 2)
                        End If
                        If oAttDataTable1.Columns.Contains("JPointSaleAmt") Then
                            oNewRow("JPointSaleAmt") = Math.Round(oRow("JPointSalePrice") * oNewRow("JGridQty"), 2)
                        End If

                        dAmtTemp = dAmtTemp - oNewRow("JGridAmt")
                        ' Called on every output row, whatever bMultiUnit is.
                        PMultiUnit(oNewRow)

                        If bMultiUnit Then
                            ' Select sees only rows already added, not oNewRow. So the first row
                            ' of each goods keeps its name and later rows of that goods get an
                            ' empty one. A nonzero count converts to True here.
                            If oAttDataTable1.Rows.Count Then
                                '同型号同颜色时，只显示一行，其他行商品名为空
                                If Not (oAttDataTable1.Select("JGoodsID=" & oNewRow("JGoodsID")).Length = 0) Then
                                    oNewRow("JGoodsName") = ""
                                End If
                            End If
                        End If
                        oAttDataTable1.Rows.Add(oNewRow)
                    Next

                    ' As in PAddAttWithBill, the last added row absorbs the rounding difference so
                    ' row amounts total the bill amount.
                    oNewRow("JGridAmt") += dAmtTemp
                    dAmtTemp = 0
                    bIsFrist = True
                    '无属性记录
                Else
                    ' A line without attribute rows becomes one row with attribute id 0, a blank
                    ' name and the bill quantity; JChkrQty and JPointSaleAmt follow it when
                    ' present.
                    oNewRow = oAttDataTable1.NewRow
                    PRowToRow(oRow, oNewRow, 0)
                    oNewRow(sAttFieldID1) = 0
                    oNewRow(sAttFieldName1) = ""
                    oNewRow("JGridQty") = oRow("JGridQty")
                    If oNewRow.Table.Columns.Contains("JChkrQty") Then
                        oNewRow("JChkrQty") = oNewRow("JGridQty")
                    End If

                    If oAttDataTable1.Columns.Contains("JPointSaleAmt") Then
                        oNewRow("JPointSaleAmt") = Math.Round(oRow("JPointSalePrice") * oNewRow("JGridQty"), 2)
                    End If
                    oAttDataTable1.Rows.Add(oNewRow)
                End If
            End If
        Next
        Return oAttDataTable1
    End Function


End Class
