' Draws one printed page of a bill grid per PrintPage call: title, date, header panel items, the
' grid's header rows with merged cells, a slice of data rows, a border, footer lines and a page
' number. Static locals carry the position from call to call. PageRowIndex steps through the row
' pages of one column round, while PageIndex and iCurrentColIndex step through column rounds that
' each fit the printable width. All of them reset once the last page is emitted. Helper routines
' print serial numbers across pages, apply header and footer settings read from an XML file, and
' format quantities and prices.
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid

Partial Public Class PrintPreview
    Inherits PrintPreviewDialog

    '模块二:属性定义

#Region "模块二:属性定义"

    '返回应用程序路径

    '序列号自定义的部分

    '-----
#End Region

    '#3主要流程函数
#Region "3主要流程函数"
    ''' <summary>
    ''' 主要流程函数,它是PrintDocument类的主函数
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub oReportPrintDocument_Printpage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles oReportPrintDocument.PrintPage
        ' Set afresh on every call; the page-range checks below may clear it so that this page
        ' becomes the last one.
        bHasPage = True
        Dim sValue As String
        Dim oValue As Object
        Dim iRectHeight As Integer   '表格边框的高度
        Dim iWidth1 As Integer    '标题文字宽度
        Dim iWidth As Integer     '日期单位宽度
        ' Holds widths indexed by grid column number, so only column indexes 0 to 100 fit.
        Dim oXs(100) As Integer
        Dim fontTitle, fontDate, fontData, fontFoot As Font
        Dim iHeightDate, iHeightData As Integer
        Dim sTitle, sDaten As String

        Dim iSizeTitle As SizeF
        Dim iSizeDaten As SizeF
        Dim iTotalPrintNum As Integer  '横向合并表头时累加的宽度
        ' Static locals keep their values between PrintPage calls on this instance; the block
        ' after qqq resets them when the job ends, so the next job starts at page 1 and column 1.
        Static PageIndex As Integer
        Static PageRowIndex As Integer
        Static SingleRowIndex As Integer
        Static Page As Integer
        Static RowIndex As Integer
        Static ColIndex As Integer
        Static SweepRound As Integer '扫描的轮次或循环次数（有多少次循环打印才能打印完所有的列）

        Dim iReturnRowsNum As Integer

        Dim dataHeight As Integer   '数据行的行高

        Dim iSelfButtomRowNum As Integer    '单据下方所占行数

        ' The number of grid rows printed as the table header above the data: 3 for report 61406,
        ' 1 for report 1704, otherwise 2.
        If iReportID = 61406 Then
            iSelfButtomRowNum = 3
        Else
            If iReportID = 1704 Then
                iSelfButtomRowNum = 1
            Else
                iSelfButtomRowNum = 2
            End If
        End If

        ' rows counts the data rows only, because the header rows are excluded; cols is the last
        ' column index.
        Dim rows As Integer = thisGrid.Rows.Count - iSelfButtomRowNum    '记录要求打印的行数
        Dim cols As Integer = thisGrid.Cols.Count - 1    '记录要求打印的列数
        Dim iPaperWidth As Integer = oReportPrintDocument.DefaultPageSettings.PaperSize.Width
        Dim iPaperHeight As Integer = oReportPrintDocument.DefaultPageSettings.PaperSize.Height
        Dim iBottom As Integer
        Dim iBStartX, iRight As Integer
        Dim iBStartY As Integer
        Dim iLeft, iTop As Integer
        Dim iCanDrawWidth, iCanDrawHeight As Integer
        Dim iAllPages As Integer
        Dim iSumPages As Integer   '所有轮次的总页数
        Dim iHeadTitle_End As Integer
        Dim iRowsNumPerPage As Integer
        '############普通打印###############################################
        '计算得到单据标题、日期、打印单位的坐标
        '获取纸的可用范围（剔除边框之后的可用范围）（有效的Bounds）
        With e.MarginBounds
            iBStartY = .Top
            iBottom = .Bottom
            iBStartX = .Left
            iRight = .Right
            '边框的宽度和高度
            iCanDrawWidth = iRight - iBStartX
            iCanDrawHeight = iBottom - iBStartY
        End With

        '标题文字宽度
        sTitle = Me.sReportTitle
        fontTitle = New Font("宋体", 15, GraphicsUnit.Point)
        iSizeTitle = e.Graphics.MeasureString(sTitle, fontTitle)
        iWidth1 = iSizeTitle.Width
        '日期单位宽度
        sDaten = Nothing
        fontDate = New Font("宋体", 10, GraphicsUnit.Point)
        iSizeDaten = e.Graphics.MeasureString(sDaten, fontDate)
        iWidth = iSizeDaten.Width
        '数据宽度
        fontData = New Font("宋体", 10, GraphicsUnit.Point)
        iHeightData = fontData.Height
        '单据高度
        fontFoot = New Font("宋体", 9, GraphicsUnit.Point)
        iHeightDate = fontFoot.Height
        Dim iReportWidth As Integer = 0
        Dim vRowHeight As Integer '行距

        vRowHeight = 10

        iLeft = iBStartX
        iTop = iBStartY

        '数据行的行高随表格字体大小变化
        dataHeight = thisGrid.Font.Size / 9 * 17
        ' After the call below, MaxColNumPerRound(PageIndex + 1) is read as the last column of the
        ' current round and SweepRound as the number of rounds. The next round's first column is
        ' the previous round's last column plus one.
        Static MaxColNumPerRound(10) As Integer  '每一轮所打印的最后一列
        ' Starts at 1, so column 0 is never printed.
        Static iCurrentColIndex As Integer = 1   '每一轮所打印的第一列

        '获取的是所有的按行打印的列都能打印完某一行的所有的列所需要的扫描的轮次；
        oPrint.PGetLastColNumberPerRound(thisGrid, cols, MaxColNumPerRound, SweepRound, iCanDrawWidth)

        '单头
        '得到A4纸左上顶点到单头表格左上顶点的距离
        iHeadTitle_End = iBStartY + fontTitle.Height + vRowHeight * 2.3 + fontDate.Height + Int((oPrint.PGetControlVisibleNum(pnlLittleItem) - 1) / 3 + 1) * fontData.Height

        ' iHeadTitle_End is the top of the grid: top margin, title, 2.3 row gaps, date, then one
        ' data-font line per three visible panel items, rounded up. For example, 7 items gives
        ' Int(6/3+1) = 3 lines and 6 items gives 2.
        iLeft = iBStartX
        iTop = iHeadTitle_End

        ' Rows that fit below the header with one row of slack. Example: bottom 1069, top 200,
        ' height 17 gives Int(852/17) = 50, minus 2 header rows = 48.
        iRowsNumPerPage = Int((iBottom - iTop - dataHeight) / dataHeight) - iSelfButtomRowNum

        ' Row pages per column round, for example 100 rows at 48 per page gives Int(2.08)+1 = 3.
        iAllPages = Int(rows / iRowsNumPerPage) + 1

        ' Reserves two extra lines per page break for the carry lines. Example: 100 rows on 3
        ' pages gives 104 lines, and Int(104/48)+1 = 3 pages. Only the three reports below take
        ' this count.
        iHadAddRowTotalRowCount = rows + iAllPages * 2 - 2
        iHadAddRowPagesRound = Int(iHadAddRowTotalRowCount / iRowsNumPerPage) + 1
        If iReportID = 61753 Or iReportID = 61764 Or iReportID = 61763 Then
            iAllPages = iHadAddRowPagesRound
        End If
        ' The total counts every row page in every column round; it is shown as the denominator of
        ' the page number.
        iSumPages = iAllPages * SweepRound
        ' Page-range printing: pages before iBeginPageNum are skipped by jumping the counters, and
        ' reaching iEndPageNum clears bHasPage so the job stops after this page.
        If iPageBoundMethod = 1 Then
            ' PageIndex*iAllPages+PageRowIndex is the zero-based page number of the job. When it
            ' is behind the start page, the counters and the round's first column jump forward.
            ' Example: start page 5 with 3 row pages gives PageIndex 1, PageRowIndex 1 and Page 4.
            If PageIndex * iAllPages + PageRowIndex < iBeginPageNum - 1 And iBeginPageNum <= iSumPages Then
                PageIndex = Int((iBeginPageNum - 1) / iAllPages)
                iCurrentColIndex = MaxColNumPerRound(PageIndex) + 1
                PageRowIndex = (iBeginPageNum - 1) Mod iAllPages
                SingleRowIndex = PageRowIndex * iRowsNumPerPage
                Page = iBeginPageNum - 1
                ' When the start page is also the end page, only this one page is printed.
                If PageIndex * iAllPages + PageRowIndex = iEndPageNum - 1 Then
                    bHasPage = False
                End If
            ElseIf PageIndex * iAllPages + PageRowIndex = iEndPageNum - 1 And iBeginPageNum <= iSumPages Then
                bHasPage = False
            ElseIf iBeginPageNum > iSumPages Then
                bHasPage = False
                GoTo qqq
            End If
        End If

        iLeft = iBStartX
        iTop = iBStartY
        ' The title is centred across the printable width at the top margin, and the date goes one
        ' gap below it. Panel items follow three per line, which matches the /3 used for
        ' iHeadTitle_End.
        oPrint.PDrawStringCenter(e, sTitle, fontTitle, iCanDrawWidth, fontTitle.Height, iLeft, iTop)
        oPrint.PDrawStringCenter(e, sReportDaten, fontDate, iCanDrawWidth, fontDate.Height, iLeft, iTop + fontTitle.Height + vRowHeight)
        '控件名称修改打印
        oPrint.PAutoPrint(e, fontData, iLeft, iTop + fontTitle.Height + vRowHeight + fontDate.Height + vRowHeight, 3, pnlLittleItem)
        ' The two account lines push the grid top down by two date-font lines.
        If bPrintAccCodeName = True Then
            oPrint.PDrawStringLeft(e, "科目编号：" + sCmbAccCode, fontData, 300, fontData.Height, iLeft, iTop + fontTitle.Height + 2 * fontDate.Height)
            oPrint.PDrawStringLeft(e, "科目名称：" + sCmbAccName, fontData, 300, fontData.Height, iLeft, iTop + fontTitle.Height + 3 * fontDate.Height)
            iHeadTitle_End = iHeadTitle_End + 2 * fontDate.Height
        End If
        iLeft = iBStartX
        iTop = iHeadTitle_End

        Dim iTempRowTotalPrintNum As Integer
        Dim iTempColTotalPrintNum As Integer = 0
        Dim iTemp1 As Integer

        ' Counts every column, hidden ones included, so the total equals Cols.Count; the check
        ' further down compares against it to detect the grid's last column.
        For Each col1 As C1.Win.C1FlexGrid.Column In thisGrid.Cols
            iTempColTotalPrintNum = iTempColTotalPrintNum + 1
        Next
        ' Prints the header rows, using the static RowIndex and ColIndex as plain loop counters.
        For RowIndex = 0 To iSelfButtomRowNum - 1
            For ColIndex = iCurrentColIndex To MaxColNumPerRound(PageIndex + 1)
                If thisGrid.Cols(ColIndex).Visible = True Then
                    sValue = thisGrid(RowIndex, ColIndex)
                    oXs(ColIndex) = thisGrid.Cols(ColIndex).Width
                    Dim si As SizeF = e.Graphics.MeasureString(sValue, fontFoot, New SizeF(oXs(ColIndex), dataHeight), New StringFormat, iTemp1, iTempRowTotalPrintNum)
                    '此if表示用于序列号和化合价打印时，多级表头的问题：纵向序列号类表头合并
                    If iSelfButtomRowNum = 2 Or iSelfButtomRowNum = 3 Then
                        ' Equal text in rows 0 and 1 means a vertical merge: one cell spanning all
                        ' header rows is drawn from the grid top. The test ignores RowIndex, so
                        ' the same cell is redrawn in place on each header-row pass.
                        If thisGrid(0, ColIndex) = thisGrid(1, ColIndex) Then
                            oPrint.PDrawSnRCenter(e, sValue, fontFoot, oXs(ColIndex), dataHeight * iSelfButtomRowNum, iLeft, iHeadTitle_End)
                        ElseIf iSelfButtomRowNum = 3 AndAlso RowIndex > 0 AndAlso thisGrid(1, ColIndex) = thisGrid(2, ColIndex) Then
                            oPrint.PDrawSnRCenter(e, sValue, fontFoot, oXs(ColIndex), dataHeight * 2, iLeft, iHeadTitle_End + dataHeight)
                            '是序列号的横向表头合并
                        ElseIf RowIndex = 0 And ColIndex <= MaxColNumPerRound(PageIndex + 1) - 1 Then
                            iTotalPrintNum = iTotalPrintNum + oXs(ColIndex)
                            ' Hidden columns are passed over. The first visible column decides
                            ' whether to close the span or keep accumulating, and a run of hidden
                            ' columns reaching the last grid column closes it.
                            For cIndex As Integer = ColIndex + 1 To thisGrid.Cols.Count - 1
                                If thisGrid.Cols(cIndex).Visible = True Then
                                    If thisGrid(0, ColIndex) <> thisGrid(0, cIndex) Then
                                        oPrint.PDrawSnRCenter(e, sValue, fontFoot, iTotalPrintNum, dataHeight, iLeft - iTotalPrintNum + oXs(ColIndex), iTop)
                                        iTotalPrintNum = 0
                                    End If
                                    Exit For
                                Else
                                    If cIndex = iTempColTotalPrintNum - 1 Then
                                        oPrint.PDrawSnRCenter(e, sValue, fontFoot, iTotalPrintNum, dataHeight, iLeft - iTotalPrintNum + oXs(ColIndex), iTop)
                                        iTotalPrintNum = 0
                                        Exit For
                                    End If
                                End If
                            Next
                            '此处对横向的序列号，化合价表头不跨页问题进行合并，利用最后一列给定的单元格宽度
                        ElseIf RowIndex = 0 And ColIndex = MaxColNumPerRound(PageIndex + 1) Then
                            iTotalPrintNum = iTotalPrintNum + oXs(ColIndex)
                            oPrint.PDrawSnRCenter(e, sValue, fontFoot, iTotalPrintNum, dataHeight, iLeft - iTotalPrintNum + oXs(ColIndex), iTop)
                        Else
                            oPrint.PDrawSnRCenter(e, sValue, fontFoot, oXs(ColIndex), dataHeight, iLeft, iTop)
                        End If
                    Else
                        oPrint.PDrawSnRCenter(e, sValue, fontFoot, oXs(ColIndex), dataHeight, iLeft, iTop)
                    End If
                    ' Only visible columns move the x position, so hidden columns take no space.
                    iLeft += oXs(ColIndex)
                End If
            Next
            iTop += dataHeight
            iLeft = iBStartX
        Next
        '换行打印的问题
        iRowsNumPerPage = iRowsNumPerPage * (PageRowIndex + 1)              '第一页打印的行数；

        If iReportID = 1704 Then
            ' Start row of this page: rows per page times the page index, plus the header offset.
            ' Example: with 2 headers, page 0 prints rows 2 to 49, which is 48 rows.
            SingleRowIndex = iRowsNumPerPage / (PageRowIndex + 1) * PageRowIndex + 1        '第一页打印的起始行号；！！！
        Else
            SingleRowIndex = iRowsNumPerPage / (PageRowIndex + 1) * PageRowIndex + 2        '第一页打印的起始行号；！！！
        End If


        ' For the carry-line reports, the first page records its row count and first row, and each
        ' later page starts one line past the previous page's span. Example: count 45 and first
        ' row 3 give page 1 rows 49 to 95, then page 2 starting at 95.
        If iReportID = 61753 Or iReportID = 61764 Or iReportID = 61763 Then
            If iFirstPrintRowCount = 0 Then
                iFirstPrintRowCount = (iRowsNumPerPage) - SingleRowIndex - 1
                iFirstRowPerIndex = SingleRowIndex + 1
            Else
                If iHadAddRowPagesRound > 1 And PageRowIndex > 0 Then
                    iFirstRowPerIndex = iFirstRowPerIndex + iFirstPrintRowCount + 1
                    SingleRowIndex = iFirstRowPerIndex
                    iRowsNumPerPage = iFirstPrintRowCount + SingleRowIndex
                End If
            End If
        End If

        ' Each carry label is drawn at most once per page.
        Dim bIsSymbol As Boolean = False '<承上页>
        Dim bIsPiPTalbe As Boolean = False '是否过页
        Dim iTempJIsPiPTalbe As Integer = 0
        ' The number of visible cells in one printed row of this round; it tells when the carry
        ' line is complete.
        If iReportID = 61753 Or iReportID = 61764 Or iReportID = 61763 Then
            For thisColIndex As Integer = iCurrentColIndex To MaxColNumPerRound(PageIndex + 1)
                If thisGrid.Cols(thisColIndex).Visible = True Then
                    iTempJIsPiPTalbe = iTempJIsPiPTalbe + 1
                End If
            Next
        End If



        ' Counts visible cells drawn on this page and is not reset by GoTo BeginAddRow, so once
        ' the count passes one row's worth the carry-line branch no longer applies.
        iReturnRowsNum = 0 '已经打印的构成一行的实际的列数
BeginAddRow:
        ' The upper bound is clamped to the grid's last row index. Report 1704 ends one row
        ' earlier because its start offset is one less.
        For RowIndex = SingleRowIndex To Math.Min(iRowsNumPerPage + If(iReportID = 1704, 0, 1), (rows + iSelfButtomRowNum) - 1)  '当SelfRowsNum≥2的时候
            For ColIndex = iCurrentColIndex To MaxColNumPerRound(PageIndex + 1)
                If thisGrid.Cols(ColIndex).Visible = True Then
                    iReturnRowsNum = iReturnRowsNum + 1
                    If thisGrid.Rows(RowIndex).Item(ColIndex) Is Nothing Then
                        oValue = ""
                    Else
                        oValue = thisGrid.Rows(RowIndex).Item(ColIndex)
                    End If

                    oXs(ColIndex) = thisGrid.Cols(ColIndex).Width

                    Dim sFormatNumberStyle As String
                    ' The format is chosen by name pattern in this order, so a name containing
                    ' both Qty and Price gets the quantity format; anything else uses the amount
                    ' format.
                    If thisGrid.Cols(ColIndex).Name Like "*Qty*" Then
                        sFormatNumberStyle = sQtyFormat
                    ElseIf thisGrid.Cols(ColIndex).Name Like "*Price*" Then
                        sFormatNumberStyle = sPriceFormat
                    ElseIf thisGrid.Cols(ColIndex).Name Like "*Percent*" Then
                        sFormatNumberStyle = sPercentFormat
                    Else
                        sFormatNumberStyle = sAmtFormat
                    End If
                    '表头分开打印
                    If iSelfButtomRowNum <> 3 OrElse RowIndex <> 2 Then
                        '如有换页，上页以遗留空白处给下页区段最下面一行做过页标志，并记录下页的第一行行号
                        If iReportID = 61753 Or iReportID = 61764 Or iReportID = 61763 Then
                            ' On the first row of a later row page, the slot is used for a
                            ' carry-forward line: the text in JMemo, the nearest earlier ending
                            ' direction and amount in their columns, and blanks elsewhere.
                            If RowIndex = SingleRowIndex And iHadAddRowPagesRound > 1 And PageRowIndex > 0 And iReturnRowsNum <= iTempJIsPiPTalbe Then
                                If Not bIsSymbol And thisGrid.Cols(ColIndex).Name = "JMemo" Then
                                    oPrint.PDrawRnData(e, "承上页", fontFoot, oXs(ColIndex), dataHeight, iLeft, iTop, "", thisGrid.Cols(ColIndex).DataType, thisGrid.Cols(ColIndex).Name)
                                    bIsSymbol = True
                                    iLeft += oXs(ColIndex)
                                    If iTempJIsPiPTalbe = iReturnRowsNum Then
                                        iTop += dataHeight
                                        iLeft = iBStartX
                                        ' After the last cell of the carry line, the row loop
                                        ' restarts one line lower at the same SingleRowIndex.
                                        ' Because iReturnRowsNum now exceeds the per-row count,
                                        ' that grid row is then drawn as real data.
                                        GoTo BeginAddRow
                                    End If
                                    Continue For
                                Else
                                    If thisGrid.Cols(ColIndex).Name = "JEndDCName" Or thisGrid.Cols(ColIndex).Name = "JEndAmt" Then
                                        Dim ojj As Object
                                        ojj = Nothing

                                        ' Takes the nearest non-empty value from up to three rows
                                        ' above; if all three are empty, Nothing is passed on.
                                        If Convert.ToString(thisGrid.Rows(RowIndex - 1).Item(ColIndex)) <> "" Then
                                            ojj = thisGrid.Rows(RowIndex - 1).Item(ColIndex)
                                        ElseIf Convert.ToString(thisGrid.Rows(RowIndex - 2).Item(ColIndex)) <> "" Then
                                            ojj = thisGrid.Rows(RowIndex - 2).Item(ColIndex)
                                        ElseIf Convert.ToString(thisGrid.Rows(RowIndex - 3).Item(ColIndex)) <> "" Then
                                            ojj = thisGrid.Rows(RowIndex - 3).Item(ColIndex)
                                        End If
                                        oPrint.PDrawRnData(e, ojj, fontFoot, oXs(ColIndex), dataHeight, iLeft, iTop, sFormatNumberStyle, thisGrid.Cols(ColIndex).DataType, thisGrid.Cols(ColIndex).Name)
                                    Else
                                        oPrint.PDrawRnData(e, "", fontFoot, oXs(ColIndex), dataHeight, iLeft, iTop, "", thisGrid.Cols(ColIndex).DataType, thisGrid.Cols(ColIndex).Name)
                                    End If
                                    '在打印前有坐标关系,加上去解决
                                    iLeft += oXs(ColIndex)
                                    If iTempJIsPiPTalbe = iReturnRowsNum Then
                                        iTop += dataHeight
                                        iLeft = iBStartX
                                        GoTo BeginAddRow
                                    End If
                                    Continue For
                                End If

                            ElseIf RowIndex = Math.Min(iRowsNumPerPage + 1, (rows + iSelfButtomRowNum) - 1) And iHadAddRowPagesRound > 1 And PageRowIndex + 1 < iHadAddRowPagesRound Then
                                If Not bIsPiPTalbe And thisGrid.Cols(ColIndex).Name = "JMemo" Then
                                    oPrint.PDrawRnData(e, "过次页", fontFoot, oXs(ColIndex), dataHeight, iLeft, iTop, "", thisGrid.Cols(ColIndex).DataType, thisGrid.Cols(ColIndex).Name)
                                    bIsPiPTalbe = True
                                    iLeft += oXs(ColIndex)
                                    Continue For
                                Else
                                    If thisGrid.Cols(ColIndex).Name = "JEndDCName" Or thisGrid.Cols(ColIndex).Name = "JEndAmt" Then
                                        Dim ojj As Object
                                        ojj = Nothing

                                        If Convert.ToString(thisGrid.Rows(RowIndex - 1).Item(ColIndex)) <> "" Then
                                            ojj = thisGrid.Rows(RowIndex - 1).Item(ColIndex)
                                        ElseIf Convert.ToString(thisGrid.Rows(RowIndex - 2).Item(ColIndex)) <> "" Then
                                            ojj = thisGrid.Rows(RowIndex - 2).Item(ColIndex)
                                        ElseIf Convert.ToString(thisGrid.Rows(RowIndex - 3).Item(ColIndex)) <> "" Then
                                            ojj = thisGrid.Rows(RowIndex - 3).Item(ColIndex)
                                        End If
                                        oPrint.PDrawRnData(e, ojj, fontFoot, oXs(ColIndex), dataHeight, iLeft, iTop, sFormatNumberStyle, thisGrid.Cols(ColIndex).DataType, thisGrid.Cols(ColIndex).Name)
                                    Else
                                        oPrint.PDrawRnData(e, "", fontFoot, oXs(ColIndex), dataHeight, iLeft, iTop, "", thisGrid.Cols(ColIndex).DataType, thisGrid.Cols(ColIndex).Name)
                                    End If
                                    iLeft += oXs(ColIndex)
                                    Continue For
                                End If
                            End If
                        End If
                        ' A plain data cell, formatted with the pattern chosen above.
                        oPrint.PDrawRnData(e, oValue, fontFoot, oXs(ColIndex), dataHeight, iLeft, iTop, sFormatNumberStyle, thisGrid.Cols(ColIndex).DataType, thisGrid.Cols(ColIndex).Name)
                        iLeft += oXs(ColIndex)
                    End If
                End If
            Next
            ' The skipped third header row gets no vertical space; only x is reset.
            If iSelfButtomRowNum = 3 AndAlso RowIndex = 2 Then
                iLeft = iBStartX
            Else
                iTop += dataHeight
                iLeft = iBStartX
            End If
        Next

        ' The border width is the sum of the visible column widths of this round.
        For ColIndex = iCurrentColIndex To MaxColNumPerRound(PageIndex + 1)
            If thisGrid.Cols(ColIndex).Visible = True Then
                oXs(ColIndex) = thisGrid.Cols(ColIndex).Width
                iReportWidth += oXs(ColIndex)
            End If
        Next

        '***************************************************************************
        '表格部分区域上下左右个画一次边框
        '＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝
        iTop = iHeadTitle_End
        ' For the carry-line reports, the cumulative end is shifted by two lines for each earlier
        ' row page, and in later rounds by a further amount from SweepRound and PageIndex. Height
        ' is the full page on most pages, or the smaller of full and remaining rows on the round's
        ' last row page.
        If iReportID = 61753 Or iReportID = 61764 Or iReportID = 61763 Then
            iRowsNumPerPage = iRowsNumPerPage + PageRowIndex * 2
            If SweepRound > 1 And PageIndex > 0 Then
                iRowsNumPerPage = iRowsNumPerPage - SweepRound * 2 + PageIndex * 2 + 2
            End If
            ' iSumPages / SweepRound equals iAllPages, so this tests for the round's last row
            ' page.
            If PageRowIndex + 1 = iSumPages / SweepRound Then
                iRowsNumPerPage = iRowsNumPerPage - (PageRowIndex + 1) * 2
                iRectHeight = Math.Min(iRowsNumPerPage / (PageRowIndex + 1) + iSelfButtomRowNum, rows - iRowsNumPerPage / (PageRowIndex + 1) * PageRowIndex + iSelfButtomRowNum) * dataHeight
            Else
                iRectHeight = (iRowsNumPerPage / (PageRowIndex + 1) + iSelfButtomRowNum) * dataHeight
            End If
            e.Graphics.DrawRectangle(Pens.Black, iLeft - 2, iTop - 2, iReportWidth + 4, iRectHeight + 4)


        Else
            ' Height is the smaller of a full page and the remaining rows, plus headers. Example:
            ' 100 rows, 48 per page, third page leaves 100-96 = 4, so (4+2)*17 = 102. The
            ' rectangle is drawn 2px outside on each side.
            iRectHeight = Math.Min(iRowsNumPerPage / (PageRowIndex + 1) + iSelfButtomRowNum, rows - iRowsNumPerPage / (PageRowIndex + 1) * PageRowIndex + iSelfButtomRowNum) * dataHeight
            e.Graphics.DrawRectangle(Pens.Black, iLeft - 2, iTop - 2, iReportWidth + 4, iRectHeight + 4)
        End If
        '＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝
        sReportFoot = "公司名称：" + ClientDataManage.ClientPara.sUnitName
        ' Footer lines for company, user and today's date sit 8px below the border at x offsets 0,
        ' 270 and 450. The page number "n/total页" goes above the grid top, starting 640px in.
        oPrint.PDrawStringLeft(e, sReportFoot, fontData, 300, fontData.Height, iLeft, iTop + iRectHeight + 8)
        sReportFoot = "制表人：" + ClientDataManage.ClientPara.sUserName
        oPrint.PDrawStringLeft(e, sReportFoot, fontData, 200, fontData.Height, iLeft + 270, iTop + iRectHeight + 8)
        sReportFoot = "制表日期：" + Format(Now, "yyyy-MM-dd")
        oPrint.PDrawStringLeft(e, sReportFoot, fontData, 160, fontData.Height, iLeft + 450, iTop + iRectHeight + 8)
        '录入页数
        oPrint.PDrawStringLeft(e, Page + 1 & "/" & iSumPages & "页", fontData, iCanDrawWidth - 640, fontData.Height, iLeft + 640, iTop - fontData.Height)

' Also reached by the jump when the start page lies past the total, so the counters still advance
' and reset.
qqq:
        Page += 1
        PageRowIndex += 1
        ' More row pages remain in this round, so the same columns continue on the next page.
        If PageRowIndex < iAllPages And bHasPage = True Then '不满一页
            e.HasMorePages = True
        Else
            ' The round is finished: the next round starts after this round's last column, from
            ' row page 0, with the first-page row count cleared.
            RowIndex = 0
            PageRowIndex = 0
            iFirstPrintRowCount = 0
            iCurrentColIndex = MaxColNumPerRound(PageIndex + 1) + 1
            PageIndex += 1
            If PageIndex < SweepRound And bHasPage = True Then

                e.HasMorePages = True

            Else

                ' Every round is done or the end page was reached, so all statics return to their
                ' first-page values.
                Page = 0
                RowIndex = 0
                PageIndex = 0
                iCurrentColIndex = 1
                e.HasMorePages = False
            End If
        End If
        ' The fonts are created on every call and disposed here on both paths, including the jump
        ' to qqq.
        fontTitle.Dispose() : fontDate.Dispose() : fontData.Dispose() : fontFoot.Dispose()
    End Sub
#End Region

    ''' <summary>
    ''' Scans every row. Starting from 0, an empty table or one with no value above 0 returns 0.
    ''' </summary>
    Private Function PGetColMaxID(ByVal myDataTable As DataTable, ByVal myColName As String) As Integer
        '获得列名为myColName的列最大值（假设从1开始）
        Dim iColID As Integer = 0
        Dim drMainTble As DataRow

        For Each drMainTble In myDataTable.Rows
            If iColID < drMainTble(myColName) Then iColID = drMainTble(myColName)
        Next
        Return iColID
    End Function
    ''' <summary>
    ''' Prints the serial-number list after the bill, resuming on later pages; returns True once
    ''' nothing is left to print.
    ''' </summary>
    Private Function PDrawingProductCode(ByVal e As PrintPageEventArgs) As Boolean
        '打印单据序列号明细
        '返回值指示是否全部打印完序列号
        Dim oFont As Font
        ' The index of the next serial row to print, kept across pages and reset to 0 only when
        ' every row has been printed.
        Static iCycleIndex As Integer   '循环记数器
        Dim iSingleColIndex As Integer
        Dim oColumnsMargin As Integer  '每列的宽度（整个序列号部分长度）除以（列数）
        PDrawingProductCode = False
        oFont = New Font("宋体", 10, GraphicsUnit.Point)
        ' Only trade versions 3 and 9 draw anything.
        If iTradeVer = 3 Or iTradeVer = 9 Then
            Dim iCon As Integer
            Dim iPrintingY As Integer
            Dim iPrintingX As Integer

            iPrintingX = iX
            iPrintingY = iY
            oColumnsMargin = iColWith * iChangeSize

            iCon = oFont.Height + 10

            ' No serial data counts as finished.
            If oAuxAttDataSet Is Nothing Then
                PDrawingProductCode = True
            Else
                If Not oAuxAttDataSet.Tables(0).Rows.Count = 0 Then
                    ' Only on the first call are the heading drawn and the table replaced by a
                    ' copy sorted by JGoodsID, so each goods' serials are adjacent.
                    If iCycleIndex = 0 Then
                        '输出主题
                        oPrint.PDrawStringLeft(e, "本单据所有序列号：", oFont, oColumnsMargin, iCon, iPrintingX, iPrintingY, False)
                        iPrintingX = iX
                        iPrintingY = iPrintingY + iCon
                        Dim odss As DataSet = New DataSet
                        odss.Merge(oAuxAttDataSet.Tables(0).Select("", "JGoodsID asc"))
                        oAuxAttDataSet = odss

                    End If
                    iSingleColIndex = 0
                    Dim sSerialnumber As String
                    For RowIndex As Integer = iCycleIndex To oAuxAttDataSet.Tables(0).Rows.Count - 1
                        '获得所有序列号
                        sSerialnumber = oAuxAttDataSet.Tables(0).Rows(RowIndex).Item("JProductCode")
                        ' The current goods ID is 0 at the start of every call, so each page
                        ' begins with a goods-name label unless the ID is 0.
                        If iSingleColIndex <> oAuxAttDataSet.Tables(0).Rows(RowIndex).Item("JGoodsID") Then
                            iPrintingX = iX
                            ' An extra line of spacing separates groups, but not before the page's
                            ' first group.
                            If iSingleColIndex <> 0 Then
                                iPrintingY = iPrintingY + iCon - 2
                            End If
                            iSingleColIndex = oAuxAttDataSet.Tables(0).Rows(RowIndex).Item("JGoodsID")
                            ' The goods name comes from the first bill row with the same JGoodsID.
                            oPrint.PDrawStringLeft(e, VBillDataView.Table.Select("JGoodsID=" & iSingleColIndex)(0).Item("JGoodsName") & "：", oFont, oColumnsMargin, iCon, iPrintingX, iPrintingY, False)
                            iPrintingY = iPrintingY + iCon - 2
                        End If
                        oPrint.PDrawStringLeft(e, sSerialnumber, oFont, oColumnsMargin, iCon, iPrintingX, iPrintingY, False)
                        iCycleIndex += 1
                        ' Serials flow left to right in cells iColWith*iChangeSize wide and wrap
                        ' when the next cell would pass 20px inside the right margin.
                        iPrintingX = iPrintingX + oColumnsMargin
                        If iPrintingX + oColumnsMargin > e.MarginBounds.Right - 20 Then
                            iPrintingX = iX
                            iPrintingY = iPrintingY + iCon
                        End If
                        ' Past this height the page is full: iY moves to 60px below the top margin
                        ' for the next page, another page is requested and the loop stops with
                        ' iCycleIndex at the next row.
                        If iPrintingY > (e.MarginBounds.Height - 60) Then
                            iY = e.MarginBounds.Top + 60
                            e.HasMorePages = True
                            iCurrentPage += 1
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
        ' Finished when every row has been printed; this also clears bPrintProductCode and resets
        ' the index.
        If oAuxAttDataSet IsNot Nothing AndAlso iCycleIndex = oAuxAttDataSet.Tables(0).Rows.Count Then
            bPrintProductCode = False
            iCycleIndex = 0
            PDrawingProductCode = True
        End If
    End Function
    ''' <summary>
    ''' Applies header and footer overrides saved for this bill type; without the settings file
    ''' nothing changes.
    ''' </summary>
    Private Sub PGetCustomSet()
        '实现单据单头尾使用设置
        Dim oDataSet As DataSet
        Dim oRow As DataRow
        Dim sFileName As String
        sFileName = sAppPath & "\CCustomSet.xml"
        ' The file sits in the application path and only rows whose JFunctionID equals iBillJID
        ' are used.
        If System.IO.File.Exists(sFileName) Then
            oDataSet = objClientData.PReadXmlData(sFileName)
            ' Rows with a blank JCustomName are ignored; for a repeated JSystemName, the later row
            ' wins.
            oDataSet = oRowColumn.PSelectDsByOrderCon(oDataSet.Tables(0), "JFunctionID = " & iBillJID.ToString, "")
            If oDataSet.Tables(0).Rows.Count > 0 Then
                For Each oRow In oDataSet.Tables(0).Rows
                    If Not Trim(oRow.Item("JCustomName")) = "" Then
                        Select Case oRow.Item("JSystemName").ToString
                            ' The bill name is replaced only when the first header row exists and
                            ' its JNameNumber is 0.
                            Case "单据名称"
                                If oTopBottomDataSet.Tables(0).Rows.Count > 0 Then '增加有数据条件限制
                                    If oTopBottomDataSet.Tables(0).Rows(0).Item("JNameNumber") = 0 Then
                                        oTopBottomDataSet.Tables(0).Rows(0).Item("JCustomName") = oRow.Item("JCustomName")
                                    End If
                                End If
                            Case "机构"
                                sDeptID = oRow.Item("JCustomName")
                            Case "电话"
                                sDeptTel = oRow.Item("JCustomName")
                            Case "地址"
                                sDeptAddress = oRow.Item("JCustomName")
                        End Select
                    End If
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Exact mode returns the bare number from Val, for example "12.50" gives 12.5. Otherwise it
    ''' returns a string formatted with sQtyFormat, for example 3.456 with "0.00" gives "3.46".
    ''' </summary>
    Private Function PReturnFormatedQty(ByVal oCurQty) As Object
        '返回格式化过的数量
        If bExactQty = True Then
            oCurQty = Val(oCurQty)
        Else
            oCurQty = Format(CDec(oCurQty), sQtyFormat)
        End If
        Return oCurQty
    End Function
    ''' <summary>
    ''' Same rule as the quantity formatter, using bExactPrice and sPriceFormat.
    ''' </summary>
    Private Function PReturnFormatedPrice(ByVal oCurPrice) As Object
        '返回格式化过的单价
        If bExactPrice = True Then
            oCurPrice = Val(oCurPrice)
        Else
            oCurPrice = Format(CDec(oCurPrice), sPriceFormat)
        End If
        Return oCurPrice
    End Function


End Class
