' Renders a bill onto print-preview pages, choosing the layout from iBillID. The caller fills the
' public strings, DataTables and oPrintDTs. The PrintPage handler then runs once per page. On page
' 1 it loads layout rows through objClientData and computes totals. It then draws header items,
' goods rows, paragraphs, tables and closing blocks in a fixed order. Each drawing routine checks
' the remaining height and returns -1 or False when the page is full, leaving cursors such as
' iCurRowIndex, iRow, iSubRow, sLeftText and the printed-flag arrays where it stopped. The next
' page resumes from those cursors, and the end of a run clears them so the document can be
' rendered again.
Option Strict Off
Option Explicit On
Imports System.ComponentModel

<ToolboxItem(False)> Public Class FlowPrintPreview
    Inherits PrintPreviewDialog

    ''' <summary>
    ''' Drawing helper for all text, boxes and width measurement; every routine here draws through
    ''' it except the logo, which goes straight to e.Graphics.
    ''' </summary>
    Dim oPrint As New Print
    ''' <summary>
    ''' Data access taken from UISupportForm when the instance is created; its PSelect calls load
    ''' the TopBottom, TBodyLocation and TBodyCol layout rows filtered by the current iBillID.
    ''' </summary>
    Dim objClientData As ClientDataManage.ClientData = UISupportForm.objClientData
    ''' <summary>
    ''' Used by PGetAmt to turn the grand total into the text placed after the uppercase-total
    ''' label.
    ''' </summary>
    Dim oTransition As New Transition

    ''' <summary>
    ''' Its PrintPage event, handled by oPrintDocument_Printpage, is where every page is drawn; its
    ''' DefaultPageSettings.Landscape also decides which edge PToPrintMoreLine measures against.
    ''' </summary>
    Public WithEvents oPrintDocument As New Printing.PrintDocument
    ''' <summary>
    ''' Fonts sized in points: 24 for titles, 18 for the bill name on bill 1950, 15 for table titles
    ''' and 12 for body text.
    ''' </summary>
    Dim fTitleFont As New Font("宋体", 24, GraphicsUnit.Point)
    Dim fTitle2Font As New Font("宋体", 18, GraphicsUnit.Point)
    Dim fTitle3Font As New Font("宋体", 15, GraphicsUnit.Point)
    Dim fTopBottomFont As New Font("宋体", 10, GraphicsUnit.Point)
    Dim fBodyFont As New Font("宋体", 12, GraphicsUnit.Point)
    ''' <summary>
    ''' Chooses the branch taken in the PrintPage handler and is the JFunctionID filter for every
    ''' layout query; 1950, 1307 and 1513 to 1515 have their own paths and every other value takes
    ''' the default path.
    ''' </summary>
    Public iBillID As Integer
    Public imgHeader As Image
    ''' <summary>
    ''' Values the caller sets before printing; page-1 routines read them when drawing the title and
    ''' the two-column information block.
    ''' </summary>
    Public sTitle, sSupplier, sClient, sContractCode, sSignAddress, sSignTime, sSupplierInfo, sClientInfo As String
    ''' <summary>
    ''' Four paragraphs printed around or after the goods; indexes 0 to 3 line up with
    ''' iBodyConPrinted, and because PPrintBodyCon reads .Length, each entry must be a string
    ''' (possibly empty) on the default and 1307 paths.
    ''' </summary>
    Public sArticle(3) As String
    ''' <summary>
    ''' Goods rows drawn by PPrintBodyText or PPrintGoodsRecord; on the default path PGetAmt adds
    ''' its JGridQty and JGridAmt columns without a DBNull check, so both must hold numbers.
    ''' </summary>
    Public oGoodsDT As DataTable
    Public sContractType, sPayPeriod, sValidyDate As String
    ''' <summary>
    ''' Rebate rows; when set, the default path prints one rebate block per row plus its bench grid
    ''' instead of the oPrintDTs tables, and JReturnTimeType 1, 2 or 3 picks oBenchDT1, oBenchDT2 or
    ''' oBenchDT3.
    ''' </summary>
    Public oReturnGrid As DataTable
    Public oBenchDT1, oBenchDT2, oBenchDT3 As DataTable
    ''' <summary>
    ''' iSubRow is the row read by PPrintTableGetPrintStr and is set back to 0 after each table.
    ''' iHasPrint holds the last rebate period type whose heading was printed and is cleared when a
    ''' run ends and in OnClosed.
    ''' </summary>
    Private iRow, iSubRow, iSubItem, iHasPrint As Integer
    ''' <summary>
    ''' Label texts drawn in front of the matching values by PPrintFirstPart.
    ''' </summary>
    Public sSupplierID, sClientID, sContractCodeID, sSignAddressID, sSignTimeID As String
    Public sFreightAmt, sTaxRate, sDiscRate As String
    Public sContractTypeID, sPayPeriodID, sValidyDateID As String
    ''' <summary>
    ''' Bill values that PPrintBottom and PCreateReturnHeadItem append after the configured labels.
    ''' </summary>
    Public sDeptID, sBillCode, sBillDate, sSupClientID, sReceiveMan, sReceiveFax, sCopyTo, sSender, sChkrID As String
    Public sDeliveryDaten, sDeptAddress, sDeptTel, sInputrId, sMemo, sNumber, sSenderFax, sSettlementID, sSubject, sHandleID, sArea As String
    Public sTotalSettleAmt, sTotalSubAmt, sBalanceAmttxt, sEndDate, sSubtractAmt As String
    ''' <summary>
    ''' Format strings for Format(); goods cells pick one by matching the field name against Qty,
    ''' Price and Percent, falling back to the amount format.
    ''' </summary>
    Public sQtyFormat, sPriceFormat, sAmtFormat, sPercentFormat As String
    ''' <summary>
    ''' Totals filled once by PGetAmt on page 1 and cleared when a run ends: dSubTotalAmt is the raw
    ''' goods amount, dSubTotalAmt1 after discount, dSubTotalAmt2 after freight, dTotalAmt after
    ''' tax.
    ''' </summary>
    Private dSubTotalAmt, dSubTotalAmt1, dSubTotalAmt2, dTotalQty, dTotalAmt, dTaxAmt As Decimal
    ''' <summary>
    ''' iX and iY are the pen position for every path except 1950, which uses ixLocation and
    ''' iyLocation; iYPlace is the gap left below the logo and title.
    ''' </summary>
    Private iX, iY, iYPlace As Integer
    Private iPaperWidth, iPaperHeight, iPrintWidth, iPrintHeight As Integer
    Private iPageTop, iPageLeft, iPageRight, iPageBottom As Integer
    Private iFirstPartLeftWidth, iFirstPartRightWidth, iLineHeight As Integer
    ''' <summary>
    ''' Unprinted remainder of the paragraph in progress; it survives a page break so the next page
    ''' continues mid-paragraph, and a new paragraph is loaded only when it is empty.
    ''' </summary>
    Private sLeftText As String = Nothing
    ''' <summary>
    ''' Incremented at the start of each PrintPage call, so 1 marks the first page of a run; set
    ''' back to 0 when a run finishes.
    ''' </summary>
    Private iPageNumber As Integer
    ''' <summary>
    ''' One flag per sArticle paragraph: 0 until the paragraph has been drawn to its end, then 1, so
    ''' a paragraph cut by a page break is resumed rather than restarted or repeated.
    ''' </summary>
    Private iBodyConPrinted(3) As Integer
    Private bEndPrint As Boolean = False
    ''' <summary>
    ''' Layout tables store positions and widths in millimetres and every use multiplies by this, so
    ''' a 25 mm column becomes 100 units. Field initializers run top to bottom, so iHeaderHeight
    ''' below evaluates to 8 * 4 = 32.
    ''' </summary>
    Private iPointPerMm As Integer = 4
    Private oBodyDT As DataTable
    Private iCurRowIndex As Integer
    Private iPrintColCount As Integer
    Private iSubTotalColCount, iGoodsSubTotalColCount As Integer
    Private iTotalColWidth, iSubTotalColWidth, iGoodsSubTotalColWidth As Integer
    Private bPrintDiscSubTotalCol, bPrintTaxCol, bPrintFreightCol As Boolean
    Private sUpTotalAmt As String
    ''' <summary>
    ''' Printed flags for the summary rows under the goods: index 0 goods subtotal, 1 discount, 2
    ''' freight, 4 subtotal, 6 tax, 8 total, 10 uppercase total. 0 means still to print and -1 means
    ''' printed; index 10 at -1 also stops the column headings from repeating.
    ''' </summary>
    Private iPrintedSubTotalRow(10) As Integer
    Private sDiscSubTotalCustomName, sTaxCustomName, sFreightCustomName As String
    ''' <summary>
    ''' Top and bottom Y of the goods block for PPrintFrameLine; a top of -1 means no frame is drawn
    ''' on the page.
    ''' </summary>
    Private iBodyTopY, iBodyBottomY As Integer


    Private oBodyLocationDataSet As DataSet
    ''' <summary>
    ''' oTopBottomRows below is a snapshot of these rows in JNameNumber order, refreshed whenever
    ''' the layout is reloaded.
    ''' </summary>
    Private oTopBottomDataSet As DataSet = New DataSet
    Private oTopBottomRows() As DataRow

    Private oBodyLocationRow As DataRow
    Private oBodyDataSet As DataSet = New DataSet

    ''' <summary>
    ''' Body origin from TBodyLocation, already converted to drawing units; it is the left edge for
    ''' bill 1307 goods and the start of the bill 1950 body.
    ''' </summary>
    Private iJxBodyLocation As Integer
    Private iJyBodyLocation As Integer
    Private ixLocation As Integer
    Private iyLocation As Integer

    ''' <summary>
    ''' Bill 1950 row height in units; iyLocation + dJBodyRowHeight is a Decimal that is rounded
    ''' when stored back into the Integer iyLocation.
    ''' </summary>
    Private dJBodyRowHeight As Decimal
    Private bBodyPrintEmptyRow As Boolean
    Private bIsDrawRectangle As Boolean
    Private iRetangleWidth As Integer
    Private iHeaderHeight As Integer = 8 * iPointPerMm
    ''' <summary>
    ''' Set by PPrintBodyText or PPrintCurLine when bill 1950 runs out of room; the handler turns it
    ''' into HasMorePages and clears it.
    ''' </summary>
    Private bHasChangePage As Boolean
    Private iyIsMoveLocation As Integer

    ''' <summary>
    ''' Runs once per page. Bill 1950 uses its own cursor pair ixLocation/iyLocation and the
    ''' bHasChangePage flag. Every other bill uses iX/iY, routines that return -1 when the page is
    ''' full, and the EndPage label. Leaving HasMorePages True makes the framework call this again
    ''' for the next page with all progress kept in fields; reaching the end clears that progress so
    ''' a later rendering starts from page 1.
    ''' </summary>
    Private Sub oPrintDocument_Printpage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles oPrintDocument.PrintPage

        iPageNumber = iPageNumber + 1
        Select Case iBillID
            Case 1950 '返利开票

                ' Only page 1 sets margins, loads the layout and draws the fixed-position items
                ' and column header; later pages continue body rows from iPageTop + 30, where
                ' PPrintBodyText left the cursor.
                If iPageNumber = 1 Then
                    PSetupPrinterInfo(e)
                    PGetPrintPara()
                    PPrintBottom(e) '打印表外内容
                    PPrintBodyHeader(e)  '打印表头
                End If
                ' The closing paragraphs start only after every goods row has fitted; if rows
                ' overflowed, this page ends without them.
                If PPrintBodyText(e) = False Then
                Else
                    PPrintBodyBottom(e) '打印表尾
                End If

                ' Either text routine can ask for another page; otherwise the run is over and the
                ' row and paragraph cursors go back to 0 for the next rendering.
                If bHasChangePage = True Then
                    e.HasMorePages = True
                    bHasChangePage = False
                Else
                    iPageNumber = 0
                    iCurRowIndex = 0
                    iBodyConPrinted(0) = 0
                    iBodyConPrinted(1) = 0
                    iBodyConPrinted(2) = 0
                    iBodyConPrinted(3) = 0

                End If


            Case Else

                Dim iRowIndex As Integer
                ' Margins and print area are computed on page 1 only; later pages reuse them, and
                ' PInitLocation at EndPage puts the pen back at the top-left for the next page.
                If iPageNumber = 1 Then PSetupPrinterInfo(e)
                If iPageNumber = 1 Then
                    ' 取打印参数
                    If iBillID = 1307 Or iBillID = 1950 Then
                        ' Loads the fixed items for PPrintBottom and converts the body origin from
                        ' millimetres, so a JxBodyLocation of 20 gives 80 units.
                        oTopBottomDataSet = objClientData.PSelect("TopBottom", " Where JFunctionID = " & iBillID & " and JIsPrint = 1 order by JNameNumber", True)
                        oTopBottomRows = oTopBottomDataSet.Tables(0).Select()
                        oBodyLocationDataSet = objClientData.PSelect("TBodyLocation", " Where JFunctionID = " & iBillID, True)
                        If Not oBodyLocationDataSet Is Nothing AndAlso oBodyLocationDataSet.Tables(0).Rows.Count > 0 Then
                            oBodyLocationRow = oBodyLocationDataSet.Tables(0).Rows(0)
                            iJxBodyLocation = oBodyLocationRow.Item("JxBodyLocation") * iPointPerMm
                            iJyBodyLocation = oBodyLocationRow.Item("JyBodyLocation") * iPointPerMm
                        End If
                    End If

                End If

                Select Case iBillID
                    Case 1513, 1514, 1515
                        ' Bills 1513 to 1515 reload TopBottom on every page; the head is drawn on
                        ' page 1 only, and the closing signature rows later use whichever copy is
                        ' loaded on the last page.
                        oTopBottomDataSet = objClientData.PSelect("TopBottom", " Where JFunctionID = " & iBillID & " and JIsPrint = 1 order by JNameNumber", True)
                        If iPageNumber = 1 Then PPrintSettleHead(e, True)

                    Case Else
                        ' Setup order matters: PGetBodyDT sets the discount, tax and freight flags
                        ' and removes those rows, and only then can PGetAmt use the flags and
                        ' PGetPrintColCount measure the remaining columns.
                        If iPageNumber = 1 Then PGetBodyDT()
                        If iPageNumber = 1 Then PGetAmt()
                        If iPageNumber = 1 Then PGetPrintColCount()
                        ' The logo is drawn on every page, while the title and first block appear
                        ' on page 1 only; bill 1307 draws the configured TopBottom items in their
                        ' place.
                        PPrintHeader(e)
                        If iPageNumber = 1 And iBillID <> 1307 Then PPrintTitle(e)  '第1页打印标题
                        If iPageNumber = 1 Then
                            If iBillID = 1307 Then
                                PPrintBottom(e)
                            Else
                                PPrintFirstPart(e)
                            End If
                        End If
                End Select
                Select Case iBillID
                    Case 1307
                        ' Bill 1307 places the goods table at the configured body origin instead
                        ' of under the header block.
                        If iPageNumber = 1 Then
                            iX = iJxBodyLocation
                            iY = iJyBodyLocation
                        End If
                        ' For bill 1307 all four paragraphs follow the goods; a -1 from any of
                        ' them jumps to EndPage with iBodyConPrinted recording which are done, so
                        ' the next page skips them.
                        If PPrintGoodsRecord(e) <> -1 Then  '打印货物记录
                            iX = iPageLeft
                            iY = iY + 5
                            For iRowIndex = 0 To 3 'PPrintGoodsRecord打印说明时有特殊需要，因此
                                '不能直接调用PPrintBodyCon（）
                                If PPrintBodyCon(e, iRowIndex) = -1 Then
                                    GoTo EndPage
                                End If
                            Next
                            bEndPrint = True
                        End If
                    Case 1513, 1514, 1515
                        ' PPrintTables returns -1 only when a table reaches the page bottom; any
                        ' other result ends the run.
                        If PPrintTables(e) <> -1 Then  '打印所有表格
                            bEndPrint = True
                        End If
                    Case Else
                        ' Default order: paragraph 0, goods with summary rows, paragraphs 1 to 3,
                        ' then either the rebate blocks or the oPrintDTs tables, then the closing
                        ' information blocks. The whole chain is re-entered on every page and each
                        ' step skips what its own flags or cursors mark as done.
                        If PPrintBodyCon(e, 0) <> -1 Then
                            If PPrintGoodsRecord(e) <> -1 Then  '打印货物记录
                                iY = iY + 5
                                For iRowIndex = 1 To 3 'PPrintGoodsRecord打印说明时有特殊需要，因此
                                    '不能直接调用PPrintBodyCon（）
                                    If PPrintBodyCon(e, iRowIndex) = -1 Then
                                        GoTo EndPage
                                    End If
                                Next
                                If Not oReturnGrid Is Nothing Then
                                    ' iRow holds the first rebate row not yet finished and
                                    ' advances only after the row's block and its bench grid were
                                    ' both drawn. A row whose grid did not fit is tried again on
                                    ' the next page, where its heading block is skipped because
                                    ' iHasPrint already holds its period type.
                                    For iRowIndex = iRow To oReturnGrid.Rows.Count - 1
                                        If PPrintReturnFirstPart(e, oReturnGrid.Rows(iRowIndex)) = -1 Then
                                            GoTo EndPage
                                        End If

                                        ' The bench grid follows the row's period type; a type
                                        ' outside 1 to 3, or a Nothing or empty table, prints no
                                        ' grid.
                                        Select Case Convert.ToInt32(oReturnGrid.Rows(iRowIndex).Item("JReturnTimeType"))
                                            Case 1
                                                If oBenchDT1 Is Nothing = False Then
                                                    If oBenchDT1.Rows.Count > 0 Then
                                                        If PPrintReturnBenchGrid(e, 1) = -1 Then
                                                            GoTo EndPage
                                                        End If

                                                    End If
                                                End If
                                            Case 2
                                                If oBenchDT2 Is Nothing = False Then
                                                    If oBenchDT2.Rows.Count > 0 Then
                                                        If PPrintReturnBenchGrid(e, 2) = -1 Then
                                                            GoTo EndPage
                                                        End If

                                                    End If
                                                End If
                                            Case 3
                                                If oBenchDT3 Is Nothing = False Then
                                                    If oBenchDT3.Rows.Count > 0 Then
                                                        If PPrintReturnBenchGrid(e, 3) = -1 Then
                                                            GoTo EndPage
                                                        End If

                                                    End If
                                                End If
                                        End Select
                                        iRow = iRowIndex + 1
                                    Next

                                Else
                                    ' Without rebate rows the generic tables in oPrintDTs are
                                    ' drawn instead.
                                    If PPrintTables(e) = -1 Then  '打印所有表格
                                        GoTo EndPage
                                    End If

                                End If
                                ' Only when the closing blocks also fit is the run marked
                                ' finished.
                                If PLastPart(e) <> -1 Then '打印约尾
                                    bEndPrint = True
                                End If
                            End If
                        End If
                End Select

' Every path except 1950 ends here, whether the page filled or the bill finished.
EndPage:
                ' The frame covers the goods block recorded on this page, so it is drawn before
                ' the pen is reset.
                PPrintFrameLine(e)
                PInitLocation()  ' 初始化打印位置
                If bEndPrint = False Then
                    e.HasMorePages = True
                Else
                    ' Clearing every cursor, flag and total lets the same instance render the bill
                    ' again from page 1; only the summary-row indexes that are used (0, 1, 2, 4,
                    ' 6, 8, 10) are cleared.
                    iPageNumber = 0
                    iBodyConPrinted(0) = 0
                    iBodyConPrinted(1) = 0
                    iBodyConPrinted(2) = 0
                    iBodyConPrinted(3) = 0
                    iCurRowIndex = 0
                    iPrintedSubTotalRow(0) = 0
                    iPrintedSubTotalRow(1) = 0
                    iPrintedSubTotalRow(2) = 0
                    iPrintedSubTotalRow(4) = 0
                    iPrintedSubTotalRow(6) = 0
                    iPrintedSubTotalRow(8) = 0
                    iPrintedSubTotalRow(10) = 0
                    iTotalColWidth = 0
                    iSubTotalColWidth = 0
                    iGoodsSubTotalColWidth = 0
                    dTotalQty = 0
                    dSubTotalAmt = 0
                    dSubTotalAmt1 = 0
                    dSubTotalAmt2 = 0
                    dTotalAmt = 0
                    dTaxAmt = 0
                    ' -1 suppresses the frame until PPrintGoodsRecord records a real top again.
                    iBodyTopY = -1
                    iBodyBottomY = -1
                    iRow = 0
                    iHasPrint = 0
                    bEndPrint = False
                    e.HasMorePages = False
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Resizes oPrintDTs to iCount entries and keeps those already set, so 3 gives indexes 0 to 2;
    ''' a smaller count drops the tail, and zero or a negative count leaves the array unchanged.
    ''' </summary>
    Public Sub PoPrintDTsSubNew(ByVal iCount As Integer)
        If iCount > 0 Then
            ReDim Preserve oPrintDTs(iCount - 1) 'Preserve    Redim 不能改变数组类型
        End If

    End Sub

    ''' <summary>
    ''' Draws TopBottom items at their configured millimetre positions for bills 1513 to 1515. With
    ''' bIsHead True it draws the head items, the title in the large font, and skips the three table
    ''' placeholders and the two signature rows; with False it draws only those signature rows. Each
    ''' item is sized to its own text width, so nothing wraps. Errors are swallowed and leave the
    ''' page partly drawn.
    ''' </summary>
    Private Sub PPrintSettleHead(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal bIsHead As Boolean)

        Dim fCurFont As New Font("宋体", 12, GraphicsUnit.Point)
        Dim iRealLeft As Integer

        Dim oTDR As DataRow
        Try
            ' Labels must have their values appended before anything is drawn.
            PCreateReturnHeadItem()

            For Each oTDR In oTopBottomDataSet.Tables(0).Rows
                fCurFont = fBodyFont
                If bIsHead Then
                    If oTDR("JFieldName").ToString() = "JTitle" Then
                        fCurFont = fTitleFont
                    ElseIf oTDR("JFieldName").ToString() = "JSubtractAmt" Then

                    ElseIf oTDR("JFieldName").ToString() = "JTable0" Then
                        Continue For
                    ElseIf oTDR("JFieldName").ToString() = "JTable1" Then
                        Continue For
                    ElseIf oTDR("JFieldName").ToString() = "JTable2" Then
                        Continue For
                    ElseIf oTDR("JFieldName").ToString() = "JInputrName" Then
                        Continue For
                    ElseIf oTDR("JFieldName").ToString() = "JChkrName" Then
                        Continue For
                    End If
                Else
                    If oTDR("JFieldName").ToString() = "JInputrName" Then

                    ElseIf oTDR("JFieldName").ToString() = "JChkrName" Then

                    Else
                        Continue For
                    End If

                End If

                iRealLeft = oPrint.PWidth(e, oTDR("JCustomName"), fCurFont)
                ' A row with JxLocation 30 and JyLocation 50 is drawn at (120, 200), and iY is
                ' pushed to the lowest item's top so following tables start below them.
                oPrint.PDrawStringLeft(e, oTDR("JCustomName"), fCurFont, iRealLeft, iLineHeight, oTDR("JxLocation") * iPointPerMm, oTDR("JyLocation") * iPointPerMm)
                If oTDR("JyLocation") * iPointPerMm > iY Then iY = oTDR("JyLocation") * iPointPerMm
            Next

            ' Head mode leaves one extra line before the first table.
            If bIsHead Then iY = iY + iLineHeight
        Catch ex As Exception
            ex.ToString()
        End Try

    End Sub

    ''' <summary>
    ''' Appends the current bill value to each known label in place, so a JBillCode label is
    ''' followed by sBillCode. The added JHasRunThis column only marks this DataTable as processed:
    ''' its presence, not any value, stops a second call from appending the values twice. JTitle
    ''' copies its label into sTitle, and unknown field names are left as they are.
    ''' </summary>
    Private Sub PCreateReturnHeadItem()
        Dim odr As DataRow

        If oTopBottomDataSet.Tables(0).Columns.Contains("JHasRunThis") = False Then
            oTopBottomDataSet.Tables(0).Columns.Add("JHasRunThis", Type.GetType("System.String"))
            For Each odr In oTopBottomDataSet.Tables(0).Rows
                Select Case odr("JFieldName").ToString()
                    Case "JTitle"
                        sTitle = odr("JCustomName")
                    Case "JDeptName"
                        odr("JCustomName") = odr("JCustomName") & sDeptID

                    Case "JSupClientName"
                        odr("JCustomName") = odr("JCustomName") & sSupClientID

                    Case "JBillCode"
                        odr("JCustomName") = odr("JCustomName") & sBillCode

                    Case "JBillDate"
                        odr("JCustomName") = odr("JCustomName") & sBillDate

                    Case "JPayAmt"
                        odr("JCustomName") = odr("JCustomName") & sTotalSettleAmt
                    Case "JReturnAmt"
                        odr("JCustomName") = odr("JCustomName") & sBalanceAmttxt
                    Case "JPayAmtReal"
                        odr("JCustomName") = odr("JCustomName") & sTotalSubAmt

                    Case "JInputrName"
                        odr("JCustomName") = odr("JCustomName") & sInputrId

                    Case "JChkrName"
                        odr("JCustomName") = odr("JCustomName") & sChkrID
                    Case "JEndDate"
                        odr("JCustomName") = odr("JCustomName") & sEndDate
                    Case "JSubtractAmt"
                        odr("JCustomName") = odr("JCustomName") & sSubtractAmt
                    Case Else
                        Continue For
                End Select

            Next

        End If

    End Sub

    ''' <summary>
    ''' Draws oPrintDTs from index iRow onward. When PPrintTable returns -1, iRow and iSubRow still
    ''' point at the unfinished table and row for the next page. A completed table moves iRow on and
    ''' resets the row cursor, so the next table begins with its title. An exception in one table is
    ''' swallowed and the loop moves on. After the last table the signature rows are drawn, and the
    ''' row cursors are zeroed before 0 is returned to mean done.
    ''' </summary>
    Private Function PPrintTables(ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Integer
        Dim iPrintTable As Integer
        Try

            If oPrintDTs.Length < 1 Then Return 0
            Dim oSubPrintDT As oPrintDT
            For iPrintTable = iRow To oPrintDTs.Length - 1
                Try
                    oSubPrintDT = oPrintDTs(iPrintTable)
                    If PPrintTable(e, oSubPrintDT) = -1 Then
                        Return -1
                    Else
                        iRow = iPrintTable + 1
                        iSubRow = 0
                        iSubItem = 0
                    End If
                Catch ex As Exception
                    ex.ToString()
                End Try

            Next
            PPrintSettleHead(e, False)
        Catch ex As Exception
            ex.ToString()
            Return 0
        End Try
        iSubRow = 0
        iSubItem = 0
        Return 0
    End Function

    ''' <summary>
    ''' Formats one cell of row iSubRow by the column's type name. DateTime becomes yyyy-MM-dd,
    ''' Decimal gets thousands separators and two decimals (1234.5 becomes 1,234.50), and DBNull
    ''' becomes an empty string. A value failing the date or number test passes through unchanged,
    ''' and for any other type name the ByRef string keeps whatever it held before.
    ''' </summary>
    Private Sub PPrintTableGetPrintStr(ByRef sCurPrintStr As String, ByVal oSubPrintDT As oPrintDT, ByVal iCol As Integer, ByVal sDataTypeName As String)
        Select Case sDataTypeName  '("JTableType")
            Case "DateTime"
                If IsDate(oSubPrintDT.oGrid.Rows(iSubRow)(iCol)) = True Then
                    sCurPrintStr = Format(oSubPrintDT.oGrid.Rows(iSubRow)(iCol), "yyyy-MM-dd")
                Else
                    sCurPrintStr = IIf(IsDBNull(oSubPrintDT.oGrid.Rows(iSubRow)(iCol)), "", oSubPrintDT.oGrid.Rows(iSubRow)(iCol))
                End If
            Case "Decimal"
                If IsNumeric(oSubPrintDT.oGrid.Rows(iSubRow)(iCol)) = True Then
                    sCurPrintStr = Format(oSubPrintDT.oGrid.Rows(iSubRow)(iCol), "##,##0.00")
                Else
                    sCurPrintStr = IIf(IsDBNull(oSubPrintDT.oGrid.Rows(iSubRow)(iCol)), "", oSubPrintDT.oGrid.Rows(iSubRow)(iCol))
                End If
            Case "String"
                sCurPrintStr = IIf(IsDBNull(oSubPrintDT.oGrid.Rows(iSubRow)(iCol)), "", oSubPrintDT.oGrid.Rows(iSubRow)(iCol))
        End Select

    End Sub

    ''' <summary>
    ''' Draws one cell at iX,iY and advances iX by its width. The width passed in is replaced by the
    ''' grid column width times 1.3, so 100 becomes 130. Row 0 is centred; later rows are
    ''' right-aligned for Decimal, left-aligned for String and centred otherwise.
    ''' </summary>
    Private Sub PPrintTablePrintStr(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal iThisColWidth As Integer, ByVal sCurPrintStr As String, ByVal oSubPrintDT As oPrintDT, ByVal icol As Integer)

        '调整列宽使C1与RD列宽保持一致
        iThisColWidth = oSubPrintDT.oGrid.Cols(icol).Width * 1.3

        If sCurPrintStr Is Nothing Then sCurPrintStr = ""
        If iSubRow = 0 Then '对于标题要居中打印
            oPrint.PDrawStringCenter(e, sCurPrintStr, fBodyFont, iThisColWidth, iLineHeight, iX, iY, True)
        Else
            Select Case oSubPrintDT.oGrid.Cols(icol).DataType.Name.ToString()
                Case "Decimal"
                    oPrint.PDrawStringRight(e, sCurPrintStr, fBodyFont, iThisColWidth, iLineHeight, iX, iY, True)
                Case "String"
                    oPrint.PDrawStringLeft(e, sCurPrintStr, fBodyFont, iThisColWidth, iLineHeight, iX, iY, True)
                Case Else
                    oPrint.PDrawStringCenter(e, sCurPrintStr, fBodyFont, iThisColWidth, iLineHeight, iX, iY, True)
            End Select
        End If
        iX = iX + iThisColWidth

    End Sub

    ''' <summary>
    ''' Draws one oPrintDT from row iSubRow. When bPosition is set, iX and iY jump to the stored
    ''' coordinates. An iSubRow of 0 means the table has not started, so its title line comes first.
    ''' iSubRow is updated before each room check, so after a -1 the next page restarts at the row
    ''' that did not fit. Type 0 reads a grid with Cols, Width and Name; type 1 reads a DataTable
    ''' and takes widths from iColWidth. Trailing sOtherItems lines follow the rows.
    ''' </summary>
    Private Function PPrintTable(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal oSubPrintDT As oPrintDT) As Integer

        Dim iPrintLine As Integer
        Dim iPrintCol As Integer
        Dim iOtherItemsIndex As Integer
        Dim iLineTitleWidth As Integer
        Dim sCurPrintStr As String = Nothing
        Dim iThisColWidth As Integer
        Try

            iY = iY + iLineHeight
            If oSubPrintDT.bPosition Then  '只有定位时才进行下面的计算
                iX = oSubPrintDT.iX
                iY = oSubPrintDT.iY
            End If
            If iSubRow = 0 Then   '如果他的行标识等于0，就说明要打印他的表名
                If oSubPrintDT.sTableTitle Is Nothing = False Then
                    If PToPrintMoreLine() = False Then
                        Return -1
                    End If

                    iLineTitleWidth = oPrint.PWidth(e, oSubPrintDT.sTableTitle, fTitle3Font)
                    oPrint.PDrawStringLeft(e, oSubPrintDT.sTableTitle, fTitle3Font, iLineTitleWidth, iLineHeight, iX, iY)
                End If

                iY = iY + iLineHeight
                iX = iPageLeft  '设置当前的位置为本页的起始左边

            End If
            For iPrintLine = iSubRow To oSubPrintDT.oGrid.Rows.Count - 1
                iSubRow = iPrintLine
                If PToPrintMoreLine() = False Then
                    Return -1
                End If

                Select Case oSubPrintDT.ioGridType
                    Case 0 '表示网格y与x轴
                        For iPrintCol = 0 To oSubPrintDT.oGrid.Cols.Count - 1
                            ' Only columns named in sPrintColNames print, in grid order; grid row
                            ' 0 is the heading row and is centred.
                            If Array.IndexOf(oSubPrintDT.sPrintColNames, oSubPrintDT.oGrid.Cols(iPrintCol).Name) >= 0 Then
                                PPrintTableGetPrintStr(sCurPrintStr, oSubPrintDT, iPrintCol, oSubPrintDT.oGrid.Cols(iPrintCol).DataType.Name)
                                'Print the String
                                iThisColWidth = oSubPrintDT.oGrid.Cols(iPrintCol).Width * 1.3
                                If sCurPrintStr Is Nothing Then sCurPrintStr = ""
                                If iPrintLine = 0 Then '对于标题要居中打印
                                    oPrint.PDrawStringCenter(e, sCurPrintStr, fBodyFont, iThisColWidth, iLineHeight, iX, iY, True)
                                Else
                                    Select Case oSubPrintDT.oGrid.Cols(iPrintCol).DataType.Name.ToString()
                                        Case "Decimal"
                                            oPrint.PDrawStringRight(e, sCurPrintStr, fBodyFont, iThisColWidth, iLineHeight, iX, iY, True)
                                        Case "String"
                                            oPrint.PDrawStringLeft(e, sCurPrintStr, fBodyFont, iThisColWidth, iLineHeight, iX, iY, True)
                                        Case Else
                                            oPrint.PDrawStringCenter(e, sCurPrintStr, fBodyFont, iThisColWidth, iLineHeight, iX, iY, True)
                                    End Select
                                End If
                                iX = iX + iThisColWidth
                            End If
                        Next
                    Case 1 '表示网格x与y轴对调,需要调整列宽
                        Dim iCount As Integer
                        If iPrintLine = 0 Then  '第一行,打印表头
                            ' Captions come from the DataTable columns and are drawn only together
                            ' with data row 0, so a table continued on a later page starts
                            ' straight with data.
                            For iPrintCol = 0 To oSubPrintDT.oGrid.Columns.Count - 1

                                iCount = Array.IndexOf(oSubPrintDT.sPrintColNames, oSubPrintDT.oGrid.Columns(iPrintCol).ColumnName)

                                If iCount >= 0 Then
                                    PPrintTableGetPrintStr(sCurPrintStr, oSubPrintDT, iPrintCol, oSubPrintDT.oGrid.Columns(iPrintCol).DataType.Name)

                                    ' iCount is the column's position in sPrintColNames, and
                                    ' iColWidth must hold a width at that same position; a width
                                    ' of 80 prints 104 wide.
                                    iThisColWidth = oSubPrintDT.iColWidth(iCount) * 1.3
                                    oPrint.PDrawStringCenter(e, oSubPrintDT.oGrid.Columns(iPrintCol).Caption, fBodyFont, iThisColWidth, iLineHeight, iX, iY, True)
                                    iX = iX + iThisColWidth
                                End If
                            Next

                            iX = iPageLeft
                            iY = iY + iLineHeight
                        End If

                        For iPrintCol = 0 To oSubPrintDT.oGrid.Columns.Count - 1

                            iCount = Array.IndexOf(oSubPrintDT.sPrintColNames, oSubPrintDT.oGrid.Columns(iPrintCol).ColumnName)

                            If iCount >= 0 Then
                                PPrintTableGetPrintStr(sCurPrintStr, oSubPrintDT, iPrintCol, oSubPrintDT.oGrid.Columns(iPrintCol).DataType.Name)

                                iThisColWidth = oSubPrintDT.iColWidth(iCount) * 1.3
                                If sCurPrintStr Is Nothing Then sCurPrintStr = ""
                                Select Case oSubPrintDT.oGrid.Columns(iPrintCol).DataType.Name.ToString()
                                    Case "Decimal"
                                        oPrint.PDrawStringRight(e, sCurPrintStr, fBodyFont, iThisColWidth, iLineHeight, iX, iY, True)
                                    Case "String"
                                        oPrint.PDrawStringLeft(e, sCurPrintStr, fBodyFont, iThisColWidth, iLineHeight, iX, iY, True)
                                    Case Else
                                        oPrint.PDrawStringCenter(e, sCurPrintStr, fBodyFont, iThisColWidth, iLineHeight, iX, iY, True)
                                End Select
                                iX = iX + iThisColWidth
                            End If
                        Next
                End Select
                iX = iPageLeft
                iY = iY + iLineHeight
            Next
            If oSubPrintDT.sOtherItems Is Nothing = False Then
                '如果有其他的项目也要打印出来，则...........'如果要打印标题便打印标题，不要的话下面的两行可以去掉
                iY = iY + 2
                ' Each trailing line has its own room check and is drawn at the current left edge,
                ' sized to its text.
                For iOtherItemsIndex = 0 To oSubPrintDT.sOtherItems.Count - 1
                    If PToPrintMoreLine() = False Then
                        Return -1
                    End If

                    iLineTitleWidth = oPrint.PWidth(e, oSubPrintDT.sOtherItems(iOtherItemsIndex), fBodyFont)
                    oPrint.PDrawStringLeft(e, oSubPrintDT.sOtherItems(iOtherItemsIndex), fBodyFont, iLineTitleWidth, iLineHeight, iX, iY)
                    iY = iY + iLineHeight
                Next
            End If
        Catch ex As Exception
            ex.ToString()
        End Try

    End Function

    ''' <summary>
    ''' Loads the bill 1950 layout for the current iBillID: body origin, row height and the
    ''' empty-row and rectangle flags from TBodyLocation, the printed columns from TBodyCol and the
    ''' fixed items from TopBottom. Millimetre values become units, so a JRowHeight of 7 gives 28.
    ''' With no TBodyLocation row, the previous origin and row height stay in place.
    ''' </summary>
    Private Sub PGetPrintPara()
        oBodyLocationDataSet = objClientData.PSelect("TBodyLocation", " Where JFunctionID = " & iBillID, True)
        oBodyDataSet = objClientData.PSelect("TBodyCol", " where JFunctionID = " & iBillID & " and JIsPrint=1 order by JNameNumber", True)
        oTopBottomDataSet = objClientData.PSelect("TopBottom", " Where JFunctionID = " & iBillID & " and JIsPrint = 1 order by JNameNumber", True)
        If Not oBodyLocationDataSet Is Nothing AndAlso oBodyLocationDataSet.Tables(0).Rows.Count > 0 Then
            oBodyLocationRow = oBodyLocationDataSet.Tables(0).Rows(0)
            iJxBodyLocation = oBodyLocationRow.Item("JxBodyLocation") * iPointPerMm
            iJyBodyLocation = oBodyLocationRow.Item("JyBodyLocation") * iPointPerMm
            dJBodyRowHeight = oBodyLocationRow.Item("JRowHeight") * iPointPerMm
            bBodyPrintEmptyRow = CType(oBodyLocationRow.Item("JPrintEmptyRow"), Boolean)
            bIsDrawRectangle = CType(oBodyLocationRow.Item("JPrintRectangle"), Boolean)
        End If
        oTopBottomRows = oTopBottomDataSet.Tables(0).Select()
    End Sub


    ''' <summary>
    ''' Draws the bill 1950 column header at the body origin: sTitle first, then one cell per
    ''' TBodyCol row, 32 units high and boxed when JPrintRectangle is set. The title row moves down
    ''' by fBodyFont.Height + 10. It leaves ixLocation at the body's left edge and iyLocation at the
    ''' first body row.
    ''' </summary>
    Private Sub PPrintBodyHeader(ByVal e As Printing.PrintPageEventArgs)
        ixLocation = iJxBodyLocation
        iyLocation = iJyBodyLocation
        oPrint.PDrawStringLeft(e, sTitle, fBodyFont, 120, 30, ixLocation, iyLocation, False)
        iX = iJxBodyLocation

        iyLocation = iyLocation + fBodyFont.Height + 10
        Dim oBodyRow As DataRow
        For Each oBodyRow In oBodyDataSet.Tables(0).Rows
            iRetangleWidth = oBodyRow.Item("JColumnWidth") * iPointPerMm
            oPrint.PDrawStringCenter(e, oBodyRow.Item("JCustomName"), fBodyFont, iRetangleWidth, iHeaderHeight, ixLocation, iyLocation, bIsDrawRectangle)
            ixLocation = ixLocation + iRetangleWidth
        Next
        ixLocation = iJxBodyLocation
        If iPageNumber = 1 Then
            iyLocation = iyLocation + iHeaderHeight
        Else
            iyLocation = iyLocation + dJBodyRowHeight
        End If
    End Sub

    ''' <summary>
    ''' Draws bill 1950 goods rows from iCurRowIndex using ixLocation and iyLocation. Before each
    ''' row it checks that the row fits above iPageTop + iPrintHeight: with that limit at 1040, a
    ''' 28-unit row at 1020 would reach 1048. In that case the cursor moves to iPageTop + 30,
    ''' bHasChangePage is set and False is returned. Cell text is found by each column's JFieldName,
    ''' and DBNull prints as empty.
    ''' </summary>
    Private Function PPrintBodyText(ByVal e As Printing.PrintPageEventArgs) As Boolean
        Dim bCanPrint As Boolean = True
        Dim iRowIndex As Integer
        Dim oBodyRow As DataRow
        Dim sCellText As String
        ' With no goods rows only the 30-unit gap is added and True is returned.
        If oGoodsDT.Rows.Count = 0 Then
            iyIsMoveLocation = iyLocation + 30
            ixLocation = iPageLeft
            iyLocation = iyIsMoveLocation
        Else
            For iRowIndex = iCurRowIndex To oGoodsDT.Rows.Count - 1
                If iPrintHeight + iPageTop < iyLocation + dJBodyRowHeight Then
                    ixLocation = iJxBodyLocation
                    iyLocation = iPageTop + 30
                    bCanPrint = False
                    bHasChangePage = True
                    Exit For
                End If
                For Each oBodyRow In oBodyDataSet.Tables(0).Rows
                    sCellText = IIf(IsDBNull(oGoodsDT.Rows(iRowIndex).Item(oBodyRow.Item("JFieldName"))), "", oGoodsDT.Rows(iRowIndex).Item(oBodyRow.Item("JFieldName")))
                    iRetangleWidth = oBodyRow.Item("JColumnWidth") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sCellText, fBodyFont, iRetangleWidth, dJBodyRowHeight, ixLocation, iyLocation, bIsDrawRectangle, True)
                    ixLocation = ixLocation + iRetangleWidth
                Next
                iCurRowIndex = iCurRowIndex + 1
                ' After the last row the cursor drops 30 below the body to the left margin, where
                ' the closing paragraphs start.
                If iCurRowIndex = oGoodsDT.Rows.Count Then
                    iyIsMoveLocation = iyLocation + dJBodyRowHeight + 30
                    ixLocation = iPageLeft
                    iyLocation = iyIsMoveLocation
                Else
                    ixLocation = iJxBodyLocation
                    iyLocation = iyLocation + dJBodyRowHeight
                End If
            Next
        End If
        Return bCanPrint
    End Function

    ''' <summary>
    ''' Prints the four sArticle paragraphs for bill 1950 in order, each continuing where the
    ''' previous page broke it off. A paragraph is flagged done only once PPrintCurLine reports it
    ''' finished. A False return exits, so later paragraphs wait for the next page. Gaps after the
    ''' paragraphs are 5, 30 and 5 units.
    ''' </summary>
    Private Sub PPrintBodyBottom(ByVal e As Printing.PrintPageEventArgs)
        If iBodyConPrinted(0) = 0 Then
            If PPrintCurLine(e, 0, fBodyFont) = True Then
                iBodyConPrinted(0) = 1
                iyLocation = iyLocation + 5
            Else
                Exit Sub
            End If
        End If
        If iBodyConPrinted(1) = 0 Then
            If PPrintCurLine(e, 1, fBodyFont) = True Then
                iBodyConPrinted(1) = 1
                iyLocation = iyLocation + 30
            Else
                Exit Sub
            End If
        End If
        If iBodyConPrinted(2) = 0 Then
            If PPrintCurLine(e, 2, fBodyFont) = True Then
                iBodyConPrinted(2) = 1
                iyLocation = iyLocation + 5
            Else
                Exit Sub
            End If
        End If
        If iBodyConPrinted(3) = 0 Then
            If PPrintCurLine(e, 3, fBodyFont) = True Then
                iBodyConPrinted(3) = 1
            Else
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws the remainder in sLeftText line by line across the full print width at iyLocation.
    ''' When nothing is pending and paragraph iArrayindex is not yet done, that paragraph is loaded
    ''' first. If another line does not fit, the cursor moves to the next page's start,
    ''' bHasChangePage is set and False is returned with the rest kept in sLeftText. An empty
    ''' paragraph returns True at once.
    ''' </summary>
    Private Function PPrintCurLine(ByVal e As Printing.PrintPageEventArgs, ByVal iArrayindex As Integer, ByVal fTextFont As Font) As Boolean
        Dim bCanPrint As Boolean = True
        If Len(sLeftText) = 0 And iBodyConPrinted(iArrayindex) = 0 Then
            sLeftText = sArticle(iArrayindex)
        End If

        Do While Len(sLeftText) > 0
            If iPrintHeight + iPageTop < iyLocation + iLineHeight Then
                iyLocation = iPageTop + 30
                ixLocation = iPageLeft
                bCanPrint = False
                bHasChangePage = True
                Exit Do
            End If
            ' Whatever PDrawString hands back is kept as the text still to draw, and each pass
            ' advances by iLineHeight rather than by the font height passed in.
            sLeftText = oPrint.PDrawString(e, sLeftText, fTextFont, iPrintWidth, fBodyFont.Height, ixLocation, iyLocation)
            iyLocation = iyLocation + iLineHeight
        Loop
        Return bCanPrint
    End Function


    ''' <summary>
    ''' Overwrites the page margins: top 32 units and left, right and bottom 60. Print height
    ''' follows the paper size, so 1100-unit paper leaves 1100 - 32 - 60 = 1008 and content must end
    ''' above iPageTop + iPrintHeight = 1040. Print width is fixed at 708, the first-part columns
    ''' are 440 and 280 wide, and lines are 24 units apart.
    ''' </summary>
    Private Sub PSetupPrinterInfo(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Notice that the printout is shifted down and to the right by iPageTop and iPageLeft.
        e.PageSettings.Margins.Top = 8 * iPointPerMm     '页面的上边距
        e.PageSettings.Margins.Left = 15 * iPointPerMm     '页面左边距
        e.PageSettings.Margins.Right = 15 * iPointPerMm    '页面右边距
        e.PageSettings.Margins.Bottom = 15 * iPointPerMm   '页面下边距
        iPageTop = e.PageSettings.Margins.Top
        iPageLeft = e.PageSettings.Margins.Left
        iPageRight = e.PageSettings.Margins.Right
        iPageBottom = e.PageSettings.Margins.Bottom
        iPaperWidth = 827
        iPaperHeight = e.PageSettings.PaperSize.Height
        iPrintWidth = 708
        iPrintHeight = iPaperHeight - iPageTop - iPageBottom
        iFirstPartLeftWidth = 110 * iPointPerMm '左边的宽度
        iFirstPartRightWidth = 70 * iPointPerMm '右边的宽度
        iLineHeight = 6 * iPointPerMm
        iYPlace = 6 * iPointPerMm

        PInitLocation()  ' 初始化打印位置
    End Sub

    Private Sub PInitLocation()
        ' Move the current location to where printing should start.
        iX = iPageLeft
        iY = iPageTop
    End Sub

    ''' <summary>
    ''' Loads the printed columns for iBillID into oBodyDT, then pulls out three special rows:
    ''' discount subtotal, tax rate and freight amount. Each row found sets its bPrint flag, keeps
    ''' its label and is removed, so it is drawn as a summary row instead of a goods column. In the
    ''' discount label [d] becomes the rate as a percentage, so sDiscRate 0.05 with format 0.00
    ''' gives 5.00%, and sDiscRate must then be numeric. A Nothing dataset leaves oBodyDT and the
    ''' flags unchanged.
    ''' </summary>
    Private Sub PGetBodyDT()
        Dim odrs() As DataRow
        Dim ssql As String
        Dim oDS As DataSet
        ssql = " where JFunctionID = " & iBillID.ToString() & " and JIsPrint = 1 order by JNameNumber"
        oDS = objClientData.PSelect("TBodyCol", ssql, True)
        If Not oDS Is Nothing Then
            oBodyDT = oDS.Tables(0)
            odrs = oBodyDT.Select("JFieldName='JDiscSubTotal'")
            If odrs.Length > 0 Then
                bPrintDiscSubTotalCol = True
                sDiscSubTotalCustomName = Replace(odrs(0).Item("JCustomName"), "[d]", Format(CDec(sDiscRate) * 100, sPercentFormat) & "%")
                oBodyDT.Rows.Remove(odrs(0))
            Else
                bPrintDiscSubTotalCol = False
            End If
            odrs = oBodyDT.Select("JFieldName='JTaxRate'")
            If odrs.Length > 0 Then
                bPrintTaxCol = True
                sTaxCustomName = odrs(0).Item("JCustomName")
                oBodyDT.Rows.Remove(odrs(0))
            Else
                bPrintTaxCol = False
            End If
            odrs = oBodyDT.Select("JFieldName='JFreightAmt'")
            If odrs.Length > 0 Then
                bPrintFreightCol = True
                sFreightCustomName = odrs(0).Item("JCustomName")
                oBodyDT.Rows.Remove(odrs(0))
            Else
                bPrintFreightCol = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws the logo at the pen and moves down by its height plus 24. While no image is loaded it
    ''' tries Clogo.gif from the executable's folder on each call. A missing or unreadable file is
    ''' ignored, and the page then starts without a logo.
    ''' </summary>
    Private Sub PPrintHeader(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Print Header
        If imgHeader Is Nothing Then
            Try
                imgHeader = Image.FromFile(Application.StartupPath & "\Clogo.gif")
            Catch ex As Exception
            End Try
        End If
        If Not imgHeader Is Nothing Then  '要求写到工函中
            e.Graphics.DrawImage(imgHeader, iX, iY)
            iY = iY + imgHeader.PhysicalDimension.Height + iYPlace
        End If
    End Sub

    ''' <summary>
    ''' Centres sTitle across the print width in the 24-point font; an empty title draws nothing and
    ''' leaves iY alone.
    ''' </summary>
    Private Sub PPrintTitle(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Print Title
        If sTitle.Length > 0 Then
            oPrint.PDrawStringCenter(e, sTitle, fTitleFont, iPrintWidth, fTitleFont.Height, iX, iY)
            iY = iY + fTitleFont.Height + iYPlace
        End If
    End Sub

    ''' <summary>
    ''' Draws the two-column information block on page 1. The left column pairs labels with values
    ''' (client, supplier, pay period, validity date); every label there takes the width of
    ''' sPayPeriodID, and values wrap in 440 minus that width. The right column starts at the same
    ''' iY, 440 to the right, with labels sized to sContractCodeID. PDrawTextSection's result is
    ''' added as the height used, with 0 counting as one line. iY ends at the lower of the two
    ''' column bottoms.
    ''' </summary>
    Private Sub PPrintFirstPart(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim iResult As Integer
        Dim iY2 As Integer  '没有中文的时候的高度
        Dim iTextFieldWidth As Integer
        iY2 = iY
        iTextFieldWidth = oPrint.PWidth(e, sPayPeriodID, fBodyFont)
        oPrint.PDrawStringLeft(e, sClientID, fBodyFont, iTextFieldWidth, iLineHeight, iX, iY)
        iResult = oPrint.PDrawTextSection(e, sClient, fBodyFont, iFirstPartLeftWidth - iTextFieldWidth, iLineHeight, iX + iTextFieldWidth, iY)
        If iResult = 0 Then
            iY = iY + iLineHeight
        Else
            iY = iY + iResult
        End If

        oPrint.PDrawStringLeft(e, sSupplierID, fBodyFont, iTextFieldWidth, iLineHeight, iX, iY)
        iResult = oPrint.PDrawTextSection(e, sSupplier, fBodyFont, iFirstPartLeftWidth - iTextFieldWidth, iLineHeight, iX + iTextFieldWidth, iY)
        If iResult = 0 Then
            iY = iY + iLineHeight
        Else
            iY = iY + iResult
        End If
        oPrint.PDrawStringLeft(e, sPayPeriodID, fBodyFont, iTextFieldWidth, iLineHeight, iX, iY)
        iResult = oPrint.PDrawTextSection(e, sPayPeriod, fBodyFont, iFirstPartLeftWidth - iTextFieldWidth, iLineHeight, iX + iTextFieldWidth, iY)
        If iResult = 0 Then
            iY = iY + iLineHeight
        Else
            iY = iY + iResult
        End If
        oPrint.PDrawStringLeft(e, sValidyDateID, fBodyFont, iTextFieldWidth, iLineHeight, iX, iY)
        iResult = oPrint.PDrawTextSection(e, sValidyDate, fBodyFont, iFirstPartLeftWidth - iTextFieldWidth, iLineHeight, iX + iTextFieldWidth, iY)
        If iResult = 0 Then
            iY = iY + iLineHeight
        Else
            iY = iY + iResult
        End If

        '---
        iTextFieldWidth = oPrint.PWidth(e, sContractCodeID, fBodyFont)
        oPrint.PDrawStringLeft(e, sContractCodeID, fBodyFont, iTextFieldWidth, iLineHeight, iX + iFirstPartLeftWidth, iY2)
        iResult = oPrint.PDrawTextSection(e, sContractCode, fBodyFont, iFirstPartRightWidth - iTextFieldWidth, iLineHeight, iX + iFirstPartLeftWidth + iTextFieldWidth, iY2)
        If iResult = 0 Then
            iY2 = iY2 + iLineHeight
        Else
            iY2 = iY2 + iResult
        End If
        oPrint.PDrawStringLeft(e, sContractTypeID, fBodyFont, iTextFieldWidth, iLineHeight, iX + iFirstPartLeftWidth, iY2)
        iResult = oPrint.PDrawTextSection(e, sContractType, fBodyFont, iFirstPartRightWidth - iTextFieldWidth, iLineHeight, iX + iFirstPartLeftWidth + iTextFieldWidth, iY2)
        If iResult = 0 Then
            iY2 = iY2 + iLineHeight
        Else
            iY2 = iY2 + iResult
        End If
        oPrint.PDrawStringLeft(e, sSignAddressID, fBodyFont, iTextFieldWidth, iLineHeight, iX + iFirstPartLeftWidth, iY2)
        iResult = oPrint.PDrawTextSection(e, sSignAddress, fBodyFont, iFirstPartRightWidth - iTextFieldWidth, iLineHeight, iX + iFirstPartLeftWidth + iTextFieldWidth, iY2)
        If iResult = 0 Then
            iY2 = iY2 + iLineHeight
        Else
            iY2 = iY2 + iResult
        End If
        oPrint.PDrawStringLeft(e, sSignTimeID, fBodyFont, iTextFieldWidth, iLineHeight, iX + iFirstPartLeftWidth, iY2)
        iResult = oPrint.PDrawTextSection(e, sSignTime, fBodyFont, iFirstPartRightWidth - iTextFieldWidth, iLineHeight, iX + iFirstPartLeftWidth + iTextFieldWidth, iY2)
        If iResult = 0 Then
            iY2 = iY2 + iLineHeight
        Else
            iY2 = iY2 + iResult
        End If
        If iY2 > iY Then
            iY = iY2
        End If

    End Sub

    ''' <summary>
    ''' Draws the goods grid for the default and 1307 paths and the summary rows beneath it. It
    ''' returns -1 whenever the page fills and 0 once everything up to the uppercase total is
    ''' printed. Column headings repeat on each page until iPrintedSubTotalRow(10) is -1, and rows
    ''' resume at iCurRowIndex. Summary rows follow in a fixed order, each drawn only while its flag
    ''' shows it unprinted, so a break between them resumes at the first missing one.
    ''' </summary>
    Private Function PPrintGoodsRecord(ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Integer
        Dim iColWidth, iAlignCol As Integer
        Dim sFormat As String
        Dim obj As Object
        Dim iCol As Integer
        PIniXLocation()
        If iPrintedSubTotalRow(10) <> -1 Then
            iBodyTopY = iY '求得边框的起始位置
        Else
            iBodyTopY = -1
        End If
        ' This While runs at most once and acts as an If with a jump out when the heading row does
        ' not fit; the heading row is 5 units taller than body rows.
        While iPrintedSubTotalRow(10) <> -1
            ' Print column headings.
            If PToPrintMoreLine() Then
                For iCol = 0 To iPrintColCount - 1
                    iColWidth = oBodyDT.Rows(iCol).Item("JColumnWidth") * iPointPerMm
                    oPrint.PDrawStringCenter(e, oBodyDT.Rows(iCol).Item("JCustomName"), fBodyFont, iColWidth, iLineHeight + 5, iX, iY, True)
                    iX = iX + iColWidth
                Next
                PIniXLocation()
                iY = iY + iLineHeight + 5
            Else
                PPrintGoodsRecord = -1
                GoTo SetBodyBottom
            End If
            Exit While
        End While
        While iCurRowIndex <= oGoodsDT.Rows.Count - 1
            If PToPrintMoreLine() Then
                For iCol = 0 To iPrintColCount - 1
                    Dim fieldName As String
                    fieldName = oBodyDT.Rows(iCol).Item("JFieldName")
                    obj = oGoodsDT.Rows(iCurRowIndex).Item(fieldName)
                    iColWidth = oBodyDT.Rows(iCol).Item("JColumnWidth") * iPointPerMm
                    iAlignCol = oBodyDT.Rows(iCol).Item("JTextAlignID")
                    ' A name containing Qty uses sQtyFormat and one containing Price uses
                    ' sPriceFormat; any field matching none of the patterns falls back to
                    ' sAmtFormat.
                    If fieldName Like "*Qty*" Then
                        sFormat = sQtyFormat
                    ElseIf fieldName Like "*Price*" Then
                        sFormat = sPriceFormat
                    ElseIf fieldName Like "*Percent*" Then
                        sFormat = sPercentFormat
                    Else
                        sFormat = sAmtFormat
                    End If
                    ' JTextAlignID 0 hands the raw value and its column type to PDrawRnData, while
                    ' 1, 4 and 7 format first and align left, centre and right; any other id draws
                    ' nothing for the cell, but the pen still moves on.
                    Select Case iAlignCol
                        Case 0
                            oPrint.PDrawRnData(e, obj, fBodyFont, iColWidth, iLineHeight, iX, iY, sFormat, oGoodsDT.Columns(fieldName).DataType, fieldName)
                        Case 1
                            obj = PReturnFormatString(obj, fieldName, sFormat)
                            oPrint.PDrawStringLeft(e, obj, fBodyFont, iColWidth, iLineHeight, iX, iY, True)
                        Case 4
                            obj = PReturnFormatString(obj, fieldName, sFormat)
                            oPrint.PDrawStringCenter(e, obj, fBodyFont, iColWidth, iLineHeight, iX, iY, True)
                        Case 7
                            obj = PReturnFormatString(obj, fieldName, sFormat)
                            oPrint.PDrawStringRight(e, obj, fBodyFont, iColWidth, iLineHeight, iX, iY, True)
                    End Select
                    iX = iX + iColWidth
                Next
                iCurRowIndex += 1
                PIniXLocation()
                iY += iLineHeight
            Else
                PPrintGoodsRecord = -1
                GoTo SetBodyBottom
            End If
        End While
        If PDrawGoodsSubTotal(e) <> -1 Then
            If bPrintDiscSubTotalCol = True Then
                If PPrintAmtRow(e, 1, sDiscSubTotalCustomName, Format(dSubTotalAmt1, sAmtFormat)) = -1 Then
                    PPrintGoodsRecord = -1
                    GoTo SetBodyBottom
                End If
            End If
            If bPrintFreightCol = True Then
                If PPrintAmtRow(e, 2, sFreightCustomName, sFreightAmt) = -1 Then
                    PPrintGoodsRecord = -1
                    GoTo SetBodyBottom
                End If
            End If
            If bPrintTaxCol = True Then
                ' The extra subtotal row between freight and tax appears only when both are
                ' printed.
                If bPrintFreightCol = True Then
                    If PPrintAmtRow(e, 4, "小    计", Format(dSubTotalAmt2, sAmtFormat)) = -1 Then
                        PPrintGoodsRecord = -1
                        GoTo SetBodyBottom
                    End If
                End If
                If PPrintAmtRow(e, 6, sTaxCustomName, Format(dTaxAmt, sAmtFormat)) = -1 Then
                    PPrintGoodsRecord = -1
                    GoTo SetBodyBottom
                End If
            End If

            ' The uppercase total spans the full table width, and its flag at index 10 is what
            ' finally marks the goods section complete.
            If PPrintAmtRow(e, 8, "合    计", Format(dTotalAmt, sAmtFormat)) <> -1 Then  '合计那一行是红利之后的改动

                If PToPrintMoreLine() Then
                    If iPrintedSubTotalRow(10) = 0 Then
                        oPrint.PDrawSnRLeft(e, sUpTotalAmt, fBodyFont, iTotalColWidth, iLineHeight, iX, iY)
                        iPrintedSubTotalRow(10) = -1
                        iY = iY + iLineHeight
                    End If
                Else
                    PPrintGoodsRecord = -1
                End If
            Else
                PPrintGoodsRecord = -1
            End If
        End If
' Whether the section finished or broke off, the bottom of what was drawn becomes the frame's
' lower edge.
SetBodyBottom:
        iBodyBottomY = iY '求得边框结束位置
    End Function

    ''' <summary>
    ''' Left edge for goods rows: the configured body origin for bill 1307, otherwise the left
    ''' margin.
    ''' </summary>
    Private Sub PIniXLocation()
        If iBillID = 1307 Then  '需要订货单的时候
            iX = iJxBodyLocation
        Else
            iX = iPageLeft
        End If
    End Sub

    ''' <summary>
    ''' Applies the format only when the field name contains Qty, Price, Percent, Amt or Rate, so
    ''' 12.5 with 0.00 becomes 12.50; any other value comes back unchanged apart from the conversion
    ''' to String made by the return type.
    ''' </summary>
    Private Function PReturnFormatString(ByVal myCurData As Object, ByVal myFieldName As String, ByVal myCurDataFromat As String) As String
        If myFieldName Like "*Qty*" Then
            myCurData = Format((myCurData), myCurDataFromat)
        ElseIf myFieldName Like "*Price*" Then
            myCurData = Format((myCurData), myCurDataFromat)
        ElseIf myFieldName Like "*Percent*" Then
            myCurData = Format((myCurData), myCurDataFromat)
        ElseIf myFieldName Like "*Amt*" Or myFieldName Like "*Rate*" Then
            myCurData = Format((myCurData), myCurDataFromat)
        End If
        PReturnFormatString = myCurData
    End Function

    ''' <summary>
    ''' Prints paragraph iBodyConNumber once for the default and 1307 paths; an empty paragraph or
    ''' one already flagged is skipped and 0 returned. The paragraph is loaded only when no
    ''' remainder is pending, so text cut off on the previous page continues. It is flagged done
    ''' only when its remainder runs out, and -1 means the page filled first.
    ''' </summary>
    Private Function PPrintBodyCon(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal iBodyConNumber As Integer) As Integer
        If iBodyConPrinted(iBodyConNumber) = 0 And sArticle(iBodyConNumber).Length > 0 Then
            If Len(sLeftText) = 0 Then sLeftText = sArticle(iBodyConNumber)
            If PPrintBodyCon(e) = -1 Then
                Return -1
            Else
                iBodyConPrinted(iBodyConNumber) = 1
            End If
        End If
    End Function

    ''' <summary>
    ''' Draws sLeftText one line at a time across the print width while a line still fits above
    ''' iPageTop + iPrintHeight. It returns -1 with the rest left in sLeftText, and otherwise falls
    ''' through returning 0.
    ''' </summary>
    Private Function PPrintBodyCon(ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Integer

        While Len(sLeftText) > 0
            If iY + iLineHeight <= iPageTop + iPrintHeight Then
                sLeftText = oPrint.PDrawString(e, sLeftText, fBodyFont, iPrintWidth, fBodyFont.Height, iX, iY)
                iY = iY + iLineHeight
            Else
                Return -1
            End If
        End While
    End Function

    ''' <summary>
    ''' Draws sSupplierInfo and sClientInfo side by side, each half the print width, in boxes as
    ''' tall as the longer one. The height is the line count (split on line feeds) times the font
    ''' height, so 5 and 3 lines with a 20-unit font give 100. A block too tall for any page shows a
    ''' message and returns 0, ending the run without it. Otherwise -1 is returned until a page has
    ''' room for the gaps plus the block.
    ''' </summary>
    Private Function PLastPart(ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Integer
        Dim iSupClientRowCount, iClientRowCount As Integer
        Dim iBox As Integer
        iSupClientRowCount = Split(sSupplierInfo, vbLf).Length
        iClientRowCount = Split(sClientInfo, vbLf).Length
        If iSupClientRowCount > iClientRowCount Then
            iBox = iSupClientRowCount * fBodyFont.Height
        Else
            iBox = iClientRowCount * fBodyFont.Height
        End If
        ' A block that does not fit below the logo on an empty page is never printed.
        Dim iTopY As Integer = iPageTop
        If Not imgHeader Is Nothing Then iTopY = iTopY + imgHeader.PhysicalDimension.Height + iYPlace
        If iTopY + iBox + 40 > iPageTop + iPrintHeight OrElse iTopY + iBox + 10 > 1109 Then
            MsgBox("约尾超长，将不打印！")
            Return 0
        End If
        ' The block fits in principle but not below the current pen, so a new page is requested.
        If iY + iBox + 10 > 1109 Then
            Return -1 '换页
        End If
        iY = iY + 20
        If iY + iBox + 20 <= iPageTop + iPrintHeight Then
            'iY与iX之间的Y轴方向的偏离量yoffset设定
            oPrint.PDrawTextSection(e, sSupplierInfo, fBodyFont, iPrintWidth / 2, iBox, iPageLeft, iY + 20, True)
            oPrint.PDrawTextSection(e, sClientInfo, fBodyFont, iPrintWidth / 2, iBox, iPageLeft + iPrintWidth / 2, iY + 20, True)
            iY = iY + 20 + iBox
        Else
            Return -1 '换页
        End If
    End Function
    '为表的结尾部分设计的
    Private Function PPrintReturnFirstPart(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal oRow As DataRow) As Integer
        Dim iRetLineLenth As Integer
        Dim iY1 As Integer  '没有中文的时候的高度
        iY1 = iY
        Dim sHeadText As String = Nothing
        Dim sLine1Text As String
        Dim sLine2Text As String
        Dim sLine3Text As String
        Dim sLine4Text As String
        sLine1Text = "返利方式："
        sLine2Text = "返利期："

        sLine3Text = "进货额百分点："
        sLine4Text = "销售额百分点："

        Try
            If iY + (iLineHeight * 4) + 20 > iPageTop + iPrintHeight Then
                Return -1
            End If
            Select Case System.Convert.ToInt32(oRow.Item("JReturnTimeType"))
                Case 1
                    If iHasPrint = 1 Then
                        Return 0
                    Else
                        iHasPrint = 1
                    End If
                    sHeadText = "月返"
                Case 2
                    If iHasPrint = 2 Then
                        Return 0
                    Else
                        iHasPrint = 2
                    End If
                    sHeadText = "季返"
                Case 3
                    If iHasPrint = 3 Then
                        Return 0
                    Else
                        iHasPrint = 3
                    End If
                    sHeadText = "年返"
            End Select
            ' The method type picks the formula text appended to the label; any other value leaves
            ' the bare label.
            Select Case System.Convert.ToInt32(oRow.Item("JReturnMethodType"))
                Case 1
                    sLine1Text = sLine1Text & "按进货额*百分点"
                Case 2
                    sLine1Text = sLine1Text & "按销售额*百分点"
                Case 3
                    sLine1Text = sLine1Text & "按进货额*百分点+销售额*百分点"
            End Select
            sLine2Text = sLine2Text & oRow.Item("JBeginDate") & " 至 " & oRow.Item("JEndDate")
            sLine3Text = sLine3Text & oRow.Item("JReturnPurchPer") & " %"
            sLine4Text = sLine4Text & oRow.Item("JReturnSalePer") & " %"

            iRetLineLenth = oPrint.PWidth(e, sLine1Text, fBodyFont)
            ' Starting at iY 200 with 24-unit lines, the heading lands at 248 and the two left
            ' lines at 272 and 296; the right column also uses 272 and 296, so iY ends at 296.
            iY = iY + (iLineHeight * 2)

            oPrint.PDrawStringLeft(e, sHeadText, fBodyFont, iRetLineLenth, iLineHeight, iX, iY)
            iY = iY + iLineHeight
            oPrint.PDrawStringLeft(e, sLine1Text, fBodyFont, iRetLineLenth, iLineHeight, iX, iY)

            iY = iY + iLineHeight
            oPrint.PDrawStringLeft(e, sLine3Text, fBodyFont, iRetLineLenth, iLineHeight, iX, iY)


            '---
            iRetLineLenth = oPrint.PWidth(e, sLine2Text, fBodyFont)
            iY1 = iY1 + (iLineHeight * 3)
            oPrint.PDrawStringLeft(e, sLine2Text, fBodyFont, iRetLineLenth, iLineHeight, iX + iFirstPartLeftWidth, iY1)
            iY1 = iY1 + iLineHeight
            oPrint.PDrawStringLeft(e, sLine4Text, fBodyFont, iRetLineLenth, iLineHeight, iX + iFirstPartLeftWidth, iY1)

            If iY1 > iY Then
                iY = iY1
            End If
        Catch ex As Exception
            ex.ToString()
            Return 0
        End Try
    End Function

    '为表的结尾部分设计的
    Private Function PPrintReturnBenchGrid(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal iBenchType As Integer) As Integer
        Dim iCol, iRow, iThisWidth, iThisHeight As Integer
        Dim sData As String
        Dim sColHead As String
        Dim oDT As DataTable = Nothing
        iThisWidth = 160
        iThisHeight = iLineHeight + 5
        Try
            Select Case iBenchType
                Case 1
                    oDT = oBenchDT1
                Case 2
                    oDT = oBenchDT2
                Case 3
                    oDT = oBenchDT3
            End Select

            If iY + ((iLineHeight + 5) * (oDT.Rows.Count + 1)) + 20 > iPageTop + iPrintHeight Then
                Return -1
            End If
            PIniXLocation()
            iY = iY + iThisHeight
            For iCol = 0 To oDT.Columns.Count - 1
                Select Case oDT.Columns(iCol).ColumnName
                    Case "JBeginAmt"
                        sColHead = "起始金额"
                    Case "JEndAmt"
                        sColHead = "结束金额"
                    Case "JReturnPurchPer"
                        sColHead = "进货额百分点(%)"
                    Case "JReturnSalePer"
                        sColHead = "销售额百分点(%)"
                    Case Else
                        Continue For
                End Select
                oPrint.PDrawStringCenter(e, sColHead, fBodyFont, iThisWidth, iThisHeight, iX, iY, True)
                iX = iX + iThisWidth
            Next
            PIniXLocation()
            iY = iY + iThisHeight

            For iRow = 0 To oDT.Rows.Count - 1

                For iCol = 0 To oDT.Columns.Count - 1
                    Select Case oDT.Columns(iCol).ColumnName
                        Case "JBeginAmt"
                        Case "JEndAmt"
                        Case "JReturnPurchPer"
                        Case "JReturnSalePer"
                        Case Else
                            Continue For
                    End Select

                    ' A DBNull cell prints as empty; other values are converted to text
                    ' implicitly.
                    If oDT.Rows(iRow).Item(iCol) IsNot DBNull.Value = True Then
                        sData = oDT.Rows(iRow).Item(iCol)
                    Else
                        sData = ""
                    End If

                    'Print the String

                    oPrint.PDrawStringCenter(e, sData, fBodyFont, iThisWidth, iThisHeight, iX, iY, True)

                    iX = iX + iThisWidth
                Next
                PIniXLocation()
                iY = iY + iThisHeight
            Next

        Catch ex As Exception
            ex.ToString()
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Decides how many goods columns fit the print width and how wide the summary labels are.
    ''' Columns are taken in order until the next would pass 708, so widths of 30, 40 and 25 mm give
    ''' running totals of 120, 280 and 380. iGoodsSubTotalColWidth covers the columns before the
    ''' first JGridQty or JGridAmt, and iSubTotalColWidth those before JGridAmt. The width totals
    ''' add onto their previous values, so they must be zero at the start of a run.
    ''' </summary>
    Private Sub PGetPrintColCount()
        Dim iColIndex As Integer
        Dim iColWidth As Integer
        Dim bPrintAmtCol As Boolean
        Dim bPrintSubTotalCol As Boolean
        For iColIndex = 0 To oBodyDT.Rows.Count - 1
            iColWidth = oBodyDT.Rows(iColIndex).Item("JColumnWidth") * iPointPerMm
            ' Exit For leaves iColIndex at the first column that would overflow; a completed loop
            ' leaves it at Rows.Count. Either way iPrintColCount becomes the number of columns
            ' that fit.
            If iTotalColWidth + iColWidth > iPrintWidth Then
                Exit For
            Else
                iTotalColWidth = iTotalColWidth + iColWidth
            End If
            If oBodyDT.Rows(iColIndex).Item("JFieldName").ToString() = "JGridQty" OrElse oBodyDT.Rows(iColIndex).Item("JFieldName").ToString() = "JGridAmt" Then
                bPrintSubTotalCol = True
            End If
            If oBodyDT.Rows(iColIndex).Item("JFieldName").ToString() = "JGridAmt" Then
                bPrintAmtCol = True
            End If
            If bPrintSubTotalCol = False Then '计算小计框的宽度和小计的列数目
                iGoodsSubTotalColWidth = iGoodsSubTotalColWidth + iColWidth
                iGoodsSubTotalColCount = iColIndex + 1
            End If

            If bPrintAmtCol = False Then '计算小计栏的宽度和栏目的数目
                iSubTotalColWidth = iSubTotalColWidth + iColWidth
                iSubTotalColCount = iColIndex + 1
            End If
        Next
        iPrintColCount = iColIndex

    End Sub

    ''' <summary>
    ''' True when one more line fits: portrait compares iY with the bottom of the print area, and
    ''' landscape with iPageLeft + iPrintWidth. Otherwise the function falls through returning
    ''' False.
    ''' </summary>
    Private Function PToPrintMoreLine() As Boolean
        If oPrintDocument.DefaultPageSettings.Landscape = False Then
            If iY + iLineHeight <= iPageTop + iPrintHeight Then
                Return True
            End If
        Else
            If iY + iLineHeight <= iPageLeft + iPrintWidth Then
                Return True
            End If
        End If

    End Function

    ''' <summary>
    ''' Computes the totals once per run from oGoodsDT. A goods amount of 1000 with sDiscRate 0.1
    ''' gives 900 after discount, freight 50 gives 950, and sTaxRate 0.17 gives tax 161.50 and a
    ''' total of 1111.50. Discount, freight and tax enter only when PGetBodyDT found their rows. The
    ''' tax is always computed, so sTaxRate must be numeric.
    ''' </summary>
    Private Sub PGetAmt()
        Dim odr As DataRow
        For Each odr In oGoodsDT.Rows
            dTotalQty = dTotalQty + odr.Item("JGridQty")
            dSubTotalAmt = dSubTotalAmt + odr.Item("JGridAmt")
        Next

        If bPrintDiscSubTotalCol = True Then
            dSubTotalAmt1 = dSubTotalAmt * CDec(1 - sDiscRate)
        Else
            dSubTotalAmt1 = dSubTotalAmt
        End If
        If bPrintFreightCol Then
            dSubTotalAmt2 = dSubTotalAmt1 + CDec(sFreightAmt)
        Else
            dSubTotalAmt2 = dSubTotalAmt1
        End If

        ' Rounded to two decimals before it enters the total, so the printed tax and the total
        ' agree.
        dTaxAmt = Math.Round(dSubTotalAmt2 * CDec(sTaxRate), 2)
        If bPrintTaxCol Then
            dTotalAmt = dSubTotalAmt2 + dTaxAmt
        Else
            dTotalAmt = dSubTotalAmt2
        End If
        sUpTotalAmt = "　合计（大写）：" & oTransition.PTransDecimalToChn(dTotalAmt)
    End Sub

    ''' <summary>
    ''' Draws one summary row. Its label is centred over the columns before JGridAmt and the amount
    ''' is right-aligned in the remaining width, so a total width of 680 and a label width of 520
    ''' leave a 160-wide amount box at iX + 520. The flag is set to -1 so the row is not drawn again
    ''' after a page break. It returns -1 only when no line fits; a row already printed is skipped
    ''' and 0 returned.
    ''' </summary>
    Private Function PPrintAmtRow(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal iRowIndex As Integer, ByVal sSubTotalData As String, ByVal sAmtData As String) As Integer
        If PToPrintMoreLine() Then
            If iPrintedSubTotalRow(iRowIndex) = 0 Then
                oPrint.PDrawSnRCenter(e, sSubTotalData, fBodyFont, iSubTotalColWidth, iLineHeight, iX, iY)
                oPrint.PDrawSnRRight(e, sAmtData, fBodyFont, iTotalColWidth - iSubTotalColWidth, iLineHeight, iX + iSubTotalColWidth, iY)
                iPrintedSubTotalRow(iRowIndex) = -1
                iY = iY + iLineHeight
            End If
        Else
            Return -1
        End If

    End Function

    ''' <summary>
    ''' Draws the goods subtotal row. The label spans the columns before the first quantity or
    ''' amount column, then each remaining printed column gets a right-aligned cell: total quantity,
    ''' goods amount before discount, or blank. It returns -1 when the line does not fit; otherwise
    ''' the row is flagged in index 0 and the pen moves to the next line.
    ''' </summary>
    Private Function PDrawGoodsSubTotal(ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Integer
        Dim iGoodsSubTotalColWidth1, iCol As Integer
        Dim sGoodsSubTotal As String
        If PToPrintMoreLine() Then
            If iPrintedSubTotalRow(0) = 0 Then
                oPrint.PDrawSnRCenter(e, "小    计", fBodyFont, iGoodsSubTotalColWidth, iLineHeight, iX, iY)
                iX = iX + iGoodsSubTotalColWidth
                For iCol = iGoodsSubTotalColCount To iPrintColCount - 1
                    Dim fieldCaption As String
                    fieldCaption = oBodyDT.Rows(iCol).Item("JFieldName")
                    iGoodsSubTotalColWidth1 = oBodyDT.Rows(iCol).Item("JColumnWidth") * iPointPerMm
                    Select Case fieldCaption
                        Case "JGridQty"
                            sGoodsSubTotal = Format(dTotalQty, sQtyFormat)
                        Case "JGridAmt"
                            sGoodsSubTotal = Format(dSubTotalAmt, sAmtFormat)
                        Case Else
                            sGoodsSubTotal = ""
                    End Select
                    oPrint.PDrawSnRRight(e, sGoodsSubTotal, fBodyFont, iGoodsSubTotalColWidth1, iLineHeight, iX, iY)
                    iX = iX + iGoodsSubTotalColWidth1
                Next
                iPrintedSubTotalRow(0) = -1
                PIniXLocation()
                iY = iY + iLineHeight
            End If
        Else
            Return -1
        End If


    End Function

    ''' <summary>
    ''' Draws the frame around the goods block recorded on this page, one unit outside it on each
    ''' side and as wide as the columns that fit.
    ''' </summary>
    Private Sub PPrintFrameLine(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        If iBodyTopY <> -1 Then  '只有iBodyTopY不为-1的时候才打印边框
            PIniXLocation()
            oPrint.PDrawSnRLeft(e, "", fBodyFont, iTotalColWidth + 2, iBodyBottomY - iBodyTopY + 2, iX - 1, iBodyTopY - 1)
        End If
    End Sub

    ''' <summary>
    ''' Draws every row of oTopBottomRows at its configured millimetre position, appending the
    ''' matching bill value to the label for known field names. JPageNum shows the current page
    ''' number, JPrintTime the current time, and unknown names draw just their label. The bill name
    ''' uses the 18-point font for 1950 and the 24-point font otherwise. iY ends 30 below the lowest
    ''' item, so following content starts beneath them.
    ''' </summary>
    Private Sub PPrintBottom(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Print the footer text.

        Dim iIndex As Integer

        Dim sText As String
        For iIndex = 0 To oTopBottomRows.Length - 1
            Select Case Trim(oTopBottomRows(iIndex)("JFieldName"))

                Case "JBillName"
                    sText = oTopBottomRows(iIndex).Item("JCustomName")
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    If iBillID = 1950 Then
                        oPrint.PDrawStringLeft(e, sText, fTitle2Font, 0, 0, ixLocation, iyLocation, False)
                    Else
                        oPrint.PDrawStringLeft(e, sText, fTitleFont, 0, 0, ixLocation, iyLocation, False)
                    End If

                Case "JDeptID"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sDeptID
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JBillDate"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sBillDate
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JBillCode"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sBillCode
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JSupClientID"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sSupClientID
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JReceiveMan"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sReceiveMan
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JReceiveFax"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sReceiveFax
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JCopyTo"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sCopyTo
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JSender"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sSender
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JSenderFax"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sSenderFax
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JSubject"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sSubject
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JSheetNumber"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sNumber
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JPayMethod"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sSettlementID
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JDeliveryTime"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sDeliveryDaten
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JInputrID"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sInputrId
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JChkrID"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sChkrID
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JMemo"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sMemo
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JPageNum"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & iPageNumber
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)
                Case "JCompanyName"
                    sText = oTopBottomRows(iIndex).Item("JCustomName")
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JTelPhone"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sDeptTel
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JAddress"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sDeptAddress
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JPrintTime"
                    sText = "【" & oTopBottomRows(iIndex).Item("JCustomName") & Now & "】"
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JHandleName"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sHandleID
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case "JArea"
                    sText = oTopBottomRows(iIndex).Item("JCustomName") & sArea
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

                Case Else
                    sText = oTopBottomRows(iIndex).Item("JCustomName")
                    ixLocation = oTopBottomRows(iIndex).Item("JxLocation") * iPointPerMm
                    iyLocation = oTopBottomRows(iIndex).Item("JyLocation") * iPointPerMm
                    oPrint.PDrawStringLeft(e, sText, fBodyFont, 0, 0, ixLocation, iyLocation, False)

            End Select
            If iY < iyLocation Then iY = iyLocation
        Next
        iY = iY + 30
    End Sub


    ''' <summary>
    ''' Table descriptors drawn by PPrintTables, starting with one empty slot; PoPrintDTsSubNew
    ''' resizes the array and callers fill each entry.
    ''' </summary>
    Public oPrintDTs(0) As oPrintDT

    ''' <summary>
    ''' One table to print: the grid object, read through Cols for type 0 or as a DataTable for type
    ''' 1; an optional fixed position used when bPosition is set; the column names to print;
    ''' per-column widths for type 1; an optional title; and optional trailing lines.
    ''' </summary>
    Public Structure oPrintDT
        Public oGrid As Object
        Public ioGridType As Integer '表示网格类型
        Public bPosition As Boolean
        Public iX As Integer
        Public iY As Integer
        Public sPrintColNames As String()
        Public iColWidth As ArrayList
        Public sTableTitle As String
        Public sOtherItems As ArrayList
    End Structure

    ''' <summary>
    ''' Closing the preview resets the table, rebate-row and rebate-heading cursors so the next
    ''' preview starts from the first table and row; the other cursors are cleared at the end of
    ''' each run.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        iRow = 0
        iSubRow = 0
        iSubItem = 0
        iHasPrint = 0
        MyBase.OnClosed(e)
    End Sub
End Class
