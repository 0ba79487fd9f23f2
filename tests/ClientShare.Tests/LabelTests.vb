Imports NUnit.Framework
Imports System.Drawing.Printing
Imports ClientDataManage
Imports ClientShare.Tests.GoodsTests

''' <summary>Label printing: TagPrint through the FastReport stand-in, and the label printers' settings and output.</summary>
<TestFixture>
Public Class LabelTests
    Inherits DbFixture

    ''' <summary>
    ''' Seeds two goods with codes starting GL: 981 has bar code 6911, base price 5, a price of 4.5
    ''' for department 1 and a box unit (箱) priced 50 with its own bar code 16911; 982 has an empty
    ''' bar code and price 3. The deletes run first, so a rerun starts from the same rows.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub LabelRows()
        X("delete from TGoods where JGoodsCode like 'GL%'", "delete from TGoodsPrice where JGoodsID in (981,982)", "delete from TMultiUnit where JGoodsID=981",
            "insert into TGoods (JID,JGoodsCode,JGoodsName,JBarCode,JPointSalePrice) values (981,'GL01','标签饼干','6911',5),(982,'GL02','标签可乐','',3)",
            "insert into TGoodsPrice (JDeptID,JGoodsID,JPointSalePrice) values (1,981,4.5)", "insert into TMultiUnit (JGoodsID,JUnit,JBarCode,JPointSalePrice) values (981,'箱','16911',50)")
    End Sub

    ''' <summary>
    ''' One form is driven through a missing template, a search, row moves and a printed preview.
    ''' The expected string at the end is traced from the three rows in flgGoods2: GL02 with
    ''' JPrintQty 1, then GL01's unit row and its box row at 2 labels each. That gives 1 + 2 + 2 = 5
    ''' labels, and the sequence is repeated for the 2 copies set in nudCount.
    ''' </summary>
    <Test>
    Public Sub TagPrintShowsALabelPerQuantityAndCopyAtTheChosenPrice()
        Using f As New ClientShare.TagPrint
            f.Show()
            ' The seed rows carry no JHashCode, so these values are written once the form is
            ' shown. Each value is UInt32.MaxValue minus the absolute string hash of the bar code,
            ' compared as text. Both sides are computed in this one process, which matters because
            ' string hashes can differ from one process to another.
            Assert.AreEqual(CStr(UInt32.MaxValue - Math.Abs("6911".GetHashCode())), cd.PRunSelectCmd("select JHashCode from TGoods where JID=981", True).Tables(0).Rows(0)(0))
            Assert.AreEqual(CStr(UInt32.MaxValue - Math.Abs("16911".GetHashCode())), cd.PRunSelectCmd("select JHashCode from TMultiUnit where JGoodsID=981", True).Tables(0).Rows(0)(0))
            ' The message raised by the next print click is read back through o.sText.
            Dim o As New ModalAnswer
            C(f, "txtLoadPath").Text = "/nonexistent/LabelStyle2.frx"
            Run(f, "btnPrint_Click")
            StringAssert.Contains("模板文件不存在", o.sText)
            ' Price type 1 gives the prices seen in the final assertion: 4.5 from TGoodsPrice for
            ' GL01 and 50 for its box unit. GL02 has no department price and keeps its 3.
            CType(C(f, "cmbPriceType"), ComboBox).SelectedValue = 1
            C(f, "txtJGoodsName").Text = "标签"
            Run(f, "btnSeek_Click")
            Dim g1 As C1.Win.C1FlexGrid.C1FlexGrid = C(f, "flgGoods1"), g2 As C1.Win.C1FlexGrid.C1FlexGrid = C(f, "flgGoods2")
            ' The search returns three rows: the two goods plus GL01's box unit as a row of its
            ' own.
            Assert.AreEqual(3, f.listDataset.Tables(0).Rows.Count)
            ' Row 0 is the header, so row 3 is the last result; the next assertion shows that row
            ' is GL02.
            g1.Row = 3
            Run(f, "btnAddRow_Click")
            Assert.AreEqual(1, g2.Rows.Count - 1)
            Assert.AreEqual("标签可乐", g2(1, "JGoodsName"))
            ' AddAll brings the remaining two rows across; the count of three is checked after
            ' printing.
            Run(f, "btnAddAll_Click")
            CType(C(f, "nudGoodsCount"), NumericUpDown).Value = 2
            g2(1, "JPrintQty") = "1"
            CType(C(f, "nudCount"), NumericUpDown).Value = 2
            C(f, "txtLoadPath").Text = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LabelStyle2.frx")
            Dim sLabels As String = ""
            ' Inside the preview window, PreviewPrintController renders the pages without a
            ' printer. The document's private field oLabels is then read by reflection, which
            ' lists each label's code and price in print order.
            OnModal(Sub(d)
                        Dim doc As PrintDocument = d.Controls.OfType(Of PrintPreviewControl).First.Document
                        doc.PrintController = New PreviewPrintController
                        doc.Print()
                        For Each kv In doc.GetType.GetField("oLabels", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(doc)
                            sLabels &= kv.Value("JGoodsCode") & "=" & CDbl(kv.Value("JPointSalePrice")) & " "
                        Next
                        d.Close()
                    End Sub)
            Run(f, "btnPrint_Click")
            Assert.AreEqual("GL02=3 GL01=4.5 GL01=4.5 GL01=50 GL01=50 GL02=3 GL01=4.5 GL01=4.5 GL01=50 GL01=50 ", sLabels)
            Assert.AreEqual(3, g2.Rows.Count - 1)
            ' a missing template leaves the list as it was, one row a goods
            o = New ModalAnswer
            C(f, "txtLoadPath").Text = "/nonexistent/LabelStyle2.frx"
            Run(f, "btnPrint_Click")
            Assert.AreEqual(3, g2.Rows.Count - 1)
        End Using
    End Sub

    ''' <summary>
    ''' With row 1 current, two AddRow clicks move two rows out of flgGoods1 and leave only GL02.
    ''' After the first move, the next row has taken index 1 and is moved in turn.
    ''' </summary>
    <Test>
    Public Sub TagPrintMovesTheRowMarkedCurrent()
        Using f As New ClientShare.TagPrint
            f.Show()
            C(f, "txtJGoodsName").Text = "标签"
            Run(f, "btnSeek_Click")
            Dim g1 As C1.Win.C1FlexGrid.C1FlexGrid = C(f, "flgGoods1")
            g1.Row = 1
            Run(f, "btnAddRow_Click")
            Run(f, "btnAddRow_Click")
            Assert.AreEqual("GL02", String.Join(",", Enumerable.Range(1, g1.Rows.Count - 1).Select(Function(i) g1(i, "JGoodsCode"))))
        End Using
    End Sub

    ''' <summary>
    ''' No price type is chosen here, so the base prices print (5.00 and 3.00) together with the box
    ''' unit's 50.00. Both bar codes must also appear in the single string returned by
    ''' PrintTests.Pdf.
    ''' </summary>
    <Test>
    Public Sub PreviewPrintsTheLabelsOnTheChosenPrinter()
        Using f As New ClientShare.TagPrint
            f.Show()
            C(f, "txtJGoodsName").Text = "标签"
            Run(f, "btnSeek_Click")
            Run(f, "btnAddAll_Click")
            C(f, "txtLoadPath").Text = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LabelStyle2.frx")
            Dim s As String() = PrintTests.Pdf(Sub()
                                                   OnModal(Sub(d)
                                                               ' the print dialog opened over the preview: OK on its printer (PDF)
                                                               Dim t As New Timer With {.Interval = 50}
                                                               AddHandler t.Tick, Sub()
                                                                                      Dim dlg = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Modal AndAlso x IsNot d)
                                                                                      If dlg IsNot Nothing Then t.Stop() : dlg.DialogResult = DialogResult.OK
                                                                                  End Sub
                                                               t.Start()
                                                               d.Controls.OfType(Of ToolStrip).First.Items(0).PerformClick()
                                                               d.Close()
                                                           End Sub)
                                                   Run(f, "btnPrint_Click")
                                               End Sub)
            Assert.AreEqual(1, s.Length)
            For Each sText In {"标签饼干", "标签可乐", "5.00", "50.00", "3.00", "6911", "16911"}
                StringAssert.Contains(sText, s(0))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Bill mode: function 1101 takes its rows from objDataSet2 instead of a search. The select
    ''' adds JGridQty as a constant column 2.0 on the one goods row.
    ''' </summary>
    <Test>
    Public Sub BillLabelsPrintedOnTheirOwnCarryTheirText()
        Dim ds As DataSet = cd.PRunSelectCmd("select JID,JGoodsCode,JGoodsName,JBarCode,JModel,JUnit,JPointSalePrice,2.0 as JGridQty from TGoods where JID=981", True)
        Using f As New ClientShare.TagPrint With {.iFunctionID = 1101, .objDataSet2 = ds}
            f.Show()
            C(f, "txtLoadPath").Text = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LabelStyle1.frx")
            Dim s As String() = Nothing
            OnModal(Sub(d)
                        Dim doc As PrintDocument = d.Controls.OfType(Of PrintPreviewControl).First.Document
                        ' StandardPrintController sends the pages to the document's printer
                        ' instead of a preview, so PrintTests.Pdf receives the output of
                        ' doc.Print.
                        doc.PrintController = New StandardPrintController
                        s = PrintTests.Pdf(AddressOf doc.Print)
                        d.Close()
                    End Sub)
            Run(f, "btnPrint_Click")
            Assert.AreEqual(1, s.Length)
            For Each sText In {"标签饼干", "GL01", "5.00", "6911"}
                StringAssert.Contains(sText, s(0))
            Next
        End Using
    End Sub

    <Test>
    Public Sub TscLabelsOpenThePrinterByItsName()
        ' The settings XML is copied next to the application so the form reads it there.
        ' CS_DEVICE_LOG names a temporary file into which the printer calls are recorded.
        Dim sXml As String = IO.Path.Combine(Application.StartupPath, "GodexPrintSetting.xml"), sLog As String = IO.Path.GetTempFileName
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GodexPrintSetting.xml"), sXml, True)
        Environment.SetEnvironmentVariable("CS_DEVICE_LOG", sLog)
        Dim ds As New DataSet, dt As DataTable = ds.Tables.Add("TGoods")
        For Each s In {"JGoodsName", "JPointSalePrice", "JBarCode", "JAuxQty"} : dt.Columns.Add(s) : Next
        dt.Rows.Add("标签饼干", "4.5", "6901234567892", 1)
        ' a refusal is shown in a message box: answered, so the record tells
        Dim t As New Timer With {.Interval = 50, .Enabled = True}
        AddHandler t.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList.ForEach(Sub(x) x.DialogResult = DialogResult.OK)
        Try
            Using f As New ClientShare.GodexPrintSettingForm With {.oGoodsDS = ds}
                f.Show()
                CType(C(f, "cmbchooseprint"), ComboBox).SelectedIndex = 0
                CType(C(f, "cmbPrinter"), ComboBox).SelectedItem = "PDF"
                Run(f, "btnPrint_Click")
            End Using
            Dim sRec As String = IO.File.ReadAllText(sLog)
            ' The pattern requires OpenPrinterW on the printer named PDF to return a value
            ' starting with a digit from 1 to 9, so a zero result fails.
            StringAssert.IsMatch("OpenPrinterW\(""PDF""\) -> [1-9]", sRec)
            StringAssert.Contains("6901234567892", sRec)
        Finally
            t.Dispose()
            Environment.SetEnvironmentVariable("CS_DEVICE_LOG", Nothing)
            IO.File.Delete(sLog)
        End Try
    End Sub

    ''' <summary>
    ''' The first form has no rows, so printing is refused. It then saves printer index 2 with X 5
    ''' and copies 1. A second form reads those settings back and prints one goods row with JAuxQty
    ''' 3.
    ''' </summary>
    <Test>
    Public Sub PrinterSettingsRoundTripAndArgoxRecordsEachLabel()
        Dim sXml As String = IO.Path.Combine(Application.StartupPath, "GodexPrintSetting.xml"), sLog As String = IO.Path.GetTempFileName
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GodexPrintSetting.xml"), sXml, True)
        Environment.SetEnvironmentVariable("CS_DEVICE_LOG", sLog)
        Dim ds As New DataSet, dt As DataTable = ds.Tables.Add("TGoods")
        For Each s In {"JGoodsName", "JPointSalePrice", "JBarCode", "JAuxQty"} : dt.Columns.Add(s) : Next
        Try
            Using f As New ClientShare.GodexPrintSettingForm With {.oGoodsDS = ds}
                f.Show()
                Dim o As New ModalAnswer
                Run(f, "btnPrint_Click")
                StringAssert.Contains("没有要打印的数据", o.sText)
                CType(C(f, "cmbchooseprint"), ComboBox).SelectedIndex = 2
                CType(C(f, "nudX"), NumericUpDown).Value = 5
                CType(C(f, "nudCopy"), NumericUpDown).Value = 1
                o = New ModalAnswer
                Run(f, "btnSave_Click")
                StringAssert.Contains("保存成功", o.sText)
            End Using
            ' The row is added only after the first form is closed, so the empty-data message
            ' above is the one tested.
            dt.Rows.Add("标签饼干", "4.5", "6901234567892", 3)
            Using f As New ClientShare.GodexPrintSettingForm With {.oGoodsDS = ds}
                f.Show()
                CType(C(f, "cmbchooseprint"), ComboBox).SelectedIndex = 2
                ' Seeing 5 in the new form shows the save went to the settings file and is
                ' reloaded when printer index 2 is chosen.
                Assert.AreEqual("5", C(f, "nudX").Text)
                Run(f, "btnPrint_Click")
            End Using
            Dim sRec As String = IO.File.ReadAllText(sLog)
            ' 3 labels, each printed twice (one extra copy), two to a row: 3 rows, each label with name, price and bar code
            StringAssert.Contains("A_Set_LabelVer(400)", sRec)
            StringAssert.Contains("A_Print_Out(1, 1, 3, 1)", sRec)
            Assert.AreEqual(2, Text.RegularExpressions.Regex.Matches(sRec, "A_Prn_Barcode\(\d+, \d+, 1, 'E', .*""6901234567892""").Count)
            Assert.AreEqual(2, Text.RegularExpressions.Regex.Matches(sRec, "标签饼干").Count)
            Assert.AreEqual(2, Text.RegularExpressions.Regex.Matches(sRec, "单价:￥4.5").Count)
        Finally
            Environment.SetEnvironmentVariable("CS_DEVICE_LOG", Nothing)
            IO.File.Delete(sLog)
        End Try
    End Sub

End Class
