Imports System.Drawing.Printing
Imports NPOI.SS.UserModel

''' <summary>
''' 打印处理类: drawing helpers of the print previews (text in a cell of the page, aligned, with or
''' without its border) and the Excel exports of the browse forms.
''' A width of 0 anchors the text at the point instead: left text starts, centred text is centred
''' and right text ends at ixLocation; a height of 0 takes the text's own height.
''' </summary>
Public Class Print

    Public Sub PDrawStringLeft(ByVal e As PrintPageEventArgs, ByVal sText As String, ByVal fFont As Font, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal ixLocation As Integer, ByVal iyLocation As Integer, Optional ByVal bIsDrawRectangle As Boolean = False, Optional ByVal bAutoSize As Boolean = False)
        PDrawAlign(e, sText, fFont, iWidth, iHeight, ixLocation, iyLocation, StringAlignment.Near, bIsDrawRectangle, bAutoSize)
    End Sub

    Public Sub PDrawStringCenter(ByVal e As PrintPageEventArgs, ByVal sText As String, ByVal fFont As Font, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal ixLocation As Integer, ByVal iyLocation As Integer, Optional ByVal bIsDrawRectangle As Boolean = False)
        PDrawAlign(e, sText, fFont, iWidth, iHeight, ixLocation, iyLocation, StringAlignment.Center, bIsDrawRectangle)
    End Sub

    Public Sub PDrawStringRight(ByVal e As PrintPageEventArgs, ByVal sText As String, ByVal fFont As Font, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal ixLocation As Integer, ByVal iyLocation As Integer, Optional ByVal bIsDrawRectangle As Boolean = False)
        PDrawAlign(e, sText, fFont, iWidth, iHeight, ixLocation, iyLocation, StringAlignment.Far, bIsDrawRectangle)
    End Sub

    '字符串加边框 (String and Rectangle): the cell border is always drawn
    Public Sub PDrawSnRLeft(ByVal e As PrintPageEventArgs, ByVal sText As String, ByVal fFont As Font, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal ixLocation As Integer, ByVal iyLocation As Integer)
        PDrawAlign(e, sText, fFont, iWidth, iHeight, ixLocation, iyLocation, StringAlignment.Near, True)
    End Sub

    Public Sub PDrawSnRCenter(ByVal e As PrintPageEventArgs, ByVal sText As String, ByVal fFont As Font, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal ixLocation As Integer, ByVal iyLocation As Integer)
        PDrawAlign(e, sText, fFont, iWidth, iHeight, ixLocation, iyLocation, StringAlignment.Center, True)
    End Sub

    Public Sub PDrawSnRRight(ByVal e As PrintPageEventArgs, ByVal sText As String, ByVal fFont As Font, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal ixLocation As Integer, ByVal iyLocation As Integer)
        PDrawAlign(e, sText, fFont, iWidth, iHeight, ixLocation, iyLocation, StringAlignment.Far, True)
    End Sub

    ''' <summary>
    ''' 数据加边框: a grid value in a bordered cell, shown by its column type. Numbers (and numeric
    ''' text in a column whose name marks a quantity, price, amount, percent or rate) take sFormat and
    ''' go right; dates and flags are centred; other text goes left.
    ''' </summary>
    Public Sub PDrawRnData(ByVal e As PrintPageEventArgs, ByVal oValue As Object, ByVal fFont As Font, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal ixLocation As Integer, ByVal iyLocation As Integer, ByVal sFormat As String, ByVal oDataType As Type, ByVal sFieldName As String)
        Dim sText As String = ""
        Dim oAlign As StringAlignment = StringAlignment.Near
        If oValue IsNot Nothing AndAlso Not IsDBNull(oValue) Then
            If oDataType Is Nothing Then oDataType = oValue.GetType
            sText = oValue.ToString
            If PIsNumberType(oDataType) OrElse (IsNumeric(oValue) AndAlso (sFieldName Like "*Qty*" OrElse sFieldName Like "*Price*" OrElse sFieldName Like "*Amt*" OrElse sFieldName Like "*Percent*" OrElse sFieldName Like "*Rate*")) Then
                If IsNumeric(oValue) Then sText = Format(CDec(oValue), sFormat)
                oAlign = StringAlignment.Far
            ElseIf oDataType Is GetType(DateTime) AndAlso IsDate(oValue) Then
                sText = PDateText(CDate(oValue))
                oAlign = StringAlignment.Center
            ElseIf oDataType Is GetType(Boolean) Then
                oAlign = StringAlignment.Center
            End If
        End If
        PDrawAlign(e, sText, fFont, iWidth, iHeight, ixLocation, iyLocation, oAlign, True)
    End Sub

    ''' <summary>
    ''' Draws the head of sText that fits one line of iWidth and returns the rest (without the line
    ''' break that ended the line), so a caller prints a long text line by line across pages.
    ''' </summary>
    Public Function PDrawString(ByVal e As PrintPageEventArgs, ByVal sText As String, ByVal fFont As Font, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal ixLocation As Integer, ByVal iyLocation As Integer) As String
        Dim iLength As Integer = PFitLength(e.Graphics, sText, fFont, iWidth)
        PDrawAlign(e, sText.Substring(0, iLength), fFont, iWidth, iHeight, ixLocation, iyLocation, StringAlignment.Near, False)
        Return PSkipLineBreak(sText.Substring(iLength))
    End Function

    ''' <summary>
    ''' Draws sText wrapped to iWidth, one font height a line, centred down iHeight when it is
    ''' shorter. Returns the height used, or 0 when it took a single line.
    ''' </summary>
    Public Function PDrawTextSection(ByVal e As PrintPageEventArgs, ByVal sText As String, ByVal fFont As Font, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal ixLocation As Integer, ByVal iyLocation As Integer, Optional ByVal bIsDrawRectangle As Boolean = False) As Integer
        Dim sLines As List(Of String) = PSplitLines(e.Graphics, sText, fFont, iWidth)
        Dim iUsed As Integer = sLines.Count * fFont.Height
        Dim iTop As Integer = iyLocation + Math.Max(0, (iHeight - iUsed) \ 2)
        For iLine As Integer = 0 To sLines.Count - 1
            PDrawText(e.Graphics, sLines(iLine), fFont, ixLocation, iTop + iLine * fFont.Height)
        Next
        If bIsDrawRectangle Then e.Graphics.DrawRectangle(Pens.Black, ixLocation, iyLocation, iWidth, Math.Max(iHeight, iUsed))
        If sLines.Count > 1 Then Return iUsed
        Return 0
    End Function

    '多行左对齐: sText wrapped to iWidth, iLineHeight between lines (not clipped to it)
    Public Sub PDrawStringLeftMultiLine(ByVal e As PrintPageEventArgs, ByVal sText As String, ByVal fFont As Font, ByVal iWidth As Integer, ByVal iLineHeight As Integer, ByVal ixLocation As Integer, ByVal iyLocation As Integer)
        For Each sLine As String In PSplitLines(e.Graphics, sText, fFont, iWidth)
            PDrawText(e.Graphics, sLine, fFont, ixLocation, iyLocation)
            iyLocation += iLineHeight
        Next
    End Sub

    '文字宽度
    Public Function PWidth(ByVal e As PrintPageEventArgs, ByVal sText As String, ByVal fFont As Font) As Integer
        Return Math.Ceiling(e.Graphics.MeasureString(sText, fFont).Width)
    End Function

    ''' <summary>
    ''' Splits the grid columns 1 to iCols into print rounds that each fit iCanDrawWidth: round n
    ''' (from 1) ends at iMaxColNumPerRound(n), and iSweepRound gets the number of rounds. Hidden
    ''' columns take no width; a column wider than the page is a round alone; the last round that
    ''' the array holds takes every column left.
    ''' </summary>
    Public Sub PGetLastColNumberPerRound(ByVal oGrid As Object, ByVal iCols As Integer, ByVal iMaxColNumPerRound() As Integer, ByRef iSweepRound As Integer, ByVal iCanDrawWidth As Integer)
        Dim iRoundWidth As Integer = 0
        iSweepRound = 0
        For iCol As Integer = 1 To iCols
            If oGrid.Cols(iCol).Visible Then
                If iRoundWidth > 0 AndAlso iRoundWidth + oGrid.Cols(iCol).Width > iCanDrawWidth AndAlso iSweepRound < UBound(iMaxColNumPerRound) - 1 Then
                    iSweepRound += 1
                    iMaxColNumPerRound(iSweepRound) = iCol - 1
                    iRoundWidth = 0
                End If
                iRoundWidth += oGrid.Cols(iCol).Width
            End If
        Next
        iSweepRound += 1
        iMaxColNumPerRound(iSweepRound) = iCols
    End Sub

    '面板上显示的控件数 (a panel not given has none)
    Public Function PGetControlVisibleNum(ByVal pnlItems As Control) As Integer
        If pnlItems Is Nothing Then Return 0
        Return pnlItems.Controls.Cast(Of Control)().Count(Function(ctl) ctl.Visible)
    End Function

    ''' <summary>
    ''' Prints the texts of the panel's visible controls, in the panel's order (top, then left),
    ''' iColNum to a line across the page's margin width, one font height a line.
    ''' </summary>
    Public Sub PAutoPrint(ByVal e As PrintPageEventArgs, ByVal fFont As Font, ByVal ixLocation As Integer, ByVal iyLocation As Integer, ByVal iColNum As Integer, ByVal pnlItems As Control)
        If pnlItems Is Nothing Then Exit Sub
        Dim ctlItems As List(Of Control) = pnlItems.Controls.Cast(Of Control)().Where(Function(ctl) ctl.Visible).OrderBy(Function(ctl) ctl.Top).ThenBy(Function(ctl) ctl.Left).ToList()
        Dim iColWidth As Integer = e.MarginBounds.Width \ iColNum
        For iItem As Integer = 0 To ctlItems.Count - 1
            PDrawAlign(e, ctlItems(iItem).Text, fFont, iColWidth, fFont.Height, ixLocation + (iItem Mod iColNum) * iColWidth, iyLocation + (iItem \ iColNum) * fFont.Height, StringAlignment.Near, False)
        Next
    End Sub

    ''' <summary>
    ''' 导出到Excel: asks for the file (DirFile's dialog, named after sTitle), then writes the texts
    ''' of the header controls given, one a line, the captions of the first table's columns that the
    ''' browse grid shows (PGetMappingColumn leaves the others without caption) and its current rows.
    ''' </summary>
    Public Sub PLoadToExcel(ByVal oDataSet As DataSet, ByVal ctlHeader() As Control, ByVal sTitle As String)
        Dim sFileName As String = PAskExcelFile(sTitle)
        If sFileName = "" Then Exit Sub
        Dim oBook As IWorkbook = PNewWorkbook(sFileName)
        Dim oSheet As ISheet = oBook.CreateSheet(NPOI.SS.Util.WorkbookUtil.CreateSafeSheetName(sTitle))
        Dim oBold As ICellStyle = PBoldStyle(oBook)
        Dim iRow As Integer = PWriteHeader(oSheet, ctlHeader, oBold)
        Dim oCols As List(Of DataColumn) = oDataSet.Tables(0).Columns.Cast(Of DataColumn)().Where(Function(oCol) oCol.Caption <> "").ToList()
        Dim oExcelRow As IRow = oSheet.CreateRow(iRow)
        For iCol As Integer = 0 To oCols.Count - 1
            PSetCell(oExcelRow, iCol, oCols(iCol).Caption, oBold)
        Next
        For Each oRow As DataRow In oDataSet.Tables(0).Select()
            iRow += 1
            oExcelRow = oSheet.CreateRow(iRow)
            For iCol As Integer = 0 To oCols.Count - 1
                PSetCell(oExcelRow, iCol, oRow(oCols(iCol)), Nothing)
            Next
        Next
        PSaveWorkbook(oBook, sFileName)
    End Sub

    ''' <summary>
    ''' 按报表导出Excel: like PLoadToExcel for a report grid: the header controls' texts, then every
    ''' grid row over its visible columns, as wide as on screen; the first iFixedRows rows are the
    ''' column headers.
    ''' </summary>
    Public Sub PExportExcelByReport(ByVal oGrid As Object, ByVal sTitle As String, ByVal ctlAppendTitle() As Control, ByVal iFixedRows As Integer)
        Dim sFileName As String = PAskExcelFile(sTitle)
        If sFileName = "" Then Exit Sub
        Dim oBook As IWorkbook = PNewWorkbook(sFileName)
        Dim oSheet As ISheet = oBook.CreateSheet(NPOI.SS.Util.WorkbookUtil.CreateSafeSheetName(sTitle))
        Dim oBold As ICellStyle = PBoldStyle(oBook)
        Dim iFirstRow As Integer = PWriteHeader(oSheet, ctlAppendTitle, oBold)
        Dim iExcelCol As Integer
        For iRow As Integer = 0 To oGrid.Rows.Count - 1
            Dim oExcelRow As IRow = oSheet.CreateRow(iFirstRow + iRow)
            iExcelCol = 0
            For iCol As Integer = 0 To oGrid.Cols.Count - 1
                If oGrid.Cols(iCol).Visible Then
                    PSetCell(oExcelRow, iExcelCol, oGrid(iRow, iCol), If(iRow < iFixedRows, oBold, Nothing))
                    If iRow = 0 Then oSheet.SetColumnWidth(iExcelCol, Math.Min(255, oGrid.Cols(iCol).Width \ 7 + 1) * 256)
                    iExcelCol += 1
                End If
            Next
        Next
        PSaveWorkbook(oBook, sFileName)
    End Sub

    Private Sub PDrawAlign(ByVal e As PrintPageEventArgs, ByVal sText As String, ByVal fFont As Font, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal ixLocation As Integer, ByVal iyLocation As Integer, ByVal oAlign As StringAlignment, ByVal bIsDrawRectangle As Boolean, Optional ByVal bAutoSize As Boolean = False)
        Dim oSize As SizeF
        If sText Is Nothing Then sText = ""
        ' bAutoSize shrinks the font until the text fits the cell's width.
        Do While bAutoSize AndAlso iWidth > 0 AndAlso fFont.Size > 5 AndAlso e.Graphics.MeasureString(sText, fFont).Width > iWidth
            fFont = New Font(fFont.FontFamily, fFont.Size - 0.5F, fFont.Style, fFont.Unit)
        Loop
        oSize = e.Graphics.MeasureString(sText, fFont)
        If iWidth <= 0 Then
            iWidth = Math.Ceiling(oSize.Width)
            If oAlign = StringAlignment.Center Then ixLocation -= iWidth \ 2
            If oAlign = StringAlignment.Far Then ixLocation -= iWidth
        End If
        If iHeight <= 0 Then iHeight = Math.Ceiling(oSize.Height)
        Using oFormat As New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.NoClip)
            oFormat.Alignment = oAlign
            oFormat.LineAlignment = StringAlignment.Center
            PDrawText(e.Graphics, sText, fFont, ixLocation, iyLocation, iWidth, iHeight, oFormat)
        End Using
        If bIsDrawRectangle Then e.Graphics.DrawRectangle(Pens.Black, ixLocation, iyLocation, iWidth, iHeight)
    End Sub

    ''' <summary>
    ''' Text onto the page, at a point or in a box. Mono's printer graphics (libgdiplus on a PostScript
    ''' surface) places text in points while it places lines in the page unit (1/100 inch), and clips a
    ''' text box elsewhere (hence NoClip above): there the text goes at 72/100 of its place, where the
    ''' lines are. A preview's graphics (a bitmap at 96 dpi) is taken as it is.
    ''' </summary>
    Private Shared Sub PDrawText(ByVal g As Graphics, ByVal sText As String, ByVal fFont As Font, ByVal x As Single, ByVal y As Single, Optional ByVal w As Single = 0, Optional ByVal h As Single = 0, Optional ByVal oFormat As StringFormat = Nothing)
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso g.PageUnit = GraphicsUnit.Display AndAlso g.DpiX <> 96 Then
            x *= 0.72F : y *= 0.72F : w *= 0.72F : h *= 0.72F
        End If
        If w = 0 Then
            g.DrawString(sText, fFont, Brushes.Black, x, y)
        Else
            g.DrawString(sText, fFont, Brushes.Black, New RectangleF(x, y, w, h), oFormat)
        End If
    End Sub

    ' Length of the longest head of sText, up to its first line break, that fits iWidth (at least
    ' one character, so a caller always moves on).
    Private Function PFitLength(ByVal oGraphics As Graphics, ByVal sText As String, ByVal fFont As Font, ByVal iWidth As Integer) As Integer
        Dim iMax As Integer = sText.IndexOfAny(New Char() {ControlChars.Cr, ControlChars.Lf})
        If iMax < 0 Then iMax = sText.Length
        Dim iLow As Integer = 0, iHigh As Integer = iMax, iMid As Integer
        Do While iLow < iHigh
            iMid = (iLow + iHigh + 1) \ 2
            If oGraphics.MeasureString(sText.Substring(0, iMid), fFont).Width <= iWidth Then iLow = iMid Else iHigh = iMid - 1
        Loop
        If iLow = 0 AndAlso iMax > 0 Then iLow = 1
        ' A line ending inside a word breaks after the word's space instead, when the line has one.
        If iLow < iMax AndAlso sText(iLow) <> " "c AndAlso sText.LastIndexOf(" "c, iLow - 1) > 0 Then iLow = sText.LastIndexOf(" "c, iLow - 1) + 1
        Return iLow
    End Function

    Private Function PSkipLineBreak(ByVal sText As String) As String
        If sText.StartsWith(vbCrLf) Then Return sText.Substring(2)
        If sText.StartsWith(vbCr) OrElse sText.StartsWith(vbLf) Then Return sText.Substring(1)
        Return sText
    End Function

    Private Function PSplitLines(ByVal oGraphics As Graphics, ByVal sText As String, ByVal fFont As Font, ByVal iWidth As Integer) As List(Of String)
        Dim sLines As New List(Of String)
        Dim iLength As Integer
        If sText Is Nothing Then sText = ""
        Do While sText.Length > 0
            iLength = PFitLength(oGraphics, sText, fFont, iWidth)
            sLines.Add(sText.Substring(0, iLength))
            sText = PSkipLineBreak(sText.Substring(iLength))
        Loop
        Return sLines
    End Function

    Private Shared Function PIsNumberType(ByVal oType As Type) As Boolean
        Return Type.GetTypeCode(oType) >= TypeCode.SByte AndAlso Type.GetTypeCode(oType) <= TypeCode.Decimal
    End Function

    Private Shared Function PDateText(ByVal dDate As DateTime) As String
        Return Format(dDate, If(dDate.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"))
    End Function

    ' The save dialog set up by DirFile in the Excel folder beside the program; "" when cancelled.
    Private Shared Function PAskExcelFile(ByVal sTitle As String) As String
        Dim oDirFile As New DirFile
        Using oDialog As New SaveFileDialog
            oDirFile.PSaveExcelFile(oDialog, IO.Path.Combine(oDirFile.PGetAppPath(), "Excel"), sTitle)
            If oDialog.ShowDialog() = DialogResult.OK Then Return oDialog.FileName
        End Using
        Return ""
    End Function

    ' .xlsx gets an Excel 2007 workbook, any other name (the dialog's .XLS) an Excel 97-2003 one.
    Private Shared Function PNewWorkbook(ByVal sFileName As String) As IWorkbook
        If IO.Path.GetExtension(sFileName).ToLower = ".xlsx" Then Return New NPOI.XSSF.UserModel.XSSFWorkbook
        Return New NPOI.HSSF.UserModel.HSSFWorkbook
    End Function

    Private Shared Function PBoldStyle(ByVal oBook As IWorkbook) As ICellStyle
        Dim oStyle As ICellStyle = oBook.CreateCellStyle()
        Dim oFont As IFont = oBook.CreateFont()
        oFont.IsBold = True
        oStyle.SetFont(oFont)
        Return oStyle
    End Function

    ' One line for each header control given (slots left Nothing are skipped); returns the next row.
    Private Shared Function PWriteHeader(ByVal oSheet As ISheet, ByVal ctlHeader() As Control, ByVal oStyle As ICellStyle) As Integer
        Dim iRow As Integer = 0
        If ctlHeader Is Nothing Then Return 0
        For Each ctlItem As Control In ctlHeader
            If ctlItem IsNot Nothing Then
                PSetCell(oSheet.CreateRow(iRow), 0, ctlItem.Text, oStyle)
                iRow += 1
            End If
        Next
        Return iRow
    End Function

    ' Numbers and flags keep their type in the cell; dates and the rest are written as text.
    Private Shared Sub PSetCell(ByVal oRow As IRow, ByVal iCol As Integer, ByVal oValue As Object, ByVal oStyle As ICellStyle)
        Dim oCell As ICell = oRow.CreateCell(iCol)
        If oStyle IsNot Nothing Then oCell.CellStyle = oStyle
        If oValue Is Nothing OrElse IsDBNull(oValue) Then Exit Sub
        If PIsNumberType(oValue.GetType) Then
            oCell.SetCellValue(CDbl(oValue))
        ElseIf TypeOf oValue Is Boolean Then
            oCell.SetCellValue(CBool(oValue))
        ElseIf TypeOf oValue Is DateTime Then
            oCell.SetCellValue(PDateText(oValue))
        Else
            oCell.SetCellValue(oValue.ToString)
        End If
    End Sub

    Private Shared Sub PSaveWorkbook(ByVal oBook As IWorkbook, ByVal sFileName As String)
        Using oStream As New IO.FileStream(sFileName, IO.FileMode.Create)
            oBook.Write(oStream)
        End Using
    End Sub

End Class
