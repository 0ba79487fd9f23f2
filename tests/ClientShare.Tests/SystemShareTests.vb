Imports NUnit.Framework
Imports SystemShare

''' <summary>The system layer: messages, receipt widths, Excel reading, row and array helpers.</summary>
<TestFixture>
Public Class SystemShareTests

    <Test>
    Public Sub MessageTextComesFromTheShippedFile()
        ' The ModalAnswer is created before the message is shown, so its timer answers the modal
        ' box and keeps the box's string fields in sText.
        Dim o As New ModalAnswer
        MsgShow.PMsgIDFromXml(-60385)
        StringAssert.Contains("没有要导入的数据！", o.sText)
        ' A fresh ModalAnswer is needed for each message, because each one stops its timer after
        ' answering one modal form.
        o = New ModalAnswer
        MsgShow.PMsgIDFromXml(1)
        StringAssert.Contains("编号：1", o.sText)
        ' Answering Yes is what makes the two-button question return True.
        o = New ModalAnswer(DialogResult.Yes)
        Assert.IsTrue(MsgShow.PMsgAskIDFromXmlBybtn2(60241))
        StringAssert.Contains("确定删除关系吗？", o.sText)
    End Sub

    <Test>
    Public Sub ReceiptWidthCountsChineseAsTwo()
        ' "a" counts as 1 and "中" as 2, giving 3; adding "文" would make 5, which is over 4, so the
        ' text is cut there and padded with "*" up to width 4.
        Assert.AreEqual("a中*", SystemLogic.StrToLenStr("a中文", 4, "*"))
        ' "中文" counts as 4 and "b" makes 5, so two spaces pad it to 7.
        Assert.AreEqual("中文b  ", SystemLogic.PCutStrByCharLen("中文b", 7))
        Assert.AreEqual("", SystemLogic.StrToLenStr("", -3, " "))
        Assert.AreEqual("000012", SystemLogic.ToLenStr(12, 6, "0"c))
    End Sub

    <Test>
    Public Sub ExcelSheetIsReadWithHeadingsAndTypes()
        ' Builds a minimal workbook by hand in the temp folder: one sheet, a relationship that
        ' points rId1 at sheet1, and a sheet whose first row holds one heading and whose second
        ' row holds a text cell and a number.
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "ss_test.xlsx")
        Dim sNs As String = "xmlns=""http://schemas.openxmlformats.org/"
        Using oZip As New IO.Compression.ZipArchive(IO.File.Create(sFile), IO.Compression.ZipArchiveMode.Create)
            For Each a In {({"xl/workbook.xml", "<workbook " & sNs & "spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""卡"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>"}),
                           ({"xl/_rels/workbook.xml.rels", "<Relationships " & sNs & "package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"}),
                           ({"xl/worksheets/sheet1.xml", "<worksheet " & sNs & "spreadsheetml/2006/main""><sheetData><row r=""1""><c r=""A1"" t=""inlineStr""><is><t>JSaveCardCode</t></is></c></row><row r=""2""><c r=""A2"" t=""inlineStr""><is><t>K1</t></is></c><c r=""B2""><v>50</v></c></row></sheetData></worksheet>"})}
                Using w As New IO.StreamWriter(oZip.CreateEntry(a(0)).Open)
                    w.Write(a(1))
                End Using
            Next
        End Using
        Dim o As New ExcelOperate
        Assert.AreEqual({"卡"}, o.PGetWholeSheetName(sFile))
        ' The first row of the range gives the column names, and column B has no heading, so it is
        ' named "B"; rows 3 to 9 are empty and are not returned.
        Dim dt As DataTable = o.PImportDataFromExcel("卡", "A1:B9", sFile).Tables(0)
        Assert.AreEqual(1, dt.Rows.Count)
        Assert.AreEqual("K1", dt.Rows(0)("JSaveCardCode"))
        ' The number cell comes back as a Double.
        Assert.AreEqual(50.0, dt.Rows(0)("B"))
        ' A single-cell range, an unknown sheet name and a file that is not a workbook (the test
        ' assembly itself) all give Nothing.
        Assert.IsNull(o.PImportDataFromExcel("卡", "A1", sFile))
        Assert.IsNull(o.PImportDataFromExcel("无", "A1:B2", sFile))
        Assert.IsNull(o.PGetWholeSheetName(Reflection.Assembly.GetExecutingAssembly.Location))
    End Sub

    <Test>
    Public Sub BillRowHelpers()
        Dim ds As New DataSet
        ds.Tables.Add().Columns.Add("JID", GetType(Integer))
        ds.Tables(0).Columns.Add("JGoodsID", GetType(Integer))
        ds.Tables(0).Columns.Add("JBillType", GetType(Integer))
        Dim r As DataRow = SystemLogic.PInsertRows(ds)
        ' The cleared row keeps JID null, sets JGoodsID to 0 and puts the given value in
        ' JBillType.
        SystemLogic.PClearRows(r, 1101)
        Assert.AreEqual({DBNull.Value, 0, 1101}, r.ItemArray)
        ds.Tables(0).Rows.Add(2, 5) : ds.Tables(0).Rows.Add(3, 5)
        ' The values are 0, 5 and 5, and the repeated 5 appears only once in the list.
        Assert.AreEqual("(0,5)", SystemLogic.PConDataColValToArray(ds.Tables(0), "JGoodsID"))
        ' 0 + 5 + 5 = 10, returned as a Decimal.
        Assert.AreEqual(10D, SystemLogic.PSum(New DataView(ds.Tables(0)), "JGoodsID"))
        SystemLogic.PSetArrayRowToDel(ds.Tables(0).Select("JGoodsID = 5"))
        ' Only the cleared first row is left.
        Assert.AreEqual(1, ds.Tables(0).Rows.Count)
    End Sub

    <Test>
    Public Sub QuantityInSeveralUnits()
        Dim dt As New DataTable
        dt.Columns.Add("JUnit") : dt.Columns.Add("JTransRate", GetType(Decimal))
        dt.Rows.Add("个", 1) : dt.Rows.Add("箱", 12)
        ' 27 with a rate of 12 gives 2 boxes (24) and 3 pieces left over.
        Assert.AreEqual("2箱3个", SystemLogic.PReurnMultiQty(27, dt.Select, "0.##"))
        ' An exact 12 gives just "1箱", and the zero remainder is left out.
        Assert.AreEqual("1箱", SystemLogic.PReurnMultiQty(12, dt.Select, "0.##"))
    End Sub

    <Test>
    Public Sub ClickedGridRowKeyFollowsTheGridsSortOrder()
        Dim dt As New DataTable
        dt.Columns.Add("JID", GetType(Integer)) : dt.Rows.Add(7) : dt.Rows.Add(9)
        dt.DefaultView.Sort = "JID DESC"
        Using fm As New Form, g As New DataGrid
            fm.Controls.Add(g) : fm.Show() : g.DataSource = dt
            ' The descending view shows 9 and then 7, so row 1 is 7; the key follows the view's
            ' order, not the table's.
            g.CurrentRowIndex = 1
            Assert.AreEqual(7, SystemLogic.PGetClickGridRowID(New DataView(dt), g, "JID"))
        End Using
    End Sub

    <Test>
    Public Sub OneInstanceOfAWindowAtATime()
        ' Two free slots; adding the same value twice is refused, and it can be deleted only once.
        Dim i(1) As Integer
        Assert.IsTrue(SystemLogic.PAddIntToArray(1303, i))
        Assert.IsFalse(SystemLogic.PAddIntToArray(1303, i))
        Assert.AreEqual(1, SystemLogic.PTotalIntInArray(i))
        Assert.IsTrue(SystemLogic.PDelIntFromArray(1303, i))
        Assert.IsFalse(SystemLogic.PDelIntFromArray(1303, i))
    End Sub
End Class
