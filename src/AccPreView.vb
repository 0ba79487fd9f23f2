Imports System.Drawing.Printing
Imports ClientDataManage

''' <summary>
''' Hidden from the designer toolbox by the ToolboxItem(False) attribute. One instance drives one
''' PrintDocument. Every draw call converts template coordinates by multiplying them by iChangeSize,
''' and all paging state is kept in the fields below between PrintPage events.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class AccPreView

    Public WithEvents oPrintDocument As New PrintDocument  '打印文档
    Private oPrint As New Print      '打印处理类
    Private objClientData As New ClientData    '客户端数据类
    Private oTransition As New Transition
    Private oAccBillData As New AccBillData
    ''' <summary>
    ''' Supplies the amount and quantity format strings (sAmtDecbit, sQtyDecBit) that the voucher
    ''' body and totals rows pass to Format.
    ''' </summary>
    Private ClientPara As ClientPara
    '数据属性
    Public iBeginPageNum As Integer
    ''' <summary>
    ''' iBeginPageNum, iEndPageNum and iPageBoundMethod are read only by PGetBeginAndEndPageNum. A
    ''' method value of 1 limits printing to the begin..end page range; any other value prints all
    ''' pages.
    ''' </summary>
    Public iEndPageNum As Integer
    Public iPageBoundMethod As Integer
    ''' <summary>
    ''' Tables(0) holds the rows to print (accounts, memo lines or voucher headers). For the voucher
    ''' paths, Tables(1) holds the voucher grid rows linked by JBillID.
    ''' </summary>
    Public oPrintDS As DataSet          '打印数据集
    Public sAccPara As String           '科目段【用于科目汇总】
    Public iFunctionID As Integer        '功能编号
    Public iOperationID As Integer   '操作编号
    ''' <summary>
    ''' Appended directly after the view name in PGetPrintDS with no separator added. It must
    ''' therefore start with a space and a complete WHERE clause, or be empty.
    ''' </summary>
    Public sConditionStr As String      '查询条件(凭证查询) 
    ''' <summary>
    ''' Used only by the footer's JBillDate field. Function 35060 prints the begin–end range; the
    ''' other non-1951 functions print only dBeginDate.
    ''' </summary>
    Public dBeginDate, dEndDate As DateTime    '查询时间段(结转摘要)
    Public sHeaderContent, sTitle As String    '列头内容，标题(明细账)
    '页头相关属性
    Public sDeptName As String
    ''' <summary>
    ''' The header and footer strings here are concatenated after the template caption by
    ''' PPrintBottom. Most are printed only for function 1951.
    ''' </summary>
    Public sInputrName As String
    Public sBillDate As String
    Public sBillCode As String
    Public sSupClientName As String
    Public sMemo As String
    '页尾相关属性
    Public sHandleName, sChkrName As String
    '打印相关表的数据集
    Private oBodyLocationDataSet As New DataSet
    ''' <summary>
    ''' Template rows for captions outside the table body. They are filtered by function ID and
    ''' JIsPrint = 1 and ordered by JNameNumber, so their draw order follows JNameNumber.
    ''' </summary>
    Private oTopBottomDataSet As New DataSet
    Private oBodyDataSet As New DataSet
    Private oBottomMemoDataSet As DataSet
    Private oBodyLocationRow As DataRow
    ''' <summary>
    ''' Array snapshot of the header/footer template taken once per run in PGetPrintPara.
    ''' PPrintBottom iterates it on every page.
    ''' </summary>
    Private oTopBottomRows() As DataRow
    Private iJxBodyLocation As Integer     '水平位置
    Private iJyBodyLocation As Integer     '垂直位置
    Private iJBodyRows As Integer         '单页行数
    ''' <summary>
    ''' Row height in template units. It is added to y for every body row and, multiplied by
    ''' iChangeSize, becomes the drawn cell height.
    ''' </summary>
    Private dJBodyRowHeight As Decimal     '行高
    ''' <summary>
    ''' When set, a voucher block whose grid rows run out is padded with blank rows up to iJBodyRows
    ''' before the totals row.
    ''' </summary>
    Private bBodyPrintEmptyRow As Boolean  '空白行
    Private bIsDrawRectangle As Boolean
    '字体格式
    Public iFormatID As Integer = -1
    Private fTitleFont As New Font("宋体", 15, GraphicsUnit.Point)  '标题的字体
    Private fTopBottomFont As New Font("宋体", 10, GraphicsUnit.Point)  '页头页尾的字体
    Private fBodyFont As New Font("宋体", 10, GraphicsUnit.Point)    '表体的字体
    Private fBottomMemoFont As New Font("宋体", 8, GraphicsUnit.Point)   '表尾的字体
    '常用变量（页面 列 行宽 行 列数）
    Private iChangeSize As Integer = 4
    ''' <summary>
    ''' Height in template units of the column-caption row of a voucher table. The body rows start
    ''' this far below the table top.
    ''' </summary>
    Private iHeaderHeight As Integer = 8
    ''' <summary>
    ''' Total page (sheet) count shown in the footer as "current/total". It is set by the body
    ''' method that handles the current function.
    ''' </summary>
    Private iPageCount As Integer
    ''' <summary>
    ''' Page currently being printed, 1-based. The body methods start it at 1 or at the range start,
    ''' and PrintPage increments it after each page. Zero marks a page range that lies outside the
    ''' data.
    ''' </summary>
    Private iPrintPageNum As Integer
    ''' <summary>
    ''' Last page number to print. It equals iPageCount unless a page range lowers it, and the body
    ''' methods ask for another page only while iPrintPageNum is below it.
    ''' </summary>
    Private iMaxPageNum As Integer
    ''' <summary>
    ''' Set by a body method when another page is needed. PrintPage copies it into e.HasMorePages
    ''' and then clears it.
    ''' </summary>
    Private bHasChangePage As Boolean
    Private ixLocation, iyLocation As Integer
    Private iRetangleWidth As Integer, iRetangleHeight As Integer
    ''' <summary>
    ''' Y position in template units just below the last drawn body or totals row. Footer fields
    ''' flagged JIsMove are placed 4 units (print time: 10) below it, so they follow the table's
    ''' real height.
    ''' </summary>
    Private iyIsMoveLocation As Integer
    '附加数据集
    Private iAccRowNum As Integer, iAccRowsCount As Integer   '明细账页数
    ''' <summary>
    ''' Account-to-auxiliary mapping table. It is loaded on the first page of the account summary
    ''' and searched per account row by JAccountID.
    ''' </summary>
    Private oAuxiliatyDS As DataSet  '辅助核算属性对照表结构集
    '单据变量
    Private oCurBillRow As DataRow
    ''' <summary>
    ''' Set by PPrintAccBillBody when the current voucher's last grid row has been drawn. The
    ''' callers then move on to the next voucher or stop.
    ''' </summary>
    Private bIsPrintNextBill As Boolean
    ''' <summary>
    ''' 1-based index of the grid block being printed within the current voucher. It is printed
    ''' after the voucher code as "index/count".
    ''' </summary>
    Private iGridBillIndex As Integer '当前单据的编号（如:0001-1)
    ''' <summary>
    ''' Number of grid blocks the current voucher needs, at iJBodyRows rows per block.
    ''' </summary>
    Private iBillCount As Integer  '单张单据表体总页数
    ''' <summary>
    ''' iBillRowNum indexes the voucher in Tables(0) for batch printing. iGridRowNum is the next
    ''' grid row to draw, and oGridRows holds the current voucher's grid rows.
    ''' </summary>
    Private iBillRowNum As Integer, iGridRowNum As Integer, oGridRows() As DataRow
    Private iBillRowsCount As Integer, iGridRowsCount As Integer
    ''' <summary>
    ''' Slot number on the current sheet, shared with PPrintTopBottomByBill so the header fields use
    ''' the same 140-unit downward shift as the table in slot 2.
    ''' </summary>
    Private iAccBillLoop As Integer
    ''' <summary>
    ''' Running sums for the current voucher. They are cleared only when the voucher finishes, so a
    ''' voucher spanning several blocks shows a cumulative total on each block's totals row.
    ''' </summary>
    Private dSumDebitAmt As Decimal, dSumCreditAmt As Decimal
    Private dSumQty As Decimal
    ''' <summary>
    ''' Top of the current voucher table (its caption row) in template units. PPrintTotal uses it as
    ''' the top edge of the outer frame.
    ''' </summary>
    Private iyTableLocation As Integer
    ''' <summary>
    ''' True until the print templates have been loaded for the current run. The PrintPage reset
    ''' block sets it back to True.
    ''' </summary>
    Private bFirstPage As Boolean = True
    ''' <summary>
    ''' Number of voucher blocks (slots) per physical sheet. It is 2 by default, and PrintPage
    ''' lowers it to 1 on short paper. Slot 2 is drawn 140 template units lower than slot 1.
    ''' </summary>
    Private iAccPage As Integer = 2     '单据预览的页码
    ''' <summary>
    ''' Flipped by every BeginPrint. PrintPage uses a False value together with a nonzero
    ''' iGridRowNum to clear voucher state left over from an earlier run.
    ''' </summary>
    Private bBeginPrint As Boolean = False

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' Runs once per print or preview pass, before the first PrintPage. Resetting iBillRowNum and
    ''' iAccRowNum makes the batch, account and memo methods reload their data and recompute page
    ''' counts.
    ''' </summary>
    Private Sub oPrintDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles oPrintDocument.BeginPrint
        '开始打印
        '---------------------定义打印变量------------------------
        iBillRowNum = 0                    '行计数
        ' A toggle rather than an assignment. Starting from False, the first pass sets it to True
        ' and the second sets it back to False, which lets the reset block in PrintPage fire.
        bBeginPrint = Not bBeginPrint
        iAccRowNum = 0

    End Sub

    ''' <summary>
    ''' Called once per physical page. It loads templates on the first page, draws the body for the
    ''' function, draws the header/footer fields, and reports whether another page follows.
    ''' </summary>
    Private Sub oPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
     Handles oPrintDocument.PrintPage

        ' Cleared before drawing so that only a body method that still has data left can request
        ' another page.
        bHasChangePage = False

        ' Clears per-voucher paging left from a previous pass, so a second pass (for example
        ' printing after a preview) starts again from the first grid row.
        If iGridRowNum <> 0 And bBeginPrint = False Then
            '----------------------打印完一条数据，初始化打印参数--------------------
            iGridRowNum = 0
            bFirstPage = True
            bIsPrintNextBill = False
            dSumDebitAmt = 0
            dSumCreditAmt = 0
            dSumQty = 0
            bBeginPrint = True
        End If

        ' The window caption is chosen by function code; other codes leave it unchanged.
        Select Case iFunctionID
            Case 1951
                Me.Text = "质检单"
            Case 1513
                Me.Text = "采购结算单"
            Case 1514
                Me.Text = "销售结算单"
        End Select

        ' Templates are loaded only once per pass. On the first page, a paper height under 700
        ' (hundredths of an inch, per PaperSize) reduces the voucher layout to one block per
        ' sheet.
        If bFirstPage = True Then
            Dim iArea As Integer = e.PageSettings.PaperSize.Height
            If iArea < 700 Then '回驻软件打印
                iAccPage = 1
            End If
            '-------------------获取打印格式------------------------
            PGetPrintPara()
            bFirstPage = False
        End If

        '-------------------打印主体------------------------
        PPrintBody(e)
        '-------------------打印页尾------------------------
        If iFunctionID <> 1701 Then
            ' The footer is drawn after the body because JIsMove fields use iyIsMoveLocation,
            ' which the body methods set. Function 1701 skips the footer entirely.
            PPrintBottom(e)
        End If

        '-------------------设定打印页码------------------------
        If iFunctionID <> 35060 _
            And iFunctionID <> 33510 Then
            ' Functions 35060 and 33510 never set HasMorePages, so it keeps its default of False
            ' and they print a single page.
            e.HasMorePages = bHasChangePage
            ' The increment comes after the footer, so the JPageNum field on this page still shows
            ' this page's number.
            iPrintPageNum = iPrintPageNum + 1
            bHasChangePage = False
        End If

    End Sub

    ''' <summary>
    ''' Loads three template tables for iFunctionID: body geometry, printable body columns and
    ''' printable header/footer fields, the last two ordered by JNameNumber. Only the first geometry
    ''' row is used. If none exists, the geometry fields keep their previous values.
    ''' </summary>
    Private Sub PGetPrintPara()    '获取打印格式
        oBodyLocationDataSet = objClientData.PSelect("TBodyLocation", " Where JFunctionID = " & iFunctionID & "", True)
        oBodyDataSet = objClientData.PSelect("TBodyCol", " where JFunctionID = " & iFunctionID & " and JIsPrint=1 order by JNameNumber", True)
        oTopBottomDataSet = objClientData.PSelect("TopBottom", " Where JFunctionID = " & iFunctionID & " and JIsPrint = 1 order by JNameNumber", True)
        ' The geometry values are in template units and are scaled by iChangeSize at draw time.
        If oBodyLocationDataSet IsNot Nothing AndAlso oBodyLocationDataSet.Tables(0).Rows.Count > 0 Then ' 获取表体的一般信息
            oBodyLocationRow = oBodyLocationDataSet.Tables(0).Rows(0)
            iJxBodyLocation = oBodyLocationRow("JxBodyLocation")
            iJyBodyLocation = oBodyLocationRow("JyBodyLocation")
            iJBodyRows = oBodyLocationRow("JRows")
            dJBodyRowHeight = oBodyLocationRow("JRowHeight")
            bBodyPrintEmptyRow = oBodyLocationRow("JPrintEmptyRow")
            bIsDrawRectangle = oBodyLocationRow("JPrintRectangle")
            iFormatID = oBodyLocationRow("JFormatID")
        End If
        ' Select with no filter returns all rows as an array in table order, which is the
        ' JNameNumber order from the query.
        oTopBottomRows = oTopBottomDataSet.Tables(0).Select

    End Sub

    ''' <summary>
    ''' Draws each header/footer template field on the current page. The text is the template
    ''' caption plus a value from the public fields or the run state. The position is either the
    ''' template position scaled by iChangeSize or, for some function codes, an offset from the page
    ''' margins.
    ''' </summary>
    Private Sub PPrintBottom(ByVal e As PrintPageEventArgs)
        Dim iRow As Integer
        Dim sCaption As String

        ' Any exception inside the loop ends it for this page without being rethrown, so the
        ' template fields after the failing one are not drawn.
        Try
            For iRow = 0 To oTopBottomRows.Length - 1
                Select Case oTopBottomRows(iRow)("JFieldName").ToString
                    Case "JAccName"
                        sCaption = CStr(oTopBottomRows(iRow)("JCustomName"))
                        If iFunctionID = 35060 _
                            OrElse iFunctionID = 33510 Then
                            ' For these functions the title is centered horizontally in the margin
                            ' area, 40 units above the top margin, instead of using template
                            ' coordinates.
                            ixLocation = e.MarginBounds.Left + e.MarginBounds.Width / 2
                            iyLocation = e.MarginBounds.Top - 40
                            oPrint.PDrawStringCenter(e, sCaption, fTitleFont, 0, 0, ixLocation, iyLocation)
                        Else
                            ' Template positions are multiplied by iChangeSize; the trailing False
                            ' is passed to the drawing helper instead of its default for the
                            ' frame.
                            ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                            iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                            oPrint.PDrawStringCenter(e, sCaption, fTitleFont, 0, 0, ixLocation, iyLocation, False)
                        End If
                    Case "JAccCount"
                        ' Appends the total number of data rows counted by the account or memo
                        ' body method.
                        sCaption = oTopBottomRows(iRow)("JCustomName") & iAccRowsCount
                        ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                        iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                        oPrint.PDrawStringCenter(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation, False)
                    Case "JAccLevel"
                        sCaption = oTopBottomRows(iRow)("JCustomName") & sAccPara
                        ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                        iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                        oPrint.PDrawStringCenter(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation, False)
                    Case "JPageNum"
                        ' Produces, for example, the caption followed by "2/5" on the second of
                        ' five pages, using the page count computed by the body method.
                        sCaption = oTopBottomRows(iRow)("JCustomName") & iPrintPageNum & "/" & iPageCount
                        ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                        iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                        oPrint.PDrawStringCenter(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation, False)
                    Case "JInputrName"
                        sCaption = CStr(oTopBottomRows(iRow)("JCustomName") & sInputrName)
                        ' Function 33510 anchors this text to the horizontal middle of the margin
                        ' area, 10 units above the top margin; function 1951 left-aligns it at its
                        ' template position.
                        If iFunctionID = 33510 Then
                            ixLocation = e.MarginBounds.Left + e.MarginBounds.Width / 2
                            iyLocation = e.MarginBounds.Top - 10
                            oPrint.PDrawStringRight(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation)
                        ElseIf iFunctionID = 1951 Then
                            sCaption = CStr(oTopBottomRows(iRow)("JCustomName") & sInputrName)
                            ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                            iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                            oPrint.PDrawStringLeft(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation)
                        Else
                            ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                            ' JIsMove fields follow the table's actual bottom (iyIsMoveLocation
                            ' plus 4 template units) instead of a fixed template y.
                            If CBool(oTopBottomRows(iRow)("JIsMove")) = True Then
                                iyLocation = (iyIsMoveLocation + 4) * iChangeSize
                            Else
                                iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                            End If
                            oPrint.PDrawStringCenter(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation, False)
                        End If
                    Case "JPrintTime"
                        ' The print time is the current local date and time at the moment this
                        ' page is drawn, wrapped in brackets.
                        sCaption = "【" & oTopBottomRows(iRow)("JCustomName") & Now & "】"
                        If iFunctionID = 33510 Then  '采购结算单时放在右上角
                            ixLocation = e.MarginBounds.Left + e.MarginBounds.Width - 10
                            iyLocation = e.MarginBounds.Top - 10
                            oPrint.PDrawStringRight(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation)
                        Else
                            ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                            If CBool(oTopBottomRows(iRow)("JIsMove")) = True Then
                                iyLocation = (iyIsMoveLocation + 4) * iChangeSize
                            Else
                                iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                            End If
                            oPrint.PDrawStringCenter(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation, False)
                        End If
                    Case "JBillDate"
                        ' Function 35060 prints the date range centered above the top margin;
                        ' function 1951 uses the bill date text, and the remaining functions use
                        ' dBeginDate alone.
                        If iFunctionID = 35060 Then
                            sCaption = oTopBottomRows(iRow)("JCustomName") & dBeginDate & " 至 " & dEndDate
                            ixLocation = e.MarginBounds.Left + e.MarginBounds.Width / 2
                            iyLocation = e.MarginBounds.Top - 10
                            oPrint.PDrawStringCenter(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation)
                        ElseIf iFunctionID = 1951 Then
                            sCaption = CStr(oTopBottomRows(iRow)("JCustomName") & sBillDate)
                            ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                            iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                            oPrint.PDrawStringLeft(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation)
                        Else
                            sCaption = CStr(oTopBottomRows(iRow)("JCustomName") & dBeginDate)
                            ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                            iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                            oPrint.PDrawStringCenter(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation, False)
                        End If

                    Case "JDeptName"
                        sCaption = CStr(oTopBottomRows(iRow)("JCustomName") & sDeptName)
                        If iFunctionID = 33510 Then
                            ' For 33510 the department text is centered one fifteenth of the
                            ' margin width in from the left margin.
                            ixLocation = e.MarginBounds.Left + e.MarginBounds.Width / 15
                            iyLocation = e.MarginBounds.Top - 10
                            oPrint.PDrawStringCenter(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation)
                        ElseIf iFunctionID = 1951 Then
                            ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                            iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                            oPrint.PDrawStringLeft(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation)
                        Else
                            ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                            iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                            oPrint.PDrawStringCenter(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation, False)
                        End If

                    Case "JTitle"
                        If iFunctionID = 1951 Then
                            sCaption = CStr(oTopBottomRows(iRow)("JCustomName"))
                            ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                            iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                            oPrint.PDrawStringCenter(e, sCaption, fTitleFont, 0, 0, ixLocation, iyLocation, False)
                        End If
                    Case "JBillCode"
                        If iFunctionID = 1951 Then
                            sCaption = CStr(oTopBottomRows(iRow)("JCustomName") & sBillCode)
                            ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                            iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                            oPrint.PDrawStringLeft(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation, False)
                        End If
                    Case "JChkrName"
                        If iFunctionID = 1951 Then
                            sCaption = CStr(oTopBottomRows(iRow)("JCustomName") & sChkrName)
                            ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                            iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                            oPrint.PDrawStringLeft(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation, False)
                        End If
                    Case "JHandleName"
                        If iFunctionID = 1951 Then
                            sCaption = CStr(oTopBottomRows(iRow)("JCustomName") & sHandleName)
                            ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                            iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                            oPrint.PDrawStringLeft(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation, False)
                        End If
                    Case "JSupClientName"
                        If iFunctionID = 1951 Then
                            sCaption = CStr(oTopBottomRows(iRow)("JCustomName") & sSupClientName)
                            ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                            iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                            oPrint.PDrawStringLeft(e, sCaption, fTopBottomFont, 0, 0, ixLocation, iyLocation, False)
                        End If
                    Case "JMemo"
                        If iFunctionID = 1951 Then
                            sCaption = CStr(oTopBottomRows(iRow)("JCustomName") & sMemo)
                            ixLocation = oTopBottomRows(iRow)("JxLocation") * iChangeSize
                            iyLocation = oTopBottomRows(iRow)("JyLocation") * iChangeSize
                            ' Memo text is passed with a 900 by 15 box to the multi-line helper so
                            ' that long memos can wrap.
                            oPrint.PDrawStringLeftMultiLine(e, sCaption, fTopBottomFont, 900, 15, ixLocation, iyLocation)
                        End If
                End Select
            Next
        Catch eError As Exception
            ' Calling ToString here only evaluates the message; the error is otherwise discarded.
            eError.ToString()
        End Try

    End Sub

    ''' <summary>
    ''' Removes grid rows whose JAccID is 0 from Tables(1) so they are neither counted nor printed.
    ''' Datasets with fewer than two tables are left unchanged.
    ''' </summary>
    Private Sub PDeleteNullRow()
        Dim oRows() As DataRow
        Dim oRow As DataRow
        If oPrintDS IsNot Nothing AndAlso oPrintDS.Tables.Count > 1 Then
            oRows = oPrintDS.Tables(1).Select("JAccID=0")
            For Each oRow In oRows
                oRow.Delete()
            Next
            ' AcceptChanges turns the Delete marks into real removals, so the row counts and
            ' Select results afterwards no longer include those rows.
            oPrintDS.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Routes body drawing by iFunctionID and, for functions 1701/1720, by iOperationID. Function
    ''' codes not listed here draw no body, and 35060 and 33510 deliberately draw nothing.
    ''' </summary>
    Private Sub PPrintBody(ByVal e As PrintPageEventArgs)
        Select Case iFunctionID
            Case 1701, 1720 '详细账和日记账
                PDeleteNullRow()
                Select Case iOperationID
                    Case 35010, 35020 '凭证打印和预览
                        PSingleAccBillPrint(e)
                    Case 35050 '按凭证批量打印
                        PBatchAccBillPrint(e)
                    ' Operation 35060 draws no voucher body.
                    Case 35060
                End Select
            Case 30770 '科目汇总打印
                PPrintAccountBody(e)
            Case 31120 '结转摘要打印
                PPrintMemoBody(e)
            Case 33510
            Case 35060
        End Select

    End Sub

    '科目汇总打印表体 (一行一行安排)
    Private Sub PPrintAccountBody(ByVal e As PrintPageEventArgs)
        ' Draws one page of the account summary. The first call of a pass computes the page count,
        ' and each call prints the rows belonging to iPrintPageNum under a caption row. iAccRowNum
        ' is kept between pages so the next call knows the run has already started.
        Dim iBodyRowCount As Integer

        Dim iAuxiliaty As Integer, iDRow As Integer
        Dim oAccAuxiliatyRows() As DataRow
        Dim oPrintRow As DataRow
        Dim sDebitDetail As String, sDebitSubDetail As String
        Dim sDebitRepDetail As String, sDebitDepDetail As String
        Dim sCreditDetail As String, sCreditSubDetail As String
        Dim sCreditRepDetail As String, sCreditDepDetail As String

        ' The position starts at the template's body origin in template units and is scaled only
        ' when drawing.
        ixLocation = iJxBodyLocation '初始化水平位置
        iyLocation = iJyBodyLocation '初始化垂直位置
        iRetangleHeight = CInt(dJBodyRowHeight) '初始化行高

        ' Only the first page of a pass loads the auxiliary mapping and computes the page count;
        ' later pages reuse them.
        If iAccRowNum = 0 Then

            oAuxiliatyDS = objClientData.PSelect("Taccountauxiliaty", "", True)

            iAccRowsCount = oPrintDS.Tables(0).Rows.Count '获取总行数
            ' Adding 0.49 before CInt rounds up partial pages. For example, 25 rows at 10 per page
            ' gives 2.99, which becomes 3 pages, while 20 rows gives 2.49, which becomes 2.
            iPageCount = CInt(iAccRowsCount / iJBodyRows + 0.49) '获取总页数
            iPrintPageNum = 1 '初始化打印页数
            ' With no rows, one page is still produced so the captions and footer print.
            If iPageCount = 0 Then '没有数据
                iMaxPageNum = 1
                iPageCount = 1
            Else
                iMaxPageNum = iPageCount '重新计算最大页数
            End If

            ' May move the start page, lower iMaxPageNum, or set iPrintPageNum to 0 when the
            ' requested range lies beyond the data. In that case nothing is drawn.
            PGetBeginAndEndPageNum() '获取最大页码和最小页码
            If iPrintPageNum = 0 Then '超出多页打印设置的范围时
                Exit Sub
            End If
        End If

        '-------------流量宽度-------------[从打印模板中获取表体的数据，临时改单元格的宽度问题]
        For Each oBodyRow As DataRow In oBodyDataSet.Tables(0).Rows
            ' First the caption row is drawn, one cell per template column, with x advancing by
            ' each column's width.
            iRetangleWidth = oBodyRow("JColumnWidth")
            oPrint.PDrawStringCenter(e, oBodyRow("JCustomName"), fTopBottomFont, iRetangleWidth * iChangeSize, _
                       iRetangleHeight * iChangeSize, _
                       ixLocation * iChangeSize, _
                       iyLocation * iChangeSize, _
                       bIsDrawRectangle)
            ' The x position advances in template units so that the cells line up with the data
            ' rows drawn below.
            ixLocation = ixLocation + oBodyRow("JColumnWidth")
        Next

        '-----------------------打印一行内容----------------------
        iBodyRowCount = 1
        ' Selects the row window for this page. For example, page 3 with 10 rows per page covers
        ' indexes 20 to 29.
        iAccRowNum = (iPrintPageNum - 1) * (iJBodyRows) '获取[行]总页数
        iDRow = iAccRowNum + iJBodyRows - 1 '结构集中的行数
        For iRow As Integer = iAccRowNum To iDRow ' 循环处理行内容
            ' Stops early on the last page when fewer rows remain than the page holds.
            If iAccRowNum >= iAccRowsCount Then '信息到末尾
                Exit For
            End If
            oPrintRow = oPrintDS.Tables(0).Rows(iRow) ' 当前行
            ' Deleted rows are skipped without advancing iBodyRowCount, so the next printed row
            ' takes their vertical slot.
            If oPrintRow.RowState = DataRowState.Deleted Then
                Continue For
            End If
            ixLocation = iJxBodyLocation '初始化水平位置
            ' Data row n of the page is drawn n row heights below the caption row.
            iyLocation = iJyBodyLocation + (dJBodyRowHeight * iBodyRowCount) '初始化垂直位置

            For Each oBodyRow As DataRow In oBodyDataSet.Tables(0).Rows
                '设定打印函数的大小
                iRetangleWidth = oBodyRow("JColumnWidth")
                ' Account code and name are left-aligned, JAuxiliaty expands into eight check-mark
                ' cells, and any other column is centered if the data table has it.
                Select Case oBodyRow("JFieldName").ToString
                    Case "JAccCode", "JAccName"
                        oPrint.PDrawStringLeft(e, oPrintRow.Item(oBodyRow("JFieldName")), _
                       fBodyFont, _
                       iRetangleWidth * iChangeSize, _
                       iRetangleHeight * iChangeSize, _
                       ixLocation * iChangeSize, _
                       iyLocation * iChangeSize, _
                       bIsDrawRectangle)
                        ixLocation = ixLocation + oBodyRow("JColumnWidth")
                    Case "JAuxiliaty"
                        sDebitDetail = "" '借方往来
                        sDebitSubDetail = "" '借方部门
                        sDebitRepDetail = ""
                        sDebitDepDetail = ""
                        sCreditDetail = ""
                        sCreditSubDetail = ""
                        sCreditRepDetail = ""
                        sCreditDepDetail = ""
                        ' The auxiliary column is split into eight equal sub-cells. Assigning to
                        ' an Integer rounds the width, for example 84 / 8 = 10.5 becomes 10.
                        iRetangleWidth = oBodyRow("JColumnWidth") / 8
                        If oPrintRow("JID") IsNot System.DBNull.Value Then
                            ' Looks up every auxiliary assignment for this account. Rows with a
                            ' null JID keep all eight cells empty.
                            oAccAuxiliatyRows = oAuxiliatyDS.Tables(0).Select("JAccountID=" & oPrintRow("JID"))

                            If oAccAuxiliatyRows.Length > 0 Then
                                For iAuxiliaty = 0 To oAccAuxiliatyRows.Length - 1
                                    ' Auxiliary IDs 1–4 mark the four debit cells and 7–10 the
                                    ' four credit cells; any other ID marks nothing.
                                    Select Case CInt(oAccAuxiliatyRows(iAuxiliaty)("JAuxiliatyID"))
                                        Case 1
                                            sDebitDetail = "√"
                                        Case 2
                                            sDebitSubDetail = "√"
                                        Case 3
                                            sDebitRepDetail = "√"
                                        Case 4
                                            sDebitDepDetail = "√"
                                        Case 7
                                            sCreditDetail = "√"
                                        Case 8
                                            sCreditSubDetail = "√"
                                        Case 9
                                            sCreditRepDetail = "√"
                                        Case 10
                                            sCreditDepDetail = "√"
                                    End Select
                                Next iAuxiliaty
                            End If
                        End If

                        oPrint.PDrawStringCenter(e, sDebitDetail, _
                                  fBodyFont, _
                                  iRetangleWidth * iChangeSize, _
                                  iRetangleHeight * iChangeSize, _
                                  ixLocation * iChangeSize, _
                                  iyLocation * iChangeSize, _
                                  bIsDrawRectangle)
                        ' Each sub-cell moves x by the rounded sub-width.
                        ixLocation = ixLocation + iRetangleWidth
                        oPrint.PDrawStringCenter(e, sDebitSubDetail, _
                                  fBodyFont, _
                                  iRetangleWidth * iChangeSize, _
                                  iRetangleHeight * iChangeSize, _
                                  ixLocation * iChangeSize, _
                                  iyLocation * iChangeSize, _
                                  bIsDrawRectangle)
                        ixLocation = ixLocation + iRetangleWidth
                        oPrint.PDrawStringCenter(e, sDebitRepDetail, _
                                  fBodyFont, _
                                  iRetangleWidth * iChangeSize, _
                                  iRetangleHeight * iChangeSize, _
                                  ixLocation * iChangeSize, _
                                  iyLocation * iChangeSize, _
                                  bIsDrawRectangle)
                        ixLocation = ixLocation + iRetangleWidth
                        oPrint.PDrawStringCenter(e, sDebitDepDetail, _
                                  fBodyFont, _
                                  iRetangleWidth * iChangeSize, _
                                  iRetangleHeight * iChangeSize, _
                                  ixLocation * iChangeSize, _
                                  iyLocation * iChangeSize, _
                                  bIsDrawRectangle)
                        ixLocation = ixLocation + iRetangleWidth
                        oPrint.PDrawStringCenter(e, sCreditDetail, _
                                  fBodyFont, _
                                  iRetangleWidth * iChangeSize, _
                                  iRetangleHeight * iChangeSize, _
                                  ixLocation * iChangeSize, _
                                  iyLocation * iChangeSize, _
                                  bIsDrawRectangle)
                        ixLocation = ixLocation + iRetangleWidth
                        oPrint.PDrawStringCenter(e, sCreditSubDetail, _
                                  fBodyFont, _
                                  iRetangleWidth * iChangeSize, _
                                  iRetangleHeight * iChangeSize, _
                                  ixLocation * iChangeSize, _
                                  iyLocation * iChangeSize, _
                                  bIsDrawRectangle)
                        ixLocation = ixLocation + iRetangleWidth
                        oPrint.PDrawStringCenter(e, sCreditRepDetail, _
                                  fBodyFont, _
                                  iRetangleWidth * iChangeSize, _
                                  iRetangleHeight * iChangeSize, _
                                  ixLocation * iChangeSize, _
                                  iyLocation * iChangeSize, _
                                  bIsDrawRectangle)
                        ixLocation = ixLocation + iRetangleWidth
                        oPrint.PDrawStringCenter(e, sCreditDepDetail, _
                                  fBodyFont, _
                                  iRetangleWidth * iChangeSize, _
                                  iRetangleHeight * iChangeSize, _
                                  ixLocation * iChangeSize, _
                                  iyLocation * iChangeSize, _
                                  bIsDrawRectangle)
                        ' Re-aligns x to the full column width after the eight sub-cells. For
                        ' example, with a start of 100, width 84 and sub-width 10, x is 170 after
                        ' seven steps and 170 + 84 - 70 = 180.
                        ixLocation = ixLocation + oBodyRow("JColumnWidth") - 7 * iRetangleWidth
                    Case Else
                        ' Template columns missing from the data table are neither drawn nor given
                        ' width, so later columns shift left by that width.
                        If oPrintRow.Table.Columns.Contains(oBodyRow("JFieldName")) Then
                            oPrint.PDrawStringCenter(e, oPrintRow.Item(oBodyRow("JFieldName")), _
                                  fBodyFont, _
                                  iRetangleWidth * iChangeSize, _
                                  iRetangleHeight * iChangeSize, _
                                  ixLocation * iChangeSize, _
                                  iyLocation * iChangeSize, _
                                  bIsDrawRectangle)
                            ixLocation = ixLocation + oBodyRow("JColumnWidth")
                        End If
                End Select
            Next
            ' Moves to the next vertical slot and the next data index; these increments happen
            ' only for drawn rows.
            iBodyRowCount = iBodyRowCount + 1
            iAccRowNum = iAccRowNum + 1
        Next iRow
        ' Records the y just below the last drawn row for the footer's JIsMove fields.
        iyIsMoveLocation = iJyBodyLocation + (dJBodyRowHeight * iBodyRowCount)
        ' An empty cell sized from the body origin to the last column and last row, padded by 2
        ' and shifted up-left by 1, spans the whole table. The rectangle flag is passed as for the
        ' other cells.
        oPrint.PDrawStringRight(e, "", fTopBottomFont, _
                                  (ixLocation - iJxBodyLocation) * iChangeSize + 2, _
                                  (iyIsMoveLocation - iJyBodyLocation) * iChangeSize + 2, _
                                  iJxBodyLocation * iChangeSize - 1, _
                                  iJyBodyLocation * iChangeSize - 1, _
                                  bIsDrawRectangle)
        ' Requests another page until the last page of the range is reached.
        If iPrintPageNum < iMaxPageNum Then
            bHasChangePage = True
        End If

    End Sub

    '结转摘要
    Private Sub PPrintMemoBody(ByVal e As PrintPageEventArgs)
        ' Draws one page of the memo table. It follows the same paging and caption-row scheme as
        ' the account summary, but it has no special columns and every cell is left-aligned.
        Dim iBodyRowCount As Integer
        Dim oPrintRow As DataRow
        '获取总记录
        ixLocation = iJxBodyLocation '初始化水平位置
        iyLocation = iJyBodyLocation '初始化垂直位置
        iRetangleHeight = CInt(dJBodyRowHeight)
        ' iAccRowNum is zero only on the first page of a pass, which is when the row and page
        ' counts are computed.
        If iAccRowNum = 0 Then '第一次打印时，重新计算科目总数
            iAccRowsCount = oPrintDS.Tables(0).Rows.Count '获取行数
            ' The page count rounds up the same way as the account summary: 11 rows at 5 per page
            ' gives 2.69, which becomes 3.
            iPageCount = CInt(iAccRowsCount / iJBodyRows + 0.49)
            iPrintPageNum = 1
            If iPageCount = 0 Then
                iMaxPageNum = 1
                iPageCount = 1
            Else
                iMaxPageNum = iPageCount '重新计算最大页码
            End If

            PGetBeginAndEndPageNum()
            If iPrintPageNum = 0 Then
                Exit Sub
            End If
        End If

        '-------------流量宽度-------------[从打印模板中获取表体的数据，临时改单元格的宽度问题]
        For Each oBodyRow As DataRow In oBodyDataSet.Tables(0).Rows
            iRetangleWidth = oBodyRow("JColumnWidth")
            oPrint.PDrawStringCenter(e, oBodyRow("JCustomName"), fTopBottomFont, iRetangleWidth * iChangeSize, _
                       iRetangleHeight * iChangeSize, _
                       ixLocation * iChangeSize, _
                       iyLocation * iChangeSize, _
                       bIsDrawRectangle)
            ixLocation = ixLocation + oBodyRow("JColumnWidth")
        Next

        '-----------------------打印一行内容----------------------
        iBodyRowCount = 1
        ' For example, page 2 at 15 rows per page starts at index 15.
        iAccRowNum = (iPrintPageNum - 1) * iJBodyRows '获取[行]总页数
        Dim iDRow As Integer = iAccRowNum + iJBodyRows - 1 '结构集中的行数
        For iRow As Integer = iAccRowNum To iDRow '循环处理行内容
            If iAccRowNum >= iAccRowsCount Then '信息到末尾
                Exit For
            End If
            oPrintRow = oPrintDS.Tables(0).Rows(iRow) ' 当前行
            ' A deleted row still advances iAccRowNum, so the end-of-data check counts it.
            If oPrintRow.RowState = DataRowState.Deleted Then
                iAccRowNum = iAccRowNum + 1
                iDRow = iDRow + 1
                Continue For
            End If
            ixLocation = iJxBodyLocation '初始化水平位置
            iyLocation = iJyBodyLocation + (dJBodyRowHeight * iBodyRowCount) '初始化垂直位置

            For Each oBodyRow As DataRow In oBodyDataSet.Tables(0).Rows
                '设定打印函数的大小
                iRetangleWidth = oBodyRow("JColumnWidth")
                Dim sPrintValue As String

                ' Null or missing values print as empty cells. Other values get a leading space,
                ' which keeps left-aligned text off the cell border.
                If oPrintRow.Item(oBodyRow("JFieldName")) Is System.DBNull.Value Or oPrintRow.Item(oBodyRow("JFieldName")) Is Nothing Then
                    sPrintValue = ""
                Else
                    sPrintValue = " " & oPrintRow.Item(oBodyRow("JFieldName"))
                End If
                oPrint.PDrawStringLeft(e, sPrintValue, fBodyFont, _
                      iRetangleWidth * iChangeSize, _
                      iRetangleHeight * iChangeSize, _
                      ixLocation * iChangeSize, _
                      iyLocation * iChangeSize, _
                      bIsDrawRectangle)
                ixLocation = ixLocation + oBodyRow("JColumnWidth")
            Next
            iBodyRowCount = iBodyRowCount + 1
            iAccRowNum = iAccRowNum + 1

        Next
        ' The y below the last row feeds the footer's JIsMove fields on this page.
        iyIsMoveLocation = iJyBodyLocation + (dJBodyRowHeight * iBodyRowCount)
        ' Same outer-cell call as in the account summary, except that the width padding here is 3
        ' rather than 2.
        oPrint.PDrawStringRight(e, "", fTopBottomFont, _
                                  (ixLocation - iJxBodyLocation) * iChangeSize + 3, _
                                  (iyIsMoveLocation - iJyBodyLocation) * iChangeSize + 2, _
                                  iJxBodyLocation * iChangeSize - 1, _
                                  iJyBodyLocation * iChangeSize - 1, _
                                  bIsDrawRectangle)
        ' Another page follows only while the current page is below iMaxPageNum.
        If iPrintPageNum < iMaxPageNum Then
            bHasChangePage = True
        End If

    End Sub

    ''' <summary>
    ''' Applies a requested page range when iPageBoundMethod is 1. For example, with 5 pages and a
    ''' range of 2–3, printing starts at page 2 and iMaxPageNum becomes 3. A start beyond the page
    ''' count or an end of 0 sets iPrintPageNum to 0, which the callers treat as nothing to print.
    ''' </summary>
    Private Sub PGetBeginAndEndPageNum()
        '按页打印，根据页码，获取最大页码和最小页码
        If iPageBoundMethod = 1 Then '按页打印
            If iBeginPageNum > iPageCount Or iEndPageNum = 0 Then '超出页码
                iPrintPageNum = 0
            Else
                ' The start only moves forward. A begin page at or below the current page keeps
                ' the current page.
                If iBeginPageNum > iPrintPageNum Then
                    iPrintPageNum = iBeginPageNum
                End If
                ' An end page at or beyond the page count leaves iMaxPageNum at the full count.
                If iEndPageNum < iPageCount Then
                    iMaxPageNum = iEndPageNum
                End If
            End If
        End If

    End Sub

    '----------------单据批量打印-----
    Private Sub PBatchAccBillPrint(ByVal e As PrintPageEventArgs)
        ' Prints many vouchers in sequence, filling iAccPage slots per sheet. A voucher that needs
        ' several blocks continues in the next slot or on the next sheet, and when a voucher ends
        ' the next one starts in the following slot. iFirstPage is the slot where this call's loop
        ' starts.
        Dim iFirstPage As Integer = 1
        ' A zero iBillRowNum (set in BeginPrint) means a new pass: the data and the page count are
        ' loaded and the page number is reset.
        If iBillRowNum = 0 Then
            ' If the query fails or returns no vouchers or no grid rows, nothing is printed and no
            ' further page is requested.
            If PGetPrintDS() = False Then
                Exit Sub
            End If
            PDeleteNullRow()
            iPrintPageNum = 1 '初始化打印页数
            ' The page range is not applied here, so every sheet counted by PGetPrintDS is
            ' printed.
            iMaxPageNum = iPageCount '重新计算最大页码
        End If
' Re-entry point after a voucher finishes before the last slot on the sheet. The For restarts from
' the incremented iBillRowNum.
judge:
        For iBillRow As Integer = iBillRowNum To oPrintDS.Tables(0).Rows.Count - 1
            oCurBillRow = oPrintDS.Tables(0).Rows(iBillRow)

            ' iGridRowsCount is zero only before a voucher's first block, so the grid rows are
            ' reloaded once per voucher and not on continuation sheets.
            If iGridRowsCount = 0 Then    '初始化表体行和指示
                oGridRows = oPrintDS.Tables(1).Select("JBillID=" & oCurBillRow("JID"))
                iGridRowsCount = oGridRows.Length
                iGridBillIndex = 0
                ' Blocks needed for this voucher, rounded up: 23 rows at 10 per block gives 2.79,
                ' which becomes 3.
                iBillCount = CInt(iGridRowsCount / iJBodyRows + 0.49)
                iGridRowNum = 0
            End If
            ' One pass per slot on the sheet. After a GoTo, iFirstPage equals iAccPage, so only
            ' the remaining last slot is filled.
            For iAccBillLoop = iFirstPage To iAccPage '默认按页数2页打印，也可以拖动窗体选择相应页数
                If iGridRowsCount > 0 Then    '初始化表体行和指示

                    ixLocation = iJxBodyLocation
                    iRetangleHeight = CInt(dJBodyRowHeight)

                    '----------表体部分------------------
                    If iAccBillLoop = 2 Then
                        ' The second slot is drawn 140 template units lower, which is 560 after
                        ' scaling.
                        iyLocation = iJyBodyLocation + 140
                    Else
                        iyLocation = iJyBodyLocation
                    End If

                    iyTableLocation = iyLocation
                    If iGridRowNum = 0 Then
                        iGridBillIndex = 1
                    Else
                        ' Converts the next grid row into a 1-based block number. For example,
                        ' with 5 rows per block, iGridRowNum 5 gives 1.69, which becomes 2, and 10
                        ' gives 2.69, which becomes 3.
                        iGridBillIndex = CInt((iGridRowNum + 1) / iJBodyRows + 0.49)
                    End If
                    ' The header fields are drawn last because JTotalAmt and the JIsMove fields
                    ' depend on iyIsMoveLocation, which the body's totals row sets.
                    PPrintBodyHeader(e) '表头
                    PPrintAccBillBody(e)   '表体 
                    PPrintTopBottomByBill(e) '表头中的单据属性

                End If
                ' A finished voucher advances to the next one and clears its sums. Setting
                ' iGridRowsCount to 0 forces its grid rows to be loaded on the next iteration.
                If bIsPrintNextBill = True Then '一张单据打印完毕时，初始化一张单据相关变量
                    iBillRowNum = iBillRowNum + 1
                    bIsPrintNextBill = False
                    dSumDebitAmt = 0
                    dSumCreditAmt = 0
                    iGridRowsCount = 0
                    dSumQty = 0
                    ' If the voucher ended in slot 1 of a two-slot sheet, the next voucher is
                    ' started in slot 2 of the same sheet. With one slot per sheet this jump never
                    ' happens.
                    If iAccBillLoop <> iAccPage Then '只有当前两页预览未打印完毕，才会跳出循环，否则打印一张后，就不再打印下一张。
                        iFirstPage = iAccPage
                        GoTo judge
                    End If
                End If
                ' After the last slot on a sheet, another page is requested while sheets remain.
                ' The current voucher index and grid row are kept for the next PrintPage.
                If iPrintPageNum < iMaxPageNum AndAlso iAccBillLoop = iAccPage Then '循环到最后一页，并且打印页码超过指定页时，当前页为最后一页
                    bHasChangePage = True
                    Exit Sub
                End If
            Next
        Next iBillRow
    End Sub

    '按凭证一单一页/一页一单据
    Private Sub PSingleAccBillPrint(ByVal e As PrintPageEventArgs)
        ' Prints the first voucher of oPrintDS, spreading its grid rows over iAccPage blocks per
        ' sheet. The page range is honoured, and printing stops when the voucher's last row has
        ' been drawn.
        Dim iFirstPage As Integer = 1
        ' A zero grid row means the first page of the pass, so counts, page range and starting row
        ' are computed here.
        If iGridRowNum = 0 Then
            ' Only the first voucher row is used, and all rows of Tables(1) are treated as its
            ' grid.
            oCurBillRow = oPrintDS.Tables(0).Rows(0)
            iGridRowsCount = oPrintDS.Tables(1).Rows.Count
            oGridRows = oPrintDS.Tables(1).Select()

            ' Blocks and then sheets, both rounded up. For example, 23 rows at 10 per block gives
            ' 3 blocks, and 3 blocks at 2 per sheet gives 1.99, which becomes 2 sheets.
            iBillCount = CInt(iGridRowsCount / iJBodyRows + 0.49)
            iPageCount = CInt(iBillCount / iAccPage + 0.49)
            iPrintPageNum = 1 '初始化打印页数
            iMaxPageNum = iPageCount '重新计算最大页码

            PGetBeginAndEndPageNum()
            If iPrintPageNum = 0 Then
                Exit Sub
            End If

            ' Skips the rows belonging to earlier sheets when the range starts later. For example,
            ' page 2 with 2 slots of 10 rows starts at row 20.
            iGridRowNum = (iPrintPageNum - 1) * iAccPage * iJBodyRows
        End If

        ' Draws the voucher's next block into each slot of the sheet in turn.
        For iAccBillLoop = iFirstPage To iAccPage '默认按页数2页打印，也可以拖动窗体选择相应页数
            If iGridRowsCount > 0 Then    '初始化表体行和指示

                ixLocation = iJxBodyLocation
                iRetangleHeight = CInt(dJBodyRowHeight)

                ''''''''''''''''''''''''''''''''''''表体部分
                If iAccBillLoop = 2 Then '表体部分从左上角的第二行位置开始
                    ' The second slot is shifted 140 template units down so that two blocks share
                    ' one sheet.
                    iyLocation = iJyBodyLocation + 140
                Else
                    iyLocation = iJyBodyLocation
                End If
                iyTableLocation = iyLocation
                If iGridRowNum = 0 Then '初始化页码
                    iGridBillIndex = 1
                Else
                    ' Block number for the code suffix, computed with the same rounding as in
                    ' batch printing.
                    iGridBillIndex = CInt((iGridRowNum + 1) / iJBodyRows + 0.49)
                End If

                PPrintBodyHeader(e) '表头
                PPrintAccBillBody(e) '表体 
                PPrintTopBottomByBill(e) '表头中的单据属性

            End If
            ' Once the last grid row has been printed, no further page is requested even if slots
            ' or sheets remain.
            If bIsPrintNextBill = True Then '当前预览已经达到最后一张单据时
                bHasChangePage = False
                Exit For
            End If
            ' On the last slot, another sheet is requested while the page range is not exhausted.
            If iPrintPageNum < iMaxPageNum AndAlso iAccBillLoop = iAccPage Then '循环到最后一页，并且打印页码超过指定页时，当前页为最后一页
                bHasChangePage = True
                Exit For
            End If
        Next
    End Sub

    '打印一张单据的表体各行
    Private Sub PPrintAccBillBody(ByVal e As PrintPageEventArgs)
        ' Draws up to iJBodyRows grid rows of the current voucher starting at iGridRowNum, then
        ' its totals row. It advances iGridRowNum and sets bIsPrintNextBill when the voucher's
        ' rows run out.
        Dim bPrintEmptyRow As Boolean
        Dim iGridRow As Integer, oBodyRow As DataRow, oGridRow As DataRow = Nothing
        Dim sPrintValue As String = Nothing

        bPrintEmptyRow = False
        ' The rows begin below the column-caption row that PPrintBodyHeader drew at the table top.
        iyLocation = iyLocation + iHeaderHeight
        ' Each call covers exactly one block of rows; the loop may stop earlier at the end of the
        ' voucher.
        For iGridRow = iGridRowNum To iGridRowNum + iJBodyRows - 1
            ' Once padding starts, the row array is no longer indexed, so blank rows past the end
            ' never read beyond the last grid row.
            If bPrintEmptyRow = False Then
                oGridRow = oGridRows(iGridRow)
            End If

            ixLocation = iJxBodyLocation '初始化水平位置

            For Each oBodyRow In oBodyDataSet.Tables(0).Rows
                iRetangleWidth = oBodyRow("JColumnWidth")
                If bPrintEmptyRow = True Then '打印空白行
                    sPrintValue = ""
                Else
                    ' Columns absent from the grid row keep the previous cell's text.
                    If oGridRow.Table.Columns.Contains(oBodyRow("JFieldName")) Then
                        If oGridRow.Item(oBodyRow("JFieldName")) Is System.DBNull.Value Then '空白
                            sPrintValue = ""
                        Else
                            Select Case oBodyRow("JFieldName").ToString
                                Case "JMemo"

                                    sPrintValue = oGridRow.Item(oBodyRow("JFieldName"))

                                Case "JAccName"

                                    ' The account name is built by AccBillData from the account
                                    ' ID, followed by the row's auxiliary text.
                                    sPrintValue = oAccBillData.PGetAccNameString(oGridRow("JAccID"))
                                    sPrintValue = sPrintValue & oAccBillData.PGetAuxString(oGridRow)
                                Case "JDebitAmt"

                                    ' A zero amount prints blank and is not added to the sum.
                                    If oGridRow.Item(oBodyRow("JFieldName")) = 0 Then
                                        sPrintValue = ""
                                    Else
                                        sPrintValue = Format(oGridRow.Item(oBodyRow("JFieldName")), ClientPara.sAmtDecbit)
                                        ' The sum adds the formatted (rounded) amount, so the
                                        ' totals match the printed figures.
                                        dSumDebitAmt = dSumDebitAmt + Format(oGridRow.Item(oBodyRow("JFieldName")), ClientPara.sAmtDecbit)
                                    End If
                                Case "JCreditAmt"
                                    If oGridRow.Item(oBodyRow("JFieldName")) = 0 Then
                                        sPrintValue = ""
                                    Else
                                        sPrintValue = Format(oGridRow.Item(oBodyRow("JFieldName")), ClientPara.sAmtDecbit)
                                        dSumCreditAmt = dSumCreditAmt + Format(oGridRow.Item(oBodyRow("JFieldName")), ClientPara.sAmtDecbit)
                                    End If
                                ' The quantity column shows debit and credit quantities added
                                ' together. For example, 0 and 3.5 print as 3.5 after formatting,
                                ' and the cell is blank only when both are zero.
                                Case "JDebitQty"
                                    '为零时不打印
                                    If oGridRow.Item("JDebitQty") = 0 AndAlso oGridRow.Item("JCreditQty") = 0 Then
                                        sPrintValue = ""
                                    Else

                                        sPrintValue = CDec(Format(oGridRow.Item("JDebitQty"), ClientPara.sQtyDecBit)) + _
                                         CDec(Format(oGridRow.Item("JCreditQty"), ClientPara.sQtyDecBit))
                                        dSumQty = dSumQty + CDec(sPrintValue)
                                    End If
                            End Select
                        End If
                    End If
                End If
                ' Only these four fields are drawn. Text columns are left-aligned and numbers
                ' right-aligned; other template columns neither draw nor advance x.
                Select Case oBodyRow("JFieldName").ToString
                    Case "JMemo", "JAccName"
                        oPrint.PDrawStringLeft(e, sPrintValue, fBodyFont, _
                       iRetangleWidth * iChangeSize, _
                       iRetangleHeight * iChangeSize, _
                       ixLocation * iChangeSize, _
                       iyLocation * iChangeSize, _
                       bIsDrawRectangle, True)
                        ixLocation = ixLocation + oBodyRow("JColumnWidth")
                    Case "JDebitAmt", "JCreditAmt"
                        oPrint.PDrawStringRight(e, sPrintValue, fBodyFont, _
                       iRetangleWidth * iChangeSize, _
                       iRetangleHeight * iChangeSize, _
                       ixLocation * iChangeSize, _
                       iyLocation * iChangeSize, _
                       bIsDrawRectangle)
                        ixLocation = ixLocation + oBodyRow("JColumnWidth")
                    Case "JDebitQty"
                        oPrint.PDrawStringRight(e, sPrintValue, fBodyFont, _
                       iRetangleWidth * iChangeSize, _
                       iRetangleHeight * iChangeSize, _
                       ixLocation * iChangeSize, _
                       iyLocation * iChangeSize, _
                       bIsDrawRectangle)
                        ixLocation = ixLocation + oBodyRow("JColumnWidth")
                End Select
            Next

            ' The row height is added in template units, so y stays unscaled until drawing.
            iyLocation = iyLocation + dJBodyRowHeight
            iGridRowNum = iGridRowNum + 1
            '到达最后一行时
            If iGridRowNum = iGridRowsCount Then '达到表体总行数时，跳出循环。改到置此处，否则会打印上多一行空白行
                ' Marks the voucher finished and zeroes iGridRowsCount, which also tells JTotalAmt
                ' to print the amount in words.
                bIsPrintNextBill = True
                iGridRowsCount = 0
                ' When padding is on, the loop continues with blank rows to fill the block;
                ' otherwise it stops and the totals row follows the last real row.
                If bBodyPrintEmptyRow = True Then  'bBodyPrintEmptyRow = true,初始化默认将剩余行打印空白行，退出循环跳到打印合计行，否则直接退出循环
                    bPrintEmptyRow = True
                Else
                    Exit For
                End If
            End If

        Next iGridRow

        '打印合计行
        PPrintTotal(e)

    End Sub

    '打印表头
    Private Sub PPrintBodyHeader(ByVal e As PrintPageEventArgs)
        ' Draws the column captions left to right at the current table top. The caller must set
        ' ixLocation to the body origin first.
        For Each oBodyRow As DataRow In oBodyDataSet.Tables(0).Rows
            iRetangleWidth = oBodyRow("JColumnWidth")
            ' The caption height is iHeaderHeight rather than the body row height.
            oPrint.PDrawStringCenter(e, oBodyRow("JCustomName"), fTopBottomFont, iRetangleWidth * iChangeSize, _
                     iHeaderHeight * iChangeSize, _
                     ixLocation * iChangeSize, _
                     iyLocation * iChangeSize, _
                     bIsDrawRectangle)
            ixLocation = ixLocation + oBodyRow("JColumnWidth")
        Next
    End Sub

    '打印表头中的单据属性
    Private Sub PPrintTopBottomByBill(ByVal e As PrintPageEventArgs)
        ' Draws the voucher-level fields for the current slot, taking values from oCurBillRow. The
        ' caller must have drawn the body first so that iyIsMoveLocation marks this slot's totals
        ' row.
        Dim sPrintvalue As String
        Dim oFont As Font
        Dim oRows() As DataRow
        Dim iRowLoop As Integer, sBillCode3 As String
        ' Re-reads the header/footer template on every call, so the fields are drawn in
        ' JNameNumber order.
        oRows = oTopBottomDataSet.Tables(0).Select

        For iRowLoop = 0 To oRows.Length - 1
            iRetangleHeight = 0
            iRetangleWidth = 0
            ixLocation = oRows(iRowLoop).Item("JxLocation")
            ' Matches the 140-unit shift that the table uses in the second slot.
            If iAccBillLoop = 2 Then
                iyLocation = oRows(iRowLoop).Item("JyLocation") + 140
            Else
                iyLocation = oRows(iRowLoop).Item("JyLocation")
            End If
            Select Case oRows(iRowLoop)("JFieldName").ToString
                Case "JBillType"
                    '单据标题
                    sPrintvalue = CStr(oCurBillRow("JBillClassName"))
                    oFont = fTitleFont
                    oPrint.PDrawStringCenter(e, sPrintvalue, oFont, _
                           iRetangleWidth * iChangeSize, _
                           iRetangleHeight * iChangeSize, _
                           ixLocation * iChangeSize, _
                           iyLocation * iChangeSize, _
                           False)
                    oPrint.PDrawStringCenter(e, "------------", fTitleFont, _
                           iRetangleWidth * iChangeSize, _
                           iRetangleWidth * iChangeSize, _
                           ixLocation * iChangeSize, _
                           (iyLocation + 5) * iChangeSize, _
                           False)
                    Continue For
                Case "JDeptName"
                    sPrintvalue = oRows(iRowLoop).Item("JCustomName") & oCurBillRow("JDeptName")
                    oFont = fTopBottomFont
                Case "JBillDate"
                    sPrintvalue = CStr(oRows(iRowLoop).Item("JCustomName") & Format(oCurBillRow("JBillDate"), "yyyy-MM-dd"))
                    '单据日期
                    oFont = fTopBottomFont
                Case "JBillCode"
                    sBillCode3 = CStr(oCurBillRow("JBillCode"))
                    ' Codes shorter than 4 characters are zero-padded. For example, code "12" in
                    ' the 2nd of 3 blocks prints as "0012-2/3".
                    sBillCode3 = sBillCode3.PadLeft(4, "0"c)
                    sPrintvalue = oRows(iRowLoop).Item("JCustomName") & sBillCode3 & _
                        "-" & iGridBillIndex & "/" & iBillCount
                    '单据编号+张号
                    oFont = fTopBottomFont
                Case "JClipPages" '单据的附件张数
                    sPrintvalue = CStr(oRows(iRowLoop).Item("JCustomName") & oCurBillRow("JClipPages"))
                    oFont = fTopBottomFont
                Case "JMakerID"
                    sPrintvalue = CStr(oRows(iRowLoop).Item("JCustomName") & oCurBillRow("JMakerName"))
                    oFont = fTopBottomFont
                    ' Signatory fields flagged JIsMove are placed 4 units below the totals row.
                    ' That position already includes the slot shift, so the shifted template y is
                    ' discarded.
                    If CBool(oRows(iRowLoop).Item("JIsMove")) = True Then
                        iyLocation = iyIsMoveLocation + 4
                    End If
                Case "JCashierID"
                    sPrintvalue = CStr(oRows(iRowLoop).Item("JCustomName") & oCurBillRow("JCashierName"))
                    oFont = fTopBottomFont
                    If CBool(oRows(iRowLoop).Item("JIsMove")) = True Then
                        iyLocation = iyIsMoveLocation + 4
                    End If
                Case "JChkrID"
                    sPrintvalue = CStr(oRows(iRowLoop).Item("JCustomName") & oCurBillRow("JChkrName"))
                    oFont = fTopBottomFont
                    If CBool(oRows(iRowLoop).Item("JIsMove")) = True Then
                        iyLocation = iyIsMoveLocation + 4
                    End If
                Case "JInputrID"
                    sPrintvalue = CStr(oRows(iRowLoop).Item("JCustomName") & oCurBillRow("JInputrName"))
                    oFont = fTopBottomFont
                    If CBool(oRows(iRowLoop).Item("JIsMove")) = True Then
                        iyLocation = iyIsMoveLocation + 4
                    End If
                ' The total in words sits on the totals row, one row height above
                ' iyIsMoveLocation.
                Case "JTotalAmt" '合计行外的金额合计
                    iRetangleHeight = CInt(dJBodyRowHeight)
                    iyLocation = iyIsMoveLocation - dJBodyRowHeight
                    oFont = fTopBottomFont
                    ' The converted debit total appears only on the block that completes the
                    ' voucher; earlier blocks show just the caption.
                    If iGridRowsCount = 0 Then
                        sPrintvalue = CStr(oRows(iRowLoop).Item("JCustomName") & "(大写) " & oTransition.PTransDecimalToChn(CDec(dSumDebitAmt)))
                    Else
                        sPrintvalue = oRows(iRowLoop).Item("JCustomName")
                    End If
                Case "JPrintTime" '打印时间和日期
                    sPrintvalue = oRows(iRowLoop).Item("JCustomName") & Now
                    oFont = fTopBottomFont
                    If CBool(oRows(iRowLoop).Item("JIsMove")) = True Then
                        ' The print time sits 10 units below the totals row, below the signatory
                        ' fields.
                        iyLocation = iyIsMoveLocation + 10
                    End If
                ' Template fields not handled here are left to PPrintBottom or ignored.
                Case Else
                    Continue For
            End Select
            '打印
            oPrint.PDrawStringLeft(e, sPrintvalue, oFont, _
                       iRetangleWidth * iChangeSize, _
                       iRetangleHeight * iChangeSize, _
                       ixLocation * iChangeSize, _
                       iyLocation * iChangeSize, _
                       False)
        Next iRowLoop

    End Sub

    '表体的合计行
    Private Sub PPrintTotal(ByVal e As PrintPageEventArgs)
        ' Draws the totals row under the block just printed and then the outer cell around the
        ' whole table. Memo and account name share one blank cell, and the amount and quantity
        ' cells are right-aligned.
        Dim sPrintValue As String = Nothing
        Dim oBodyRow As DataRow
        ' Rounds the running sums to the amount format, so the totals row matches the formatted
        ' values.
        dSumDebitAmt = Format(CDec(dSumDebitAmt), ClientPara.sAmtDecbit)
        dSumCreditAmt = Format(CDec(dSumCreditAmt), ClientPara.sAmtDecbit)
        ixLocation = iJxBodyLocation
        For Each oBodyRow In oBodyDataSet.Tables(0).Rows

            Select Case oBodyRow("JFieldName").ToString
                ' The memo width is only stored here, and the account-name case widens it so that
                ' both columns form one cell. This requires JMemo to precede JAccName in the
                ' template order.
                Case "JMemo"
                    iRetangleWidth = oBodyRow("JColumnWidth")
                    Continue For
                Case "JAccName" '如果是科目名称，打印内容为空
                    ixLocation = ixLocation
                    iRetangleWidth = iRetangleWidth + oBodyRow("JColumnWidth") '将科目和摘要打印在同一格中
                    sPrintValue = ""
                Case "JDebitAmt"
                    ' Each numeric cell starts where the previous cell ended, because x advances
                    ' by the width that was just drawn.
                    ixLocation = ixLocation + iRetangleWidth
                    iRetangleWidth = oBodyRow("JColumnWidth")
                    If dSumDebitAmt = 0 Then
                        sPrintValue = ""
                    Else
                        sPrintValue = Format(CDec(dSumDebitAmt), ClientPara.sAmtDecbit)
                    End If
                Case "JCreditAmt"
                    ixLocation = ixLocation + iRetangleWidth
                    iRetangleWidth = oBodyRow("JColumnWidth")
                    If dSumCreditAmt = 0 Then
                        sPrintValue = ""
                    Else
                        sPrintValue = Format(CDec(dSumCreditAmt), ClientPara.sAmtDecbit)
                    End If
                Case "JDebitQty"
                    ixLocation = ixLocation + iRetangleWidth
                    iRetangleWidth = oBodyRow("JColumnWidth")
                    If dSumQty = 0 Then
                        sPrintValue = ""
                    Else
                        sPrintValue = Format(CDec(dSumQty), ClientPara.sQtyDecBit)
                    End If
            End Select
            ' The totals row uses the header/footer font and is drawn at the y left by the last
            ' body row.
            oPrint.PDrawStringRight(e, sPrintValue, fTopBottomFont, _
                    iRetangleWidth * iChangeSize, _
                    dJBodyRowHeight * iChangeSize, _
                    ixLocation * iChangeSize, _
                    iyLocation * iChangeSize, _
                     bIsDrawRectangle)

        Next
        ' After the loop, y is below the totals row and x is at the right edge of the last cell,
        ' which gives the outer cell's size.
        iyLocation = iyLocation + dJBodyRowHeight
        ixLocation = ixLocation + iRetangleWidth

        ' The outer cell runs from the table top (iyTableLocation) to below the totals row, padded
        ' by 2 and shifted up-left by 1.
        oPrint.PDrawStringRight(e, "", fTopBottomFont, _
                                  (ixLocation - iJxBodyLocation) * iChangeSize + 2, _
                                  (iyLocation - iyTableLocation) * iChangeSize + 2, _
                                  iJxBodyLocation * iChangeSize - 1, _
                                  iyTableLocation * iChangeSize - 1, _
                                  bIsDrawRectangle)
        ' Passes the table bottom to PPrintTopBottomByBill for the total in words and the JIsMove
        ' fields.
        iyIsMoveLocation = iyLocation

    End Sub

    '获取指定的数据集,获取打印的页码 /与获取数据集合并为一个函数
    Private Function PGetPrintDS() As Boolean
        ' Loads the voucher headers (VAccBill) and grid rows (VAccGrid) filtered by sConditionStr
        ' and sets iPageCount to the number of sheets. It returns False when the load fails or
        ' when either table is empty, and the batch printer then prints nothing.
        PGetPrintDS = True
        Dim oCountDS As DataSet '表头数据集
        Dim saFuncPara(1), saTableName(1) As String
        ' The grid query reuses the same condition through a subquery on bill IDs, so only the
        ' grid rows of the selected vouchers are loaded.
        saFuncPara(0) = "Select * From VAccBill" & sConditionStr '获取单据数据集
        saFuncPara(1) = "Select * From VAccGrid Where JBillID in(Select JID from VAccBill " & sConditionStr & ")"  '表体
        saTableName(0) = "VAccBill"
        saTableName(1) = "VAccGrid"
        Dim sSelect As String
        oPrintDS = objClientData.PGetDataToFillOneDSByCon(saFuncPara, saTableName, True)
        ' Each of these early returns leaves iPageCount unchanged.
        If oPrintDS Is Nothing Then '数据集为空
            PGetPrintDS = False
            Exit Function
        ElseIf oPrintDS.Tables(0).Rows.Count = 0 Then '单据为空
            PGetPrintDS = False
            Exit Function
        ElseIf oPrintDS.Tables(1).Rows.Count = 0 Then '表体行数为空
            PGetPrintDS = False
            Exit Function
        End If
        ' Counts blocks per voucher with ceiling(count / rows). Formatting iJBodyRows as "0.0"
        ' makes the division decimal rather than integer. The block total is then divided by
        ' iAccPage and rounded up. For example, 23 and 5 rows at 10 per block give 3 + 1 = 4
        ' blocks, which is 2 sheets.
        sSelect = "select Sum(JRowsCount) as JRowsCount," & _
                                    "ceiling(sum(JBillCount)/" & iAccPage & ") as JPageCount " & _
                                    " From (Select JBillID,JRowsCount=Count(*)," & _
                                    "JBillCount=ceiling(count(*)/" & Format(iJBodyRows, "0.0") & ") from TAccGrid where JBillID in(Select JID from VAccBill " & _
                                    sConditionStr & ") group by JBillID) as TmpAccGrid"
        ' The count runs against TAccGrid, while the printed rows come from VAccGrid; both are
        ' filtered by the same voucher IDs.
        oCountDS = objClientData.PRunSelectCmd(sSelect, True)
        If oCountDS Is Nothing Then
            PGetPrintDS = False
            Exit Function
        ElseIf oCountDS.Tables(0).Rows.Count > 0 Then ' 获取表体的一般信息
            ' The sheet count becomes iPageCount, which PBatchAccBillPrint copies into
            ' iMaxPageNum.
            iPageCount = oCountDS.Tables(0).Rows(0)("JPageCount")
        End If
    End Function

End Class
