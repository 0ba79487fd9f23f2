Imports NUnit.Framework
Imports ClientDataManage
Imports ClientShare

''' <summary>Printing (E3-E8): print and page setup, custom headers, the previews printed to the PDF printer.</summary>
<TestFixture>
Public Class PrintTests
    Inherits DbFixture

    Private Shared Function C(ByVal f As Form, ByVal sName As String) As Control
        ' Searches nested controls too and takes the first match. A missing name throws, which
        ' fails the test.
        Return f.Controls.Find(sName, True)(0)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal sName As String)
        CType(C(f, sName), Button).PerformClick()
    End Sub

    ' clicks and returns the message it shows
    Private Shared Function ClickMsg(ByVal f As Form, ByVal sName As String) As String
        ' Pending window messages are handled first. The ModalAnswer is made before the click, so
        ' the text returned is the message that click shows.
        Application.DoEvents()
        Dim m As New ModalAnswer
        Click(f, sName)
        Return m.sText
    End Function

    ' prints the document to the PDF printer (CUPS-PDF, files under ~/PDF); the text of each page
    Private Shared Function Pdf(ByVal d As Printing.PrintDocument) As String()
        ' Hands the document's Print method to the polling overload below.
        Return Pdf(AddressOf d.Print)
    End Function

    ' the text of each page of the PDF that oPrint prints
    Friend Shared Function Pdf(ByVal oPrint As Action) As String()
        Dim sDir As String = Environment.GetEnvironmentVariable("HOME") & "/PDF"
        ' PDFs already in the folder are remembered, so only a file made by this print is read.
        Dim sOld As String() = If(IO.Directory.Exists(sDir), IO.Directory.GetFiles(sDir), {})
        oPrint()
        ' Polls every 200 ms at most 150 times, about 30 seconds, before the test fails. The
        ' folder may not exist until the first PDF is written.
        For i As Integer = 1 To 150
            Threading.Thread.Sleep(200)
            If Not IO.Directory.Exists(sDir) Then Continue For
            For Each sFile In IO.Directory.GetFiles(sDir, "*.pdf").Except(sOld)
                ' -layout keeps each page's columns in place, and "-" sends the text to standard
                ' output. A nonzero exit, as for a PDF still being written, leaves the file for
                ' the next poll.
                Dim p = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & sFile & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Dim sText As String = p.StandardOutput.ReadToEnd
                p.WaitForExit()
                If p.ExitCode = 0 Then
                    IO.File.Delete(sFile)
                    ' pdftotext ends every page with a form feed, so splitting on it leaves an
                    ' empty last element, which Reverse/Skip/Reverse drops. The array then holds
                    ' one entry per page, and the PDF is deleted so it never counts for a later
                    ' call.
                    Return sText.Split(ChrW(12)).Reverse.Skip(1).Reverse.ToArray
                End If
            Next
        Next
        ' Assert.Fail throws, so the Return below is never reached.
        Assert.Fail("no PDF")
        Return Nothing
    End Function

    <Test>
    Public Sub PrintSetupPageRange()
        ' The dialog starts on the default printer. "2-x" is refused and bIsCarryOut stays False.
        ' "6-3" is accepted with its ends swapped, giving pages 3 to 6 with bound method 1.
        Dim f As New frmPrintSetup With {.iFuncID = 30770}
        f.Show()
        Assert.AreEqual(New Printing.PrinterSettings().PrinterName, f.sPrinterName)
        C(f, "txtPageNumber").Text = "2-x"
        StringAssert.Contains("打印范围输入错误", ClickMsg(f, "btnPOk"))
        Assert.IsFalse(f.bIsCarryOut)
        C(f, "txtPageNumber").Text = "6-3"
        Click(f, "btnPOk")
        Assert.IsTrue(f.bIsCarryOut)
        Assert.AreEqual({1, 3, 6}, {f.iPageBoundMethod, f.iBeginPageNum, f.iEndPageNum})
        ' the trade version (6x) offers the bill's format, read from its layout; not for 15xx bills
        cd.PRunSelectCmdNoReturn("delete from TBodyLocation where JFunctionID=1101")
        ' This layout row, with JFormatID 2 for function 1101, is where the dialog's format comes
        ' from. The delete before it leaves a single row.
        cd.PRunSelectCmdNoReturn("insert into TBodyLocation (JFunctionID, JFormatID) values (1101, 2)")
        SystemShare.SystemPara.iVerID = SystemShare.ED_Ver.Ver_Garment
        Try
            f = New frmPrintSetup With {.iFuncID = 1101}
            f.Show()
            Assert.AreEqual(2, f.iFormatID)
            Assert.IsTrue(C(f, "pnlJFormatID").Visible)
            f.Close()
            f = New frmPrintSetup With {.iFuncID = 1503}
            f.Show()
            Assert.IsFalse(C(f, "pnlJFormatID").Visible)
            f.Close()
        Finally
            ' The shared version goes back to 0 even if an assertion failed.
            SystemShare.SystemPara.iVerID = 0
        End Try
    End Sub

    <Test>
    Public Sub PageSetupStoredAndReadBack()
        ' Margins are stored at ten times what the boxes show: 150 shows as 15 and 200 as 20.
        cd.PRunSelectCmdNoReturn("update TPageSetup set JLandscape=0, JMarginLeft=150, JMarginRight=150, JMarginTop=200, JMarginBottom=200 where JReportID=61406")
        Dim f As New PageSetupForm With {.iReportJID = 61406}
        f.Show()
        Assert.AreEqual({"A4", "15", "20"}, {C(f, "cboPaperSize").Text, C(f, "txtMarginLeft").Text, C(f, "txtMarginBottom").Text})
        C(f, "txtMarginLeft").Text = "100" : C(f, "txtMarginRight").Text = "120"
        ' A left of 100 plus a right of 120 is wider than A4, so OK is refused.
        StringAssert.Contains("左右边距之和超过了纸张宽度", ClickMsg(f, "btnPOk"))
        C(f, "txtMarginLeft").Text = "12.34" : C(f, "txtMarginRight").Text = "10" : C(f, "txtMarginTop").Text = "300"
        ' A top of 300 plus a bottom of 20 is taller than the paper. The stored top margin is
        ' still 200, so a refused OK writes nothing.
        StringAssert.Contains("上下边距之和超过了纸张高度", ClickMsg(f, "btnPOk"))
        Assert.AreEqual(200, cd.PSelect("TPageSetup", " where JReportID=61406").Tables(0).Rows(0)("JMarginTop"))
        C(f, "txtMarginTop").Text = "20"
        CType(C(f, "rdbLandscape"), RadioButton).Checked = True
        Click(f, "btnPOk")
        Dim r As DataRow = cd.PSelect("TPageSetup", " where JReportID=61406").Tables(0).Rows(0)
        ' After OK, 12.34 is stored as 123, 10 as 100 and 20 as 200. Reading back shows 12.3, so
        ' one decimal survives.
        Assert.AreEqual({123, 100, 200, True}, {r("JMarginLeft"), r("JMarginRight"), r("JMarginTop"), CBool(r("JLandscape"))})
        f = New PageSetupForm With {.iReportJID = 61406}
        f.Show()
        Assert.AreEqual("12.3", C(f, "txtMarginLeft").Text)
        Assert.IsTrue(CType(C(f, "rdbLandscape"), RadioButton).Checked)
        ' a paper of no size (the PDF printer's "Custom")
        Dim oSizes = f.oPrintDocument.PrinterSettings.PaperSizes.Cast(Of Printing.PaperSize).ToList
        ' Only a printer that offers a zero-width size reaches the check. Otherwise FindIndex
        ' gives -1 and the check is skipped.
        Dim i As Integer = oSizes.FindIndex(Function(p) p.Width = 0)
        If i >= 0 Then
            Application.DoEvents()
            Dim m As New ModalAnswer
            CType(C(f, "cboPaperSize"), ComboBox).SelectedIndex = i
            StringAssert.Contains("纸张的宽度和高度必须大于零", m.sText)
        End If
        f.Close()
    End Sub

    ' a sale bill (1201) of n goods rows, as a bill form hands it over
    Private Shared Function Bill(ByVal n As Integer) As PrintPreview
        ' Every row is 2 x 5 = 10, so twelve rows total 120.00, which is 壹佰贰拾元整 in words.
        Dim dt As New DataTable
        dt.Columns.Add("JGoodsCode") : dt.Columns.Add("JGoodsName")
        For Each sCol In {"JGridQty", "JGridPrice", "JGridAmt"}
            dt.Columns.Add(sCol, GetType(Decimal))
        Next
        For i As Integer = 1 To n
            dt.Rows.Add("G" & i, "货品" & i, 2D, 5D, 10D)
        Next
        Return New PrintPreview With {.iBillJID = 1201, .VBillDataView = dt.DefaultView, .sBillCode = "XS001", .sBillDate = "2024-05-01",
            .sDeptID = "总部", .sSupClientID = "张三", .sInputrID = "管理员", .sQtyFormat = "0", .sPriceFormat = "0.00", .sAmtFormat = "0.00"}
    End Function

    <Test>
    Public Sub CustomHeaderNamesReachTheBillPrint()
        ' The custom names live in CCustomSet.xml beside the program. Deleting it before and after
        ' starts the test from the defaults and leaves nothing behind.
        Dim sXml As String = Application.StartupPath & "/CCustomSet.xml"
        IO.File.Delete(sXml)
        Try
            Dim f As New CustomSetForm With {.iFunctionID = 1201}
            f.Show()
            f.listDataset.Tables(0).Rows(0)("JCustomName") = "零售销售单"
            f.listDataset.Tables(0).Rows(1)("JCustomName") = "南京店"
            Click(f, "btnSure")
            f = New CustomSetForm With {.iFunctionID = 1201}
            f.Show()
            ' btnSure saved the names: a new form shows the second one again.
            Assert.AreEqual("南京店", f.listDataset.Tables(0).Rows(1)("JCustomName"))
            f.Close()

            Dim s As String() = Pdf(Bill(12).oPrintDocument)
            ' Twelve rows print on three pages, five of them on the first (货品5 is there, 货品6 is
            ' not), which carries 本页小计 but not 合    计. The last page has the 120.00 total, its
            ' words and the maker.
            Assert.AreEqual(3, s.Length)
            For Each sText In {"零售销售单", "单号：XS001", "机构：南京店", "客户：张三", "页码：1/3", "货品1 ", "货品5 ", "本页小计"}
                StringAssert.Contains(sText, s(0))
            Next
            StringAssert.DoesNotContain("货品6 ", s(0))
            StringAssert.Contains("货品12", s(2))
            StringAssert.Contains("120.00", s(2))
            StringAssert.Contains("壹佰贰拾元整", s(2))
            StringAssert.Contains("制单：管理员", s(2))
            StringAssert.DoesNotContain("合    计", s(0))
        Finally
            IO.File.Delete(sXml)
        End Try
    End Sub

    <Test>
    Public Sub BillPageRange()
        Dim p As PrintPreview = Bill(12)
        ' A range of page 2 alone prints one page, starting at 货品6 and still numbered 2/3 against
        ' the whole bill.
        p.iPageBoundMethod = 1 : p.iBeginPageNum = 2 : p.iEndPageNum = 2
        Dim n As Integer = ClientPara.iPrintNumber
        For i As Integer = 0 To 1
            Dim s As String() = Pdf(p.oPrintDocument)
            Assert.AreEqual(1, s.Length)
            StringAssert.Contains("货品6 ", s(0))
            StringAssert.Contains("页码：2/3", s(0))
        Next
        ' the first run is the preview's, the second a print
        Assert.AreEqual(n + 1, ClientPara.iPrintNumber)
    End Sub

    <Test>
    Public Sub WideReportPrintsInColumnRounds()
        ' Eight 120-wide columns do not fit one page, so they print in rounds. All 30 body rows
        ' fit a page, and column 6 moves to the second page.
        Dim p As New PrintPreview With {.sReportTitle = "销售汇总表", .sReportDaten = "2024年5月", .iReportID = 1}
        Dim g = p.thisGrid
        g.Cols.Count = 9
        g.Rows.Fixed = 2
        g.Rows.Count = 32
        For c As Integer = 1 To 8
            g.Cols(c).Width = 120
            g.Cols(c).Name = "JCol" & c
            g(0, c) = "列" & c : g(1, c) = "列" & c
            For r As Integer = 2 To 31
                g(r, c) = "R" & r & "C" & c
            Next
        Next
        ' The report document is made the preview's Document before printing, as the preview
        ' itself uses it.
        p.Document = p.oReportPrintDocument
        Dim s As String() = Pdf(p.oReportPrintDocument)
        Assert.AreEqual(2, s.Length)
        StringAssert.Contains("销售汇总表", s(0))
        StringAssert.Contains("R31C1", s(0))
        StringAssert.DoesNotContain("R31C6", s(0))
        StringAssert.Contains("R31C6", s(1))
        ' a page range that starts in the second round prints that round's columns only
        p.iPageBoundMethod = 1 : p.iBeginPageNum = 2 : p.iEndPageNum = 2
        ' Page numbers run across rounds, so page 2 is the second round alone: its columns and
        ' none of the first round's.
        s = Pdf(p.oReportPrintDocument)
        Assert.AreEqual(1, s.Length)
        StringAssert.Contains("R31C6", s(0))
        StringAssert.DoesNotContain("R31C1", s(0))
    End Sub

    <Test>
    Public Sub CarriedForwardReportMarksPageBreaks()
        ' A report of id 61753 with JMemo and JEndAmt columns: 120 memo rows overflow a page, and
        ' only the first row has a balance.
        Dim p As New PrintPreview With {.sReportTitle = "明细账", .sReportDaten = "2024年5月", .iReportID = 61753}
        Dim g = p.thisGrid
        g.Cols.Count = 3
        g.Rows.Fixed = 2
        g.Rows.Count = 122
        g.Cols(1).Name = "JMemo" : g.Cols(2).Name = "JEndAmt"
        For c As Integer = 1 To 2
            g.Cols(c).Width = 150
            g(0, c) = {"摘要", "余额"}(c - 1) : g(1, c) = g(0, c)
        Next
        ' the balance cells above each page break are empty
        For r As Integer = 2 To 121
            g(r, 1) = "M" & r
        Next
        g(2, 2) = "100"
        p.Document = p.oReportPrintDocument
        Dim s As String() = Pdf(p.oReportPrintDocument)
        Assert.Greater(s.Length, 1)
        ' The first page carries 过次页 and the second 承上页.
        StringAssert.Contains("过次页", s(0))
        StringAssert.Contains("承上页", s(1))
    End Sub

    <Test>
    Public Sub PriceReportPrintsEachRowOnce()
        ' 90 rows run over two pages. Collecting every H### code from both pages, in order, must
        ' give H001 to H090 each once, so no row is repeated or lost at the break.
        Dim p As New PrintPreview With {.sReportTitle = "货品价格表", .sReportDaten = "2024-05-01", .iReportID = 1704}
        Dim g = p.thisGrid
        g.Cols.Count = 3
        g.Rows.Count = 91
        For c As Integer = 1 To 2
            g.Cols(c).Width = 110
            g(0, c) = {"编码", "品名"}(c - 1)
            For r As Integer = 1 To 90
                g(r, c) = {"H" & r.ToString("000"), "货品" & r}(c - 1)
            Next
        Next
        p.Document = p.oReportPrintDocument
        Dim s As String() = Pdf(p.oReportPrintDocument)
        Assert.AreEqual(2, s.Length)
        Assert.AreEqual(Enumerable.Range(1, 90).Select(Function(r) "H" & r.ToString("000")),
                        Text.RegularExpressions.Regex.Matches(String.Join("", s), "H\d{3}").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Value))
    End Sub

    <Test>
    Public Sub ChartOfAccountsPrint()
        cd.PRunSelectCmdNoReturn("delete from Taccountauxiliaty where JAccountID=2")
        ' Account 2 is linked to auxiliary 7 before printing. The delete before the insert leaves
        ' one link.
        cd.PRunSelectCmdNoReturn("insert into Taccountauxiliaty (JAccountID, JAuxiliatyID) values (2, 7)")
        Dim dt As New DataTable
        dt.Columns.Add("JID", GetType(Integer)) : dt.Columns.Add("JAccCode") : dt.Columns.Add("JAccName")
        For i As Integer = 1 To 35
            dt.Rows.Add(i, (1000 + i).ToString, "科目" & i)
        Next
        Dim ds As New DataSet
        ds.Tables.Add(dt)
        Dim p As New AccPreView With {.oPrintDS = ds, .sAccPara = "1-2级", .iFunctionID = 30770}
        p.Document = p.oPrintDocument
        Dim s As String() = Pdf(p.oPrintDocument)
        ' 35 accounts print 25 on the first page and 10 on the second, so a range of page 2 begins
        ' with 科目26.
        Assert.AreEqual(2, s.Length)
        For Each sText In {"会计科目表", "科目级次：1-2级", "科目数：35", "1001", "科目25"}
            StringAssert.Contains(sText, s(0))
        Next
        StringAssert.Contains("科目35", s(1))
        p = New AccPreView With {.oPrintDS = ds, .iFunctionID = 30770, .iPageBoundMethod = 1, .iBeginPageNum = 2, .iEndPageNum = 2}
        s = Pdf(p.oPrintDocument)
        Assert.AreEqual(1, s.Length)
        StringAssert.Contains("科目26", s(0))
    End Sub

    <Test>
    Public Sub VoucherPrint()
        cd.PRunSelectCmdNoReturn("delete from TAccount where JID in (9701,9702)")
        ' 970201 is a child of 9701. The line prints the parent name, a dash and the child name,
        ' then the line's JSupClientName in parentheses.
        cd.PRunSelectCmdNoReturn("insert into TAccount (JID, JAccCode, JAccName, JParentID) values (9701,'9701','银行存款',0),(9702,'970201','工行',9701)")
        Dim ds As New DataSet
        Dim b As DataTable = ds.Tables.Add("VAccBill")
        For Each sCol In {"JID", "JBillCode", "JBillClassName", "JClipPages", "JMakerName"}
            b.Columns.Add(sCol)
        Next
        b.Columns.Add("JBillDate", GetType(Date))
        b.Rows.Add(1, "12", "记账凭证", 2, "张三", #5/1/2024#)
        Dim g As DataTable = ds.Tables.Add("VAccGrid")
        g.Columns.Add("JBillID", GetType(Integer)) : g.Columns.Add("JAccID", GetType(Integer)) : g.Columns.Add("JMemo") : g.Columns.Add("JAccName") : g.Columns.Add("JSupClientName")
        g.Columns.Add("JDebitAmt", GetType(Decimal)) : g.Columns.Add("JCreditAmt", GetType(Decimal))
        g.Rows.Add(1, 9702, "收货款", "工行", "华东钢铁", 150D, 0D)
        g.Rows.Add(1, 9701, "转出", "银行存款", "", 0D, 150D)
        Dim p As New AccPreView With {.oPrintDS = ds, .iFunctionID = 1701, .iOperationID = 35010}
        Dim s As String() = Pdf(p.oPrintDocument)
        Assert.AreEqual(1, s.Length)
        ' Bill code 12 shows as 0012 with page 1/1, and the 150 debit gives 壹佰伍拾元整 in words.
        For Each sText In {"记账凭证", "日期：2024-05-01", "凭证号：0012-1/1", "附件张数：2", "银行存款-工行(华东钢铁)", "收货款", "150.00", "合计(大写) 壹佰伍拾元整", "制单：张三"}
            StringAssert.Contains(sText, s(0))
        Next
        ' a page range starts after the vouchers of the pages before it (two of five rows a page)
        g.Rows.Clear()
        ' Memos 行01 to 行15 with debits 1 to 15 show which lines a page holds. Page 2 of the range
        ' holds 行11 but not 行06.
        For i = 1 To 15
            g.Rows.Add(1, 9702, "行" & i.ToString("00"), "工行", "", i, 0D)
        Next
        p = New AccPreView With {.oPrintDS = ds, .iFunctionID = 1701, .iOperationID = 35010, .iPageBoundMethod = 1, .iBeginPageNum = 2, .iEndPageNum = 2}
        s = Pdf(p.oPrintDocument)
        Assert.AreEqual(1, s.Length)
        StringAssert.Contains("行11", s(0))
        StringAssert.DoesNotContain("行06", s(0))
    End Sub

    <Test>
    Public Sub ContractPrint()
        Dim dt As New DataTable
        dt.Columns.Add("JGoodsName")
        For Each sCol In {"JGridQty", "JGridPrice", "JGridAmt"}
            dt.Columns.Add(sCol, GetType(Decimal))
        Next
        ' 3 x 100 = 300 plus 10 x 20 = 200 gives the 500.00 total, 伍佰元整 in words.
        dt.Rows.Add("钢材", 3D, 100D, 300D)
        dt.Rows.Add("水泥", 10D, 20D, 200D)
        Dim p As New FlowPrintPreview With {.iBillID = 1305, .sTitle = "采购合同", .oGoodsDT = dt, .sClientID = "甲方：", .sClient = "总部",
            .sSupplierID = "乙方：", .sSupplier = "华东钢铁", .sPayPeriodID = "付款期限：", .sPayPeriod = "30天", .sValidyDateID = "有效期：",
            .sValidyDate = "2024-12-31", .sContractCodeID = "合同编号：", .sContractCode = "HT001", .sContractTypeID = "类型：", .sContractType = "购销",
            .sSignAddressID = "签订地点：", .sSignAddress = "南京", .sSignTimeID = "签订时间：", .sSignTime = "2024-05-01",
            .sSupplierInfo = "乙方盖章", .sClientInfo = "甲方盖章", .sQtyFormat = "0", .sPriceFormat = "0.00", .sAmtFormat = "0.00",
            .sPercentFormat = "0.00", .sDiscRate = "0", .sTaxRate = "0", .sFreightAmt = "0"}
        p.sArticle(0) = "第一条 货物如下。"
        p.sArticle(1) = "第二条 交货地点：南京。" : p.sArticle(2) = "" : p.sArticle(3) = ""
        Dim s As String() = Pdf(p.oPrintDocument)
        Assert.AreEqual(1, s.Length)
        For Each sText In {"采购合同", "合同编号：", "华东钢铁", "第一条", "钢材", "水泥", "500.00", "伍佰元整", "第二条", "甲方盖章"}
            StringAssert.Contains(sText, s(0))
        Next
        ' each row of a table under the articles prints its own values
        Dim t As New DataTable
        t.Columns.Add("JName")
        For Each sName In {"R001", "R002", "R003"}
            t.Rows.Add(sName)
        Next
        ' Grid type 1 prints the named column JName at width 100. Each of R001 to R003 must
        ' appear, not one row's value repeated.
        p.oPrintDTs(0) = New FlowPrintPreview.oPrintDT With {.oGrid = t, .ioGridType = 1, .sPrintColNames = {"JName"}, .iColWidth = New ArrayList From {100}}
        s = Pdf(p.oPrintDocument)
        For Each sText In {"R001", "R002", "R003"}
            StringAssert.Contains(sText, s(0))
        Next
    End Sub

End Class
