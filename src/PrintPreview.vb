' Prints or previews one bill through a subclass of PrintPreviewDialog. Callers fill the public
' header fields, iBillJID and VBillDataView, then start oPrintDocument. BeginPrint picks the data
' view and updates the print counter. PrintPage loads the layout once, when iCurrentPage is 0,
' then draws the column heads, body rows, page subtotal and header and footer text. iRowNumber and
' iCurrentPage carry over between PrintPage calls, and iCurrentPage goes back to 0 after the last
' page so the next job reloads the layout.
Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Data
Imports ClientDataManage
Imports SystemShare


<System.ComponentModel.ToolboxItem(False)> _
Partial Public Class PrintPreview
    Inherits System.Windows.Forms.PrintPreviewDialog

    Private oUISupportForm As UISupportForm
    ''' <summary>
    ''' Taken from the shared UISupportForm.objClientData when the form is built; PGetBillPrintPara
    ''' runs all its layout queries through this object.
    ''' </summary>
    <CLSCompliant(False)> Protected objClientData As ClientData = UISupportForm.objClientData

    Private oTransition As New Transition


    Public iBillJID As Integer '单据JID
    Public VBillDataView As DataView    '--显示纪录集
    Public VTmpBillDataView As DataView    '--显示纪录集
    ''' <summary>
    ''' BeginPrint tests this before changing it. Starting at 0, the first BeginPrint only sets it
    ''' to 1 and does not count; every later BeginPrint adds 1 to ClientPara.iPrintNumber.
    ''' </summary>
    Public iPrintOrPreview As Integer
    Dim oPrint As New Print
    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach BeginPrint and PrintPage to this document.
    ''' </summary>
    Public WithEvents oPrintDocument As New Drawing.Printing.PrintDocument

    Public sBillDate As String
    Public sOperType As String
    Public sAskType As String
    Public sDeptID As String
    Public sGridType As String
    Public sHandleID As String
    Public sHandleID2 As String
    Public sInputrID As String
    ''' <summary>
    ''' These four strings start as "0", so a caller that never sets them still has a numeric text.
    ''' </summary>
    Public sPlusQty As String = "0"
    Public sNegativeQty As String = "0"
    Public sPlusAmt As String = "0"
    Public sNegativeAmt As String = "0"
    Public sInputrName As String
    Public TotalMoney As String
    Public sMyMemo As String
    Public iSumMoney As Integer
    Public sEmployeeName As String
    Public sSuplierCode As String
    Public sContracCode As String
    Public sOrderBillCode As String
    Public sStockBillCode As String
    Public sTicketCode() As String
    Public iTicketCount As Integer
    Public sProductCode As String
    Public bDisReturn As Boolean
    Public sTakeMethod As String
    Public sStockName As String
    Public sClientName As String
    Public sClientAddress As String
    Public sCustomBillCode As String
    Public sCurrencyName As String
    Public sExchangeRate As String
    Public sChkrID As String
    Public sMoveType As String
    Public sPurchSaleMethod As String
    Public sSecondDeptID As String
    Public sSettlementID As String
    Public sSupClientID As String
    Public iAmtSumText As String
    Public sPointSaleStockAmt As String
    Public sProposeOrderQtyText As String
    Public iQtySumText As String
    Public sBillCode As String
    Public sJCustomBillCode As String
    Public sCurClrAmt As String
    Public sDeliveryAdd As String
    Public sDeliveryDaten As String
    Public sDiscAmt As String
    Public sMaster As String
    Public sMemo As String
    Public sMemo2 As String
    Public sMInStockOrSupClient As String
    Public sReceiveDaten As String
    Public sSheetNumber As String
    Public sStockID As String
    Public sSecondStockID As String
    Public sBankID As String
    Public sSecondBankID As String
    Public sBankAmt As String
    Public sOldPSBill As String
    Public sSupClientTel As String
    Public sClientMobileNumber As String
    Public sSupClientAdd As String
    Public sToAddress As String
    Public sTranStation As String
    Public sClientMemo As String
    Public sWaitItem As String
    Public sUnitBalance As String
    Private sSumUpFormat As String
    Public sDeptTel As String
    Public sDeptAddress As String
    Public sMachineID As String
    Public sMemberCardID As String
    Public sReturnBalance As String
    Public sInventBillCode As String
    Public sMainGoods As String
    Public sMainGoodsQty As String
    Public sOtherAmt As String
    Public sReceiveMan As String
    Public sReceiveFax As String
    Public sCopyTo As String
    Public sSender As String
    Public sSenderFax As String
    Public sSubject As String
    Public sNumber As String
    Public sFreightAmt As String
    Public sTaxRate As String
    Public sTaxAmt As String
    Public sTaxBillAmt As String
    Public sDiscRate As String
    Public sInFeeAmt As String
    Public sContract As String
    Public sMemCardIntegral As String
    Public sPosSettlement As String
    Public sFixAsset As String
    Public sReceiveAmt As String
    Public sExpensesAmt As String
    Public sChangeReason As String
    Public sFixAssetCardCode As String
    Public sFixAssetCode As String
    Public sFixAssetBarcode As String
    Public sFixAssetName As String
    Public sFixAssetModel As String
    Public sFixAssetDept As String
    Public sFixAssetClass As String
    Public sFixAssetProductPlace As String
    Public sFixAssetAcc As String
    Public sDepreciationAcc As String
    Public sFixAssetManufacturer As String
    Public sFixAssetAdd As String
    Public sFixAssetUseState As String
    Public sFixAssetDepositary As String
    Public sDepreciationMethod As String
    Public sDepreciationType As String
    Public dOpenAmt As Decimal
    Public dDepreciationAmt As Decimal
    Public dNetAmt As Decimal
    Public dSalvageRate As Decimal
    Public dSalvageValue As Decimal
    Public dUseableMonth As Decimal
    Public dUsedMonth As Decimal
    Public sWorkUnit As String
    Public dMonthDeprecRate As Decimal
    Public dMonthDeprecAmt As Decimal
    Public sInAccDate As String
    Public bIsWorkload As Boolean = False
    Public sFixAssetliquidateAcc As String
    Public sTransportName As String = ""
    Public dEscrowAmt As Decimal = 0
    Public sOutMethod As String
    Public sInOutType As String
    Public iClearType As Integer
    Public sDeptIDLabelText As String
    Public sSecondDeptIDLabelText As String
    Public sHandleIDLabelText As String
    Public sOutMethodLabelText As String
    Public sAdjustTypeName As String
    Private imgLogo As System.Drawing.Image
    Private sPageFormat As String
    Public sQtyFormat As String
    Public sPriceFormat As String
    Public sAmtFormat As String
    Public sPercentFormat As String
    Public oPreCollectDataSet As DataSet
    Public dBalanceAmt As Decimal
    Public dPreTotalAmt As Decimal
    Public dBillBookAmt As Decimal
    Public iGridType As Integer
    Public dPayBalanceAmt As Decimal
    Public dPayforeAmt As Decimal
    Private oBodyLocationDataSet As New DataSet
    Private oTopBottomDataSet As New DataSet
    Private oBodyDataSet As New DataSet
    Private oBottomMemoDataSet As DataSet
    ''' <summary>
    ''' Index in VBillDataView of the next row to draw; it keeps its value between PrintPage calls,
    ''' so each page continues where the one before stopped.
    ''' </summary>
    Private iRowNumber As Integer
    Private iTotalPages As Integer
    ''' <summary>
    ''' 0 means no print job is running; PrintPage treats 0 as the signal to reload the layout and
    ''' compute iTotalPages.
    ''' </summary>
    Private iCurrentPage As Integer
    Public oAuxAttDataSet As DataSet
    Private oSystempara As New SystemShare.SystemPara
    ''' <summary>
    ''' Takes the first character of iVerID as a digit; for example, 35 gives "3", then 3.
    ''' </summary>
    Private iTradeVer As Integer = CInt(Strings.Left(CStr(SystemShare.SystemPara.iVerID), 1))
    Private oRowColumn As New RowColumn
    Private oDirFile As New DirFile
    Private sAppPath As String = oDirFile.PGetAppPath()
    Private sSelectCondition As String
    ''' <summary>
    ''' The begin and end pages take effect only when iPageBoundMethod is 1; any other value prints
    ''' every page.
    ''' </summary>
    Public iBeginPageNum As Integer
    Public iEndPageNum As Integer
    Public iPageBoundMethod As Integer
    Private bHasPage As Boolean
    ''' <summary>
    ''' Set by PGetBillPrintPara from the TBodyLocation row. The x and y positions are already
    ''' multiplied by iChangeSize, but dJBodyRowHeight is stored unscaled.
    ''' </summary>
    Private iJxBodyLocation As Integer
    Private iJyBodyLocation As Integer
    Private iJBodyRows As Integer
    Private dJBodyRowHeight As Decimal
    Private bBodyPrintEmptyRow As Boolean
    Private bIsDrawRectangle As Boolean
    Private bIsDrawCapital As Boolean
    ''' <summary>
    ''' -1 means "take JFormatID from the layout row"; a caller that sets any other value keeps it.
    ''' </summary>
    Public iFormatID As Integer = -1
    Private bPrintDiscSubTotalCol As Boolean
    Private bPrintTaxCol As Boolean
    Private bPrintFreightCol As Boolean
    Private dSubTotalAmt As Decimal
    Private dSubTotalAmt1 As Decimal
    Private dSubTotalAmt2 As Decimal
    Private dTotalAmt As Decimal
    Private dTaxAmt As Decimal
    Private sUpTotalAmt As String
    Private sSubTotalText As String
    Private sTotalText As String
    Private sDiscSubTotalCustomName As String
    Private sTaxCustomName As String
    Private sFreightCustomName As String
    Private dPageQty As Decimal
    Private dPageAmt As Decimal
    Private dPageClrAmt As Decimal
    Private dPageDiscAmt As Decimal
    Private dPointSaleStockAmt As Decimal
    Private iAmtSumRetangleWidth As Integer
    Private iAmtSumColumns As Integer
    Private iSizeColCount As Integer
    Private oVAuxRelationDS As DataSet
    Private iHeaderHeight As Integer
    Private bPrintProductCode As Boolean = False
    Private iX As Integer
    Private iY As Integer
    Private iColWith As Integer
    ''' <summary>
    ''' Scale from layout units to drawing units; for example, a column width of 25 draws 100 wide.
    ''' </summary>
    Private iChangeSize As Integer = 4
    Private iFormatID2 As Integer = -1
    Private bExactQty As Boolean
    Private bExactPrice As Boolean
    Private bPrintSumPerPage As Boolean
    Private bPrintAllTotal As Boolean
    Public sCmbAccCode As String
    Public sCmbAccName As String
    Public bPrintAccCodeName As Boolean = False
    Private iHadAddRowTotalRowCount As Integer
    Private iHadAddRowPagesRound As Integer
    Private iFirstRowPerIndex As Integer
    Private iFirstPrintRowCount As Integer
    Private iFirstPageHeight As Integer
    Public thisGrid As New C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents oReportPrintDocument As New Drawing.Printing.PrintDocument
    Public sReportTitle As String
    Public sReportDaten As String
    Public pnlLittleItem As System.Windows.Forms.Panel
    Private sReportFoot As String
    Private oCol As C1.Win.C1FlexGrid.Column
    Public iReportID As Integer

    Private Sub oPrintDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles oPrintDocument.BeginPrint
        '--用排序后的DataView替代原排序过的DataView
        If VTmpBillDataView Is Nothing = False Then
            ' PrintPage reads only VBillDataView, so the swap here makes the rows print in the
            ' sorted order.
            VBillDataView = VTmpBillDataView
        End If


        If iPrintOrPreview > 0 Then
            ' A positive value means the counter is incremented here, before the 0-to-1 change
            ' below.
            ClientPara.iPrintNumber = ClientPara.iPrintNumber + 1
        End If

        If iPrintOrPreview = 0 Then
            iPrintOrPreview = 1
        End If


    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 单据打印: one page of the bill iBillJID, drawn from the fields the caller set in the layout of
    ''' TopBottom / TBodyLocation / TBodyCol (millimetres times iChangeSize, as the other previews): the
    ''' header fields (caption plus the field named after JFieldName, JBillCode from sBillCode; rows with
    ''' JIsMove follow the body), JRows rows of VBillDataView a page, the page subtotal and, on the last
    ''' page, the total in figures and words. With iPageBoundMethod 1 only the pages of the range print.
    ''' </summary>
    Private Sub oPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles oPrintDocument.PrintPage
        ' Both fonts are created for each page and disposed at the end of PrintPage.
        Dim fFont As New Font("宋体", 10, GraphicsUnit.Point), fTitleFont As New Font("宋体", 15, GraphicsUnit.Point)
        Dim iCol, iWidth, iSumColumns, iSumWidth As Integer
        ' First page of a job: the layout, totals and page count must exist before any row is
        ' drawn.
        If iCurrentPage = 0 Then
            PGetBillPrintPara()
            ' Skips to the first requested page. With iBeginPageNum 3, iTotalPages 5 and 20 rows a
            ' page, iCurrentPage becomes 2 and iRowNumber becomes 40. A start page past the end is
            ' clamped to the last page.
            If iPageBoundMethod = 1 AndAlso iBeginPageNum > 1 Then iCurrentPage = Math.Min(iBeginPageNum, iTotalPages) - 1
            iRowNumber = iCurrentPage * iJBodyRows
        End If
        ' From here on, iCurrentPage is the 1-based number of the page being drawn.
        iCurrentPage += 1
        ' The page accumulators restart at zero on every page, so the subtotal drawn below starts
        ' fresh.
        dPageQty = 0 : dPageAmt = 0 : dPageClrAmt = 0 : dPageDiscAmt = 0 : dPointSaleStockAmt = 0
        ' The assignment to Integer rounds; for example, a height of 6.5 gives 26.
        Dim iRowHeight As Integer = dJBodyRowHeight * iChangeSize
        Dim ixLocation As Integer = iJxBodyLocation, iyLocation As Integer = iJyBodyLocation
        '表体列头
        For Each oColRow As DataRow In oBodyDataSet.Tables(0).Rows
            iWidth = oColRow("JColumnWidth") * iChangeSize
            oPrint.PDrawStringCenter(e, oColRow("JCustomName"), fFont, iWidth, iRowHeight, ixLocation, iyLocation, True)
            ixLocation += iWidth
        Next
        ' Sum of the scaled column widths; the subtotal, total and amount-in-words rows span this
        ' width.
        Dim iTotalWidth As Integer = ixLocation - iJxBodyLocation
        '表体行
        For iRow As Integer = 1 To iJBodyRows
            ' When the data runs out, the loop stops unless JPrintEmptyRow asks to fill the page
            ' to JRows with blank rows.
            If iRowNumber >= VBillDataView.Count AndAlso Not bBodyPrintEmptyRow Then Exit For
            iyLocation += iRowHeight
            ixLocation = iJxBodyLocation
            For iCol = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
                iWidth = oBodyDataSet.Tables(0).Rows(iCol)("JColumnWidth") * iChangeSize
                If iRowNumber < VBillDataView.Count Then
                    PDrawRDecimalLOther(e, iRowNumber, iCol, fFont, iWidth, iRowHeight, ixLocation, iyLocation)
                Else
                    ' Blank cells still get their border when bIsDrawRectangle is set, so the
                    ' empty grid matches the filled rows.
                    oPrint.PDrawStringLeft(e, "", fFont, iWidth, iRowHeight, ixLocation, iyLocation, bIsDrawRectangle)
                End If
                ixLocation += iWidth
            Next
            ' Counts blank rows as well, so iRowNumber can pass VBillDataView.Count on the last
            ' page.
            iRowNumber += 1
        Next
        '本页小计，末页合计
        iyLocation += iRowHeight
        ' Zeroed before PGetSumColumnsAndWidth runs for this page.
        iAmtSumRetangleWidth = 0 : iAmtSumColumns = 0
        PGetSumColumnsAndWidth(iSumColumns, iSumWidth, 0, oBodyDataSet.Tables(0).Rows.Count, iTotalWidth)
        ' Fallback when no sum width is found: half the table width, for example 400 gives 200.
        If iSumWidth = 0 Then iSumWidth = iTotalWidth / 2
        PPrintAmtRow(e, "本页小计", Format(dPageAmt, sAmtFormat), fFont, iTotalWidth, iSumWidth, iRowHeight, iJxBodyLocation, iyLocation)
        ' The total and the amount in words appear only on the real last page. A range that ends
        ' earlier, such as pages 1–2 of 5, never draws them.
        If iCurrentPage >= iTotalPages Then
            PPrintAmtRow(e, "合    计", iAmtSumText, fFont, iTotalWidth, iSumWidth, iRowHeight, iJxBodyLocation, iyLocation)
            oPrint.PDrawStringLeft(e, sUpTotalAmt, fFont, iTotalWidth, iRowHeight, iJxBodyLocation, iyLocation, bIsDrawRectangle)
            iyLocation += iRowHeight
        End If
        '表头表尾
        PDrawLogo(e, oTopBottomDataSet.Tables(0))
        For Each oRow As DataRow In oTopBottomDataSet.Tables(0).Rows
            Dim sFieldName As String = oRow("JFieldName").ToString
            ' Maps the layout field to a member of this form by replacing its first letter with
            ' "s"; for example, "JBillCode" reads sBillCode. Public and private instance fields
            ' both match. A name with no such field prints only its caption.
            Dim oField As Reflection.FieldInfo = Me.GetType.GetField("s" & Mid(sFieldName, 2), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
            Dim sText As String = oRow("JCustomName") & If(oField Is Nothing, "", oField.GetValue(Me))
            Dim iyTop As Integer = oRow("JyLocation") * iChangeSize
            ' Rows marked JIsMove are placed relative to where the body ended (plus 4), so the
            ' footer follows the real body height.
            If CBool(oRow("JIsMove")) Then iyTop += iyLocation + 4
            Select Case sFieldName
                ' These two are skipped here; PDrawingPreCollectAmt is called after the loop.
                Case "JPreCollectAmt", "JBalanceAmt"
                    Continue For
                Case "JPageNum"
                    ' Shows, for example, "3/5" after the caption.
                    sText = oRow("JCustomName") & iCurrentPage & "/" & iTotalPages
            End Select
            ' Logo rows are left to PDrawLogo, which was called before this loop.
            If oRow("JSystemName") = "商标" OrElse oRow("JSystemName") = "图标" Then Continue For
            ' JNameNumber 0 marks the title and gets the larger font; the width and height of 0
            ' are passed straight to PDrawStringLeft.
            oPrint.PDrawStringLeft(e, sText, If(oRow("JNameNumber") = 0, fTitleFont, fFont), 0, 0, oRow("JxLocation") * iChangeSize, iyTop)
        Next
        PDrawingPreCollectAmt(e)

        Dim iLastPage As Integer = iTotalPages
        ' The end of the range is clamped to iTotalPages, so an end page of 9 on a 5-page bill
        ' stops at 5.
        If iPageBoundMethod = 1 Then iLastPage = Math.Min(iEndPageNum, iTotalPages)
        e.HasMorePages = iCurrentPage < iLastPage
        '下一次打印从头开始
        If Not e.HasMorePages Then iCurrentPage = 0
        fTitleFont.Dispose() : fFont.Dispose()
    End Sub

    ''' <summary>
    ''' The layout of iBillJID, the custom header names (CCustomSet.xml), the bill's own column changes,
    ''' the totals and the page count.
    ''' </summary>
    Private Sub PGetBillPrintPara()
        ' iBillJID is an Integer, so these concatenated filters contain only a number; all three
        ' tables are read for the same JFunctionID.
        oBodyLocationDataSet = objClientData.PSelect("TBodyLocation", " Where JFunctionID = " & iBillJID, True)
        oBodyDataSet = objClientData.PSelect("TBodyCol", " where JFunctionID = " & iBillJID & " and JIsPrint=1 order by JNameNumber", True)
        oTopBottomDataSet = objClientData.PSelect("TopBottom", " Where JFunctionID = " & iBillJID & " and JIsPrint = 1 order by JNameNumber", True)
        ' Needs at least one TBodyLocation row for this bill; every body position and row count
        ' comes from it.
        With oBodyLocationDataSet.Tables(0).Rows(0)
            iJxBodyLocation = .Item("JxBodyLocation") * iChangeSize
            iJyBodyLocation = .Item("JyBodyLocation") * iChangeSize
            iJBodyRows = .Item("JRows")
            dJBodyRowHeight = .Item("JRowHeight")
            bBodyPrintEmptyRow = .Item("JPrintEmptyRow")
            bIsDrawRectangle = .Item("JPrintRectangle")
            ' Only a caller-supplied iFormatID overrides the layout's stored format.
            If iFormatID = -1 Then iFormatID = .Item("JFormatID")
        End With
        ' These run in sequence after the layout tables are loaded; dSubTotalAmt is zeroed just
        ' before PGetAmt.
        PGetCustomSet()
        PChangeElse()
        dSubTotalAmt = 0
        PGetAmt()
        ' Ceiling of rows over rows a page, at least 1. For example, 45 rows at 20 a page gives 3
        ' pages, and an empty view still gives 1 page.
        iTotalPages = Math.Max(1, Math.Ceiling(VBillDataView.Count / iJBodyRows))
    End Sub
End Class
