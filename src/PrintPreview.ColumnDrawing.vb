' Draws parts of a printed bill page for the print preview dialog, and works out how the body
' columns fit across it. The prepayment block is placed from layout rows in oTopBottomDataSet,
' scaled by iChangeSize. The two cell-drawing methods read each cell's field name and alignment
' from layout rows in oBodyDataSet and its value from VBillDataView. While they draw, they format
' the value by field name and add it to the page-total fields that other methods of the class
' print. The two width helpers walk the same layout rows in order, so their results depend on the
' column order in oBodyDataSet.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports ClientDataManage
Imports UseControlLibrary.CommonControlLibrary

Partial Public Class PrintPreview
    Inherits PrintPreviewDialog

    '金额求合所跨列数


    ''' <summary>
    ''' 画预付款金额
    ''' </summary>
    ''' <param name="e"></param>
    Private Sub PDrawingPreCollectAmt(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim sPrintString As String = Nothing
        ' The font is created once for the whole method and disposed when the Using block ends, so
        ' every string below shares it.
        Using fFont As New System.Drawing.Font("宋体", 10, System.Drawing.GraphicsUnit.Point)
        Dim ixLocation As Int32, iyLocation As Int32, ixPos As Int32
        Dim oRows() As DataRow

        ' Only a layout row with JIsPrint=1 turns the block on. It also needs at least one
        ' prepayment row, or neither the label nor the payment lines are drawn.
        oRows = Me.oTopBottomDataSet.Tables(0).Select("JIsPrint=1 and JFieldName ='JPreCollectAmt'")
        If oRows.Length > 0 AndAlso Me.oPreCollectDataSet IsNot Nothing AndAlso Me.oPreCollectDataSet.Tables(0).Rows.Count > 0 Then
            sPrintString = oRows(0)("JCustomName")
            ' Layout coordinates are stored unscaled and multiplied by iChangeSize here, the same
            ' way as for the balance label below.
            ixLocation = oRows(0)("JxLocation") * iChangeSize
            iyLocation = oRows(0)("JyLocation") * iChangeSize
            Me.oPrint.PDrawStringLeft(e, sPrintString, fFont, 0, 0, ixLocation, iyLocation, False)

            ' Payment text starts 2 units after the label. For example, a label at x=100 that is
            ' 60 wide puts the text at x=162.
            ixLocation = ixLocation + Me.oPrint.PWidth(e, sPrintString, fFont) + 2
            ' ixPos keeps the text column's left edge so that each new line can return to it.
            ixPos = ixLocation
            ' For bill type 1201 with a non-blank order code, a line with the deposit and order
            ' code comes first, and the payment lines are pushed down one line.
            If Me.iBillJID = 1201 AndAlso Trim(sOrderBillCode) <> "" Then
                sPrintString = "已收订金：" + Format(Me.dBillBookAmt, sAmtFormat) + Space(2) + "订单编号：" + Me.sOrderBillCode
                Me.oPrint.PDrawStringLeft(e, sPrintString, fFont, 0, 0, ixLocation, iyLocation, False)

                ixLocation = ixPos
                iyLocation = iyLocation + fFont.Height + 2
            End If

            Dim ixPreCollectLocation As Int32 = ixLocation, iyPreCollectLocation As Int32 = iyLocation
            For Each orow As DataRow In Me.oPreCollectDataSet.Tables(0).Rows
                ' Each payment row starts from the current left edge and line. The name is at x,
                ' the card number at x+110 and the amount at x+260.
                ixPreCollectLocation = ixLocation
                iyPreCollectLocation = iyLocation

                Me.oPrint.PDrawStringLeft(e, orow("JSettlementName"), fFont, 0, 0, ixPreCollectLocation, iyPreCollectLocation, False)
                ixPreCollectLocation = ixPreCollectLocation + 110
                Me.oPrint.PDrawStringLeft(e, orow("JCreditCardNO"), fFont, 0, 0, ixPreCollectLocation, iyPreCollectLocation, False)
                ixPreCollectLocation = ixPreCollectLocation + 150
                Me.oPrint.PDrawStringLeft(e, Format(orow("JPreCollectAmt"), sAmtFormat), fFont, 0, 0, ixPreCollectLocation, iyPreCollectLocation, False)

                ixLocation = ixPos
                ' Each row moves down by the font height plus 2, so the summary line ends up under
                ' the last payment row.
                iyLocation = iyLocation + fFont.Height + 2
            Next

            sPrintString = "本次收款：" + Format(Me.dPreTotalAmt, sAmtFormat)
            If Me.iBillJID = 1201 AndAlso Trim(sOrderBillCode) <> "" Then
                ' For the same 1201 case, the line also shows the grand total. For example, 300
                ' received now plus a 200 deposit prints 500.
                sPrintString = sPrintString + Space(2) + "共收合计：" + Format(Me.dPreTotalAmt + Me.dBillBookAmt, sAmtFormat)
            End If
            Me.oPrint.PDrawStringLeft(e, sPrintString, fFont, 0, 0, ixLocation, iyLocation, False)
        End If

        ' The balance caption is looked up separately, so it is drawn even when the prepayment
        ' block was skipped. Only its caption text is drawn here.
        oRows = Me.oTopBottomDataSet.Tables(0).Select("JIsPrint=1 and JFieldName ='JBalanceAmt'")
        If oRows.Length > 0 Then
            sPrintString = oRows(0)("JCustomName")
            ixLocation = oRows(0)("JxLocation") * iChangeSize
            iyLocation = oRows(0)("JyLocation") * iChangeSize
            Me.oPrint.PDrawStringLeft(e, sPrintString, fFont, 0, 0, ixLocation, iyLocation, False)
        End If
        End Using
    End Sub


    ''' <summary>
    ''' 画任意行的数字列
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="iCurrentViewRow"></param>
    ''' <param name="iRowNumber"></param>
    ''' <param name="fFont"></param>
    ''' <param name="iRetangleWidth"></param>
    ''' <param name="iRetangleHeight"></param>
    ''' <param name="ixLocation"></param>
    ''' <param name="iyLocation"></param>
    ''' <remarks></remarks>
    Public Sub PDrawRDecimalLOther(ByVal e As Object, ByVal iCurrentViewRow As Int32, ByVal iRowNumber As Int32, ByVal fFont As System.Drawing.Font, ByVal iRetangleWidth As Int32, ByVal iRetangleHeight As Int32, ByVal ixLocation As Int32, ByVal iyLocation As Int32)
        Dim oColumnValue As Object
        ' iRowNumber indexes the layout row in oBodyDataSet that describes the column.
        ' iCurrentViewRow indexes the data row in VBillDataView.
        Dim sFieldName As String = Me.oBodyDataSet.Tables(0).Rows(iRowNumber)("JFieldName")
        Dim iTextAlignID As Int32 = Me.oBodyDataSet.Tables(0).Rows(iRowNumber)("JTextAlignID")
        Dim decimaltemp2 As Decimal

        ' A JTextAlignID of 0 takes the body path, where alignment is fixed by value type and
        ' field name. Any other value takes the header path, where alignment comes from
        ' JTextAlignID.
        If iTextAlignID = 0 Then
            '表身
            If Me.VBillDataView(iCurrentViewRow)(sFieldName).GetType Is GetType(System.Decimal) Then
                ' A DBNull cell has type DBNull, not Decimal, so it reaches the non-decimal branch
                ' below rather than this test.
                If Not IsDBNull(Me.VBillDataView(iCurrentViewRow)(sFieldName)) Then
                    oColumnValue = Me.VBillDataView(iCurrentViewRow)(sFieldName)
                    ' The Like tests are tried in order and the first match wins, so a name
                    ' containing both "Qty" and "Price" is formatted as a quantity. A decimal
                    ' field matching none of the four patterns is drawn unformatted.
                    If sFieldName Like "*Qty*" Then
                        oColumnValue = PReturnFormatedQty(oColumnValue)
                    ElseIf sFieldName Like "*Price*" Then
                        oColumnValue = PReturnFormatedPrice(oColumnValue)
                    ElseIf sFieldName Like "*Amt*" Then
                        oColumnValue = Format(oColumnValue, sAmtFormat)
                    ElseIf sFieldName Like "*Rate*" Then
                        If sFieldName = "JExchangeRate" Then
                            decimaltemp2 = oColumnValue
                            ' The exchange rate always shows four decimals, so 6.5 prints as
                            ' 6.5000.
                            oColumnValue = decimaltemp2.ToString("N4")
                        Else
                            ' In the body path, other rates use sPercentFormat. The header path
                            ' below formats them with sAmtFormat instead.
                            oColumnValue = String.Format(sPercentFormat, oColumnValue)
                        End If
                    End If

                    ' The page totals are built from the formatted value converted back with CDec,
                    ' so they add up what is printed, not the raw decimal. The bill type decides
                    ' which field feeds which total.
                    Select Case Me.iBillJID
                        Case 1403
                            Select Case sFieldName
                                Case "JStockQty"
                                    Me.dPageQty += CDec(oColumnValue)
                                Case "JGridQty"
                                    Me.dPageAmt += CDec(oColumnValue)
                                Case "JPointSaleStockAmt"
                                    Me.dPointSaleStockAmt += CDec(oColumnValue)
                            End Select
                        Case 1501, 1502
                            Select Case sFieldName
                                Case "JCurClrAmt"
                                    Me.dPageClrAmt += CDec(oColumnValue)
                                Case "JCurDiscAmt"
                                    Me.dPageDiscAmt += CDec(oColumnValue)
                            End Select
                        Case 1509
                            Select Case sFieldName
                                Case "JSettleAmt"
                                    Me.dPageAmt += CDec(oColumnValue)
                                Case "JClrAmt"
                                    Me.dPageClrAmt += CDec(oColumnValue)
                            End Select
                        Case Else
                            Select Case sFieldName
                                Case "JGridQty"
                                    Me.dPageQty += CDec(oColumnValue)
                                Case "JPointSaleAmt"
                                    Me.dPointSaleStockAmt += CDec(oColumnValue)
                                Case "JGridAmt"
                                    Me.dPageAmt += CDec(oColumnValue)
                            End Select
                    End Select

                Else
                    oColumnValue = ""
                End If
                ' Body decimal cells, including empty ones, are right-aligned in their rectangle.
                Me.oPrint.PDrawStringRight(e, oColumnValue, fFont, iRetangleWidth, iRetangleHeight, ixLocation, iyLocation, Me.bIsDrawRectangle)
            Else
                If Not IsDBNull(Me.VBillDataView(iCurrentViewRow)(sFieldName)) Then
                    oColumnValue = Me.VBillDataView(iCurrentViewRow)(sFieldName)
                    Select Case sFieldName
                        ' Units and order numbers are centred. All other non-decimal body text is
                        ' left-aligned with the extra True argument.
                        Case "JUnit", "JOrderID", "JGridOrderID"
                            Me.oPrint.PDrawStringCenter(e, oColumnValue, fFont, iRetangleWidth, iRetangleHeight, ixLocation, iyLocation, Me.bIsDrawRectangle)
                        Case Else
                            Me.oPrint.PDrawStringLeft(e, oColumnValue, fFont, iRetangleWidth, iRetangleHeight, ixLocation, iyLocation, Me.bIsDrawRectangle, True)
                    End Select
                Else
                    ' A null non-decimal cell still gets a draw call, with an empty string.
                    Me.oPrint.PDrawStringLeft(e, "", fFont, iRetangleWidth, iRetangleHeight, ixLocation, iyLocation, Me.bIsDrawRectangle)
                End If
            End If
        Else
            '表头
            If Me.VBillDataView(iCurrentViewRow)(sFieldName).GetType Is GetType(System.Decimal) Then
                ' The header path formats and totals decimals the same way as the body path. Only
                ' the rate formatting and the way the text is placed differ.
                If Not IsDBNull(Me.VBillDataView(iCurrentViewRow)(sFieldName)) Then
                    oColumnValue = Me.VBillDataView(iCurrentViewRow)(sFieldName)
                    If sFieldName Like "*Qty*" Then
                        oColumnValue = PReturnFormatedQty(oColumnValue)
                    ElseIf sFieldName Like "*Price*" Then
                        oColumnValue = PReturnFormatedPrice(oColumnValue)
                    ElseIf sFieldName Like "*Amt*" Then
                        oColumnValue = Format(oColumnValue, sAmtFormat)
                    ElseIf sFieldName Like "*Rate*" Then
                        If sFieldName = "JExchangeRate" Then
                            decimaltemp2 = oColumnValue
                            oColumnValue = decimaltemp2.ToString("N4")
                        Else
                            oColumnValue = Format(oColumnValue, sAmtFormat)
                        End If
                    End If

                    Select Case Me.iBillJID
                        Case 1403
                            Select Case sFieldName
                                Case "JStockQty"
                                    Me.dPageQty += CDec(oColumnValue)
                                Case "JGridQty"
                                    Me.dPageAmt += CDec(oColumnValue)
                                Case "JPointSaleStockAmt"
                                    Me.dPointSaleStockAmt += CDec(oColumnValue)
                            End Select
                        Case 1501, 1502
                            Select Case sFieldName
                                Case "JCurClrAmt"
                                    Me.dPageClrAmt += CDec(oColumnValue)
                                Case "JCurDiscAmt"
                                    Me.dPageDiscAmt += CDec(oColumnValue)
                            End Select
                        Case 1509
                            Select Case sFieldName
                                Case "JSettleAmt"
                                    Me.dPageAmt += CDec(oColumnValue)
                                Case "JClrAmt"
                                    Me.dPageClrAmt += CDec(oColumnValue)
                            End Select
                        Case Else
                            Select Case sFieldName
                                Case "JGridQty"
                                    Me.dPageQty += CDec(oColumnValue)
                                Case "JPointSaleAmt"
                                    Me.dPointSaleStockAmt += CDec(oColumnValue)
                                Case "JGridAmt"
                                    Me.dPageAmt += CDec(oColumnValue)
                            End Select
                    End Select

                Else
                    oColumnValue = ""
                End If

                ' Header decimals are placed by JTextAlignID with bAutoSize off.
                PDrawStringByTextAlignID(e, oColumnValue, fFont, iRetangleWidth, iRetangleHeight, ixLocation, iyLocation, iTextAlignID, False)

            Else
                If Not IsDBNull(Me.VBillDataView(iCurrentViewRow)(sFieldName)) Then
                    oColumnValue = Me.VBillDataView(iCurrentViewRow)(sFieldName)

                    ' Units and order numbers are drawn with bAutoSize off and other text with it
                    ' on. This flag only matters when JTextAlignID is 1.
                    Select Case sFieldName
                        Case "JUnit", "JOrderID", "JGridOrderID"
                            PDrawStringByTextAlignID(e, oColumnValue, fFont, iRetangleWidth, iRetangleHeight, ixLocation, iyLocation, iTextAlignID, False)
                        Case Else
                            PDrawStringByTextAlignID(e, oColumnValue, fFont, iRetangleWidth, iRetangleHeight, ixLocation, iyLocation, iTextAlignID, True)
                    End Select
                Else
                    PDrawStringByTextAlignID(e, "", fFont, iRetangleWidth, iRetangleHeight, ixLocation, iyLocation, iTextAlignID, False)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' 表头的写法
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="sPrintString"></param>
    ''' <param name="fFont"></param>
    ''' <param name="iRetangleWidth"></param>
    ''' <param name="iRetangleHeight"></param>
    ''' <param name="ixLocation"></param>
    ''' <param name="iyLocation"></param>
    ''' <param name="iTextAlignID"></param>
    ''' <param name="bAutoSize"></param>
    ''' <remarks></remarks>
    Private Sub PDrawStringByTextAlignID(ByVal e As Object, ByVal sPrintString As String, ByVal fFont As System.Drawing.Font, ByVal iRetangleWidth As Int32, ByVal iRetangleHeight As Int32, ByVal ixLocation As Int32, ByVal iyLocation As Int32, ByVal iTextAlignID As Int32, Optional ByVal bAutoSize As Boolean = False)
        ' Only 1, 4 and 7 draw anything: left, centre and right. Any other value draws nothing,
        ' and bAutoSize is used only by the left case.
        Select Case iTextAlignID
            Case 1
                If bAutoSize Then
                    Me.oPrint.PDrawStringLeft(e, sPrintString, fFont, iRetangleWidth, iRetangleHeight, ixLocation, iyLocation, Me.bIsDrawRectangle, True)
                Else
                    Me.oPrint.PDrawStringLeft(e, sPrintString, fFont, iRetangleWidth, iRetangleHeight, ixLocation, iyLocation, Me.bIsDrawRectangle)
                End If
            Case 4
                Me.oPrint.PDrawStringCenter(e, sPrintString, fFont, iRetangleWidth, iRetangleHeight, ixLocation, iyLocation, Me.bIsDrawRectangle)
            Case 7
                Me.oPrint.PDrawStringRight(e, sPrintString, fFont, iRetangleWidth, iRetangleHeight, ixLocation, iyLocation, Me.bIsDrawRectangle)
        End Select
    End Sub


    '
    '功能说明：			计算打印列数及总列宽
    '
    Private Sub PComputePrintColumnsAndWidth(ByRef iPrintColumnCount As Int32, ByRef iPrintColumnWidthSum As Int32, ByVal ixFromLocation As Int32, ByVal ixToLocation As Int32)
        Dim iColumn As Int32
        ' ixPos keeps the starting x, so the width sum is measured relative to it while
        ' ixFromLocation advances.
        Dim ixPos As Int32 = ixFromLocation

        ' Columns are taken in layout order, and only columns that end at or before ixToLocation
        ' are counted. If the table has no rows, both ByRef outputs keep the values the caller
        ' passed in.
        For iColumn = 0 To Me.oBodyDataSet.Tables(0).Rows.Count - 1
            ' Once the running position reaches ixToLocation, later rows are not counted.
            If ixFromLocation < ixToLocation Then
                iPrintColumnWidthSum = ixFromLocation - ixPos
                '向下取整
                ixFromLocation += Int(Me.oBodyDataSet.Tables(0).Rows(iColumn)("JColumnWidth") * 827 / 210)
                If ixFromLocation <= ixToLocation Then
                    iPrintColumnWidthSum = ixFromLocation - ixPos
                    iPrintColumnCount = iColumn + 1
                Else
                    ' Example: from 50 to 400 with those widths, 168 and 325 fit, but 521 does
                    ' not. The result is a count of 2 and a width sum of 275.
                    iPrintColumnCount = iColumn
                    Exit For
                End If
            Else
                iPrintColumnCount = iColumn
                Exit For
            End If
            iPrintColumnCount = iColumn + 1
        Next
    End Sub

    ''' <summary>
    ''' Counts how many leading columns a total caption can span, and where that span ends.
    ''' iSumColumns and iAmtSumColumns grow from their current values, and iSumRetangleWidth ends up
    ''' as an absolute x position, not a width.
    ''' </summary>
    Private Sub PGetSumColumnsAndWidth(ByRef iSumColumns As Int32, ByRef iSumRetangleWidth As Int32, ByVal ixLocation As Int32, ByVal iPrintColumnCount As Int32, ByVal iTotalColWidth As Int32)
        Dim iNewColWidth As Int32
        Dim bIsAmtOK As Boolean, bIsQtyAmtOK As Boolean
        For Each orow As System.Data.DataRow In Me.oBodyDataSet.Tables(0).Rows

            Dim sFieldName As String
            sFieldName = orow("JFieldName")
            ' The same 827/210 scaling with rounding down is used here as in
            ' PComputePrintColumnsAndWidth.
            iNewColWidth = Int(orow("JColumnWidth") * 827 / 210)

            ' Bill type 1307 keeps two spans: the caption span in the ByRef outputs and the amount
            ' span in the class fields iAmtSumRetangleWidth and iAmtSumColumns.
            If iBillJID = 1307 Then
                '数量、金额求合的截跳
                If iAmtSumRetangleWidth + iNewColWidth > iTotalColWidth Then
                    Exit For
                End If

                ' The flags latch. Once JGridQty or JGridAmt has been seen, the caption span stops
                ' growing. Once JGridAmt has been seen, the amount span stops growing.
                Select Case sFieldName
                    Case "JGridQty", "JGridAmt"
                        bIsQtyAmtOK = True
                End Select
                Select Case sFieldName
                    Case "JGridAmt"
                        bIsAmtOK = True
                End Select

                ixLocation += iNewColWidth

                If Not bIsQtyAmtOK Then
                    iSumRetangleWidth = ixLocation
                    iSumColumns += 1
                End If

                If Not bIsAmtOK Then
                    iAmtSumRetangleWidth = ixLocation
                    iAmtSumColumns += 1
                End If

            Else
                ' For all other bill types, the span covers every column before the first
                ' quantity, price or amount field. For example, two text columns of 118 and 157
                ' starting at 50 end the span at 325.
                Select Case sFieldName
                    Case "JGridQty"
                        Exit For
                    Case "JGridPrice", "JGridAmt", "JStockQty", "JCurClrAmt", "JCurDiscAmt", "JSettleAmt", "JClrAmt"
                        Exit For
                    Case Else
                        ixLocation = ixLocation + iNewColWidth
                        iSumRetangleWidth = ixLocation
                        iSumColumns += 1
                End Select
            End If

        Next
        ' Both counts are reduced by one at the end for every bill type. So with two leading
        ' columns, iSumColumns ends one higher than the value the caller passed in.
        iSumColumns -= 1
        iAmtSumColumns -= 1
    End Sub

End Class
