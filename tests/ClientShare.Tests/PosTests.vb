Imports NUnit.Framework
Imports ClientDataManage
Imports ClientShare

''' <summary>
''' POSOperate: receipts, POS reports, drawer, cut and customer display, on the POS sale 1501 of db/pos.sql
''' (3 lines, 17.40, paid 10.00 by stored-value card and 10.00 cash). Devices write to files: the spooler
''' stand-in to CS_DEVICE_LOG, the ports to CS_PORT_COM1 / CS_PORT_LPT1.
''' </summary>
<TestFixture>
Public Class PosTests
    ''' <summary>
    ''' Loaded once by LoadSale and shared by every test in the fixture. A test that edits them, as
    ''' TemplateTokensAndItemLines does with a line's JSaveCardID, puts the value back in a Finally
    ''' so later tests see the sale as loaded.
    ''' </summary>
    Private dtBill, dtGrid, dtCollect As DataTable
    ''' <summary>
    ''' Folder under the temp path that receives every device file; ClearDevices empties it before
    ''' each test and Dev reads from it.
    ''' </summary>
    Private sDir As String = IO.Path.Combine(IO.Path.GetTempPath, "cspos")

    <OneTimeSetUp>
    Public Sub LoadSale()
        Dim cd As New ClientData
        ' The login is asserted first, so a failed PLoad stops the fixture before any query runs.
        Assert.IsTrue(ClientPara.PLoad(cd, "admin"))
        Dim sTables() As String = {"TEmployee", "VMemberCard", "VPosClient", "TPosSettlement", "VSaveCard"}
        ' Both arguments are built from the same array, so query i and name i stay in step and
        ' oPosDataDS gets one table per entry of sTables.
        ClientPara.oPosDataDS = cd.PGetDataToFillOneDSByCon(sTables.Select(Function(s) "select * from " & s).ToArray, sTables)
        dtBill = cd.PRunSelectCmd("select * from TPosBill where JID = 1501").Tables(0)
        ' Lines come in JID order, which sets the order the receipt lines print in. The join to
        ' TGoods adds the code, name, bar code and unit that the {编码}, {条形码} and {单位} tokens
        ' print.
        dtGrid = cd.PRunSelectCmd("select g.*, t.JGoodsCode, t.JGoodsName, t.JBarCode, t.JUnit from TPosGrid g join TGoods t on t.JID = g.JGoodsID where g.JBillID = 1501 order by g.JID").Tables(0)
        ' In a union all the result takes its column names from the first select, so aliasing JAmt
        ' to JGridAmt there names the amount column for both halves. Payments are read from the
        ' current and the history table alike, so the tests hold wherever the sale's payments are
        ' stored.
        dtCollect = cd.PRunSelectCmd("select JSettlementID, JSaveCardID, JAmt as JGridAmt, JCreditCardNo from tposcollectgrid where JBillID = 1501 union all select JSettlementID, JSaveCardID, JAmt, JCreditCardNo from tposcollectgridhist where JBillID = 1501").Tables(0)
        IO.Directory.CreateDirectory(sDir)
        For Each s In {"CS_DEVICE_LOG", "CS_PORT_COM1", "CS_PORT_LPT1"}
            ' Environment variables set here last for the whole test process, so every device
            ' write from this point on lands in sDir.
            Environment.SetEnvironmentVariable(s, IO.Path.Combine(sDir, s))
        Next
    End Sub

    ''' <summary>
    ''' Runs before each test. Deleting the files makes Dev show only what the current test wrote.
    ''' The two ClientPara values go back to the defaults the expected receipts assume, because
    ''' ClientPara is shared and the first test narrows the width to 32.
    ''' </summary>
    <SetUp>
    Public Sub ClearDevices()
        For Each f In IO.Directory.GetFiles(sDir)
            IO.File.Delete(f)
        Next
        ClientPara.iBillFormatID = 0 : ClientPara.iCustomPrnTxtLen1 = 40
    End Sub

    <TearDown>
    Public Sub ResetVersion()
        ' Put back after every test, even a failing one, because CateringVersion110KitchenTicket
        ' switches the shared version to 110.
        SystemShare.SystemPara.iVerID = 0
    End Sub

    ''' <summary>What a device file holds, as the printer reads it (GBK).</summary>
    Private Function Dev(ByVal sName As String) As String
        Dim s = IO.Path.Combine(sDir, sName)
        ' A device that was never written gives "", which lets a test assert that nothing was
        ' sent.
        Return If(IO.File.Exists(s), Text.Encoding.GetEncoding(936).GetString(IO.File.ReadAllBytes(s)), "")
    End Function

    Private Function NewPos() As POSOperate
        ' These three values feed the receipt: the points give 积分:120 and the balance 卡余额:90.00 in
        ' the first test, and the client name fills [记账单位] in the second.
        Return New POSOperate With {.sMemCardIntegral = "120", .sCardBalanceTxt = "90.00", .sCurClientName = "华联超市"}
    End Function

    <Test>
    Public Sub ReceiptFromTheTemplateShowsLinesTotalsSettlementAndHiddenCard()
        Dim o = NewPos()
        ' The arguments are the serial number, the amount received (20), an empty string and the
        ' change (2.6). 10.00 by card plus 10.00 cash is 20.00, and less the 17.40 due that leaves
        ' 2.60.
        Dim s = o.PSetPrintTextByCustom(dtGrid, dtBill, dtCollect, "150100001", 20D, "", 2.6D)
        ' The lines give 2 x 2.00 = 4.00, 3 x 2.80 = 8.40 and 1 x 5.00 = 5.00, adding up to 17.40
        ' with a quantity of 2 + 3 + 1 = 6.00. The member card keeps its first six characters and
        ' prints stars after them, while the stored-value card number prints in full.
        Assert.AreEqual("1号机  流水号:150100001" & vbCrLf & "会员:VIP622***** 李四  积分:120" & vbCrLf &
            "矿泉水          2       2.00    4.00" & vbCrLf & "可乐            3       2.80    8.40" & vbCrLf &
            "康师傅红烧牛肉  1       5.00    5.00" & vbCrLf & New String("-"c, 40) & vbCrLf & "应收:17.40  数量:6.00" & vbCrLf &
            "储值卡:10.00" & vbCrLf & "现金:10.00" & vbCrLf & "找零:2.60" & vbCrLf & "储值卡:8800123456789" & vbCrLf & "         " & vbCrLf &
            "卡余额:90.00" & vbCrLf, s)
        '逐行打印: 表头 + 每行 + 表尾 = 整单
        Dim sRows = String.Join("", dtGrid.Rows.Cast(Of DataRow).Select(Function(r) o.PSetPrintTextByBody(r, dtBill)))
        ' The header, one body text per grid row and the footer, joined, must equal the whole
        ' receipt, so the piecewise methods split the template at the same places
        ' PSetPrintTextByCustom does.
        Assert.AreEqual(s, o.PSetPrintTextByHeader(dtBill, "150100001", "") & sRows & o.PSetPrintTextByFooter(dtGrid, dtBill, dtCollect, 20D))
        '本地基础数据文件 (ClientPara.bUseAccessFile) 给出同样的名称
        Dim sFile = New AccessOperate().sFileName
        ' XmlWriteMode.WriteSchema stores the column types along with the rows.
        ClientPara.oPosDataDS.WriteXml(sFile, XmlWriteMode.WriteSchema)
        Dim oDS = ClientPara.oPosDataDS
        ' With the file switch on and the in-memory DataSet cleared, the names can only come from
        ' the file. The identical receipt shows both sources give the same result.
        ClientPara.bUseAccessFile = True : ClientPara.oPosDataDS = Nothing
        Try
            Assert.AreEqual(s, o.PSetPrintTextByCustom(dtGrid, dtBill, dtCollect, "150100001", 20D, "", 2.6D))
        Finally
            ' Restoring both settings and deleting the file in Finally keeps later tests on the
            ' in-memory tables even if the assertion above fails.
            ClientPara.bUseAccessFile = False : ClientPara.oPosDataDS = oDS : IO.File.Delete(sFile)
        End Try
        '小票宽度截断表体行
        ClientPara.iCustomPrnTxtLen1 = 32
        ' Body lines are cut by characters. The 矿泉水 line is 33 characters, so its 4.00 loses one
        ' character. The 可乐 line is 34, so 8.40 becomes 8. At the default width of 40 both fit
        ' whole.
        StringAssert.Contains(vbCrLf & "矿泉水          2       2.00    4.0" & vbCrLf & "可乐            3       2.80    8." & vbCrLf, o.PSetPrintTextByCustom(dtGrid, dtBill, dtCollect, "150100001", 20D, "", 2.6D))
    End Sub

    ''' <summary>
    ''' Template lines are split on vbLf. [..] tokens take bill values, and a line with {..} tokens
    ''' repeats once per grid row, as the three G0x lines show. The unknown [未知] prints nothing.
    ''' </summary>
    <Test>
    Public Sub TemplateTokensAndItemLines()
        Dim o = NewPos()
        Dim sOld = ClientPara.sCustomPrnTxt1
        Try
            ' Only this line gets a stored-value card, so only its {卡号} prints a number, masked
            ' after eight characters.
            dtGrid.Rows(1)("JSaveCardID") = 1501
            ClientPara.sCustomPrnTxt1 = "营业员:[营业员] 单位:[记账单位][未知]" & vbLf & "{编码} {条形码} {单位} {卡号}" & vbLf & "折前[折前金额] 折扣[折扣金额]" & vbLf & "税[税额小计]"
            Dim s = o.PSetPrintTextByCustom(dtGrid, dtBill, dtCollect, "1", 20D, "", 2.6D)
            ' 19.50 before discount less the 2.10 discount gives the 17.40 due. [税额小计] prints one
            ' line per tax rate, 9% and 13%, each after the line's 税 prefix.
            Assert.AreEqual("营业员:Y01张三 单位:华联超市|G01    6901001  瓶     |G02    6901002  瓶     88001234*****|G03    6901003  袋     |" &
                "折前19.50 折扣2.10|税   9%:  0.41|税  13%:  1.43||", s.Replace(vbCrLf, "|"))
            '无表体行的模板: 整个模板都是表头, 没有表尾
            ClientPara.sCustomPrnTxt1 = "流水号:[流水号]" & vbLf & "应收:[应收金额]"
            ' With no {..} line the whole template is the header. No footer exists, so the footer
            ' method returns Nothing.
            Assert.AreEqual("流水号:1" & vbCrLf & "应收:17.40" & vbCrLf, o.PSetPrintTextByCustom(dtGrid, dtBill, dtCollect, "1", 20D, "", 2.6D))
            ' Printed alone, the header leaves [应收金额] empty, while the full print fills it with
            ' 17.40.
            Assert.AreEqual("流水号:1" & vbCrLf & "应收:" & vbCrLf, o.PSetPrintTextByHeader(dtBill, "1", ""))
            Assert.IsNull(o.PSetPrintTextByFooter(dtGrid, dtBill, dtCollect, 20D))
            '"]" before the first "[" is plain text
            ClientPara.sCustomPrnTxt1 = "注]营业员:[营业员]"
            Assert.AreEqual("注]营业员:Y01张三" & vbCrLf, o.PSetPrintTextByCustom(dtGrid, dtBill, dtCollect, "1", 20D, "", 2.6D))
            'a bill without a memo
            Dim dtNoMemo = dtBill.Copy
            ' The copy's JMemo must allow DBNull before it can be cleared. A null memo then prints
            ' as nothing, both in the full print and in the header.
            dtNoMemo.Columns("JMemo").AllowDBNull = True : dtNoMemo.Rows(0)("JMemo") = DBNull.Value
            ClientPara.sCustomPrnTxt1 = "M[备注]"
            Assert.AreEqual({"M" & vbCrLf, "M" & vbCrLf}, {o.PSetPrintTextByCustom(dtGrid, dtNoMemo, dtCollect, "1", 20D, "", 2.6D), o.PSetPrintTextByHeader(dtNoMemo, "1", "")})
        Finally
            ' Both the template and the line's card id are shared with the other tests, so they
            ' are restored here.
            ClientPara.sCustomPrnTxt1 = sOld : dtGrid.Rows(1)("JSaveCardID") = 0
        End Try
    End Sub

    ''' <summary>
    ''' In format 1, each name prints on its own line, with quantity, price and amount under it at
    ''' 30 columns. Format 2 uses a 40-column line led by the goods code.
    ''' </summary>
    <Test>
    Public Sub ReceiptByHeaderLinesAndEnd()
        Dim o = NewPos()
        Dim s = o.PSetPrintHeaderTxt(1, 1501, "2026-12-15 10:30", "150100001", 1)
        For Each r As DataRow In dtGrid.Rows
            s &= o.PSetPrintEachRowTxt(r, 1)
        Next
        ' Takes the total 17.40, the 20.00 received, 19.50, the change 2.60 and the payments,
        ' which print one line each.
        s &= o.PSetPrintEndTxt(17.4D, 20D, 19.5D, 2.6D, dtCollect)
        ' The Replace drops one run of five single-space lines before comparing. In the expected
        ' text, the two payment lines are followed by an empty line before the change.
        Assert.AreEqual("华联便利店" & vbCrLf & " " & vbCrLf & "机号:1      流水号:150100001" & vbCrLf & "营业员:Y01        收款员:admin" & vbCrLf &
            "2026-12-15 10:30" & vbCrLf & "名称    数量    单价      金额" & vbCrLf & New String("-"c, 30) & vbCrLf &
            "矿泉水" & vbCrLf & "      2.00      2.00      4.00" & vbCrLf & "可乐" & vbCrLf & "      3.00      2.80      8.40" & vbCrLf &
            "康师傅红烧牛肉面" & vbCrLf & "      1.00      5.00      5.00" & vbCrLf & New String("-"c, 30) & vbCrLf & "总计:17.40" & vbCrLf &
            "实收:20.00" & vbCrLf & "储值卡:10.00" & vbCrLf & "现金:10.00" & vbCrLf & vbCrLf & "找零:2.60" & vbCrLf & "谢谢惠顾" & vbCrLf, s.Replace(" " & vbCrLf & " " & vbCrLf & " " & vbCrLf & " " & vbCrLf & " " & vbCrLf, ""))
        '款号格式(40 宽): 款号 数量 原价 现价 金额, 再一行名称
        o = NewPos()
        s = o.PSetPrintHeaderTxt(1, 1501, "2026-12-15 10:30", "150100001", 2)
        StringAssert.EndsWith("款号        数量    原价    现价    金额" & vbCrLf & New String("-"c, 40) & vbCrLf, s)
        ' For the 可乐 line, format 2 prints the code, quantity 3.00, original price 3.50, current
        ' price 2.80 and amount 3 x 2.80 = 8.40, then the name on its own line.
        Assert.AreEqual("G02         3.00    3.50    2.80    8.40" & vbCrLf & "可乐" & vbCrLf, o.PSetPrintEachRowTxt(dtGrid.Rows(1), 2))
    End Sub

    ''' <summary>A table of the given columns (the report queries' shape) and rows.</summary>
    Private Function T(ByVal sCols As String, ByVal ParamArray oRows()() As Object) As DataTable
        ' Each column's type comes from the value at its position in the first row, so every row
        ' must give its values in column order. With no rows every column is String, which the
        ' empty-report case uses.
        Dim dt As New DataTable
        Dim sCol() As String = sCols.Split(","c)
        For i = 0 To sCol.Length - 1
            dt.Columns.Add(sCol(i), If(oRows.Length > 0, oRows(0)(i).GetType, GetType(String)))
        Next
        For Each r In oRows
            dt.Rows.Add(r)
        Next
        Return dt
    End Function

    <Test>
    Public Sub ReportsPrintTheirTotalsToThePort()
        ' Columns a to f only pad the tables so the named columns sit where the report reads them.
        ' Sale totals: 2 + 3 = 5.00 and 4.00 + 8.40 = 12.40.
        ClientPara.iPOSPrnID = 2 'LPT1
        Dim o = NewPos()
        o.PPrintSaleReport(T("JGoodsCode,JGoodsName,a,b,c,d,JGridQty,JGridPrice,e,f,JGridAmt", {"G01", "矿泉水", "", "", "", "", 2D, 2D, "", "", 4D}, {"G02", "可乐", "", "", "", "", 3D, 2.8D, "", "", 8.4D}), "日期:2026-12-15")
        StringAssert.Contains("G02        可乐     " & vbCrLf & "3.00       2.80       8.40" & vbCrLf, Dev("CS_PORT_LPT1"))
        StringAssert.Contains("总数量:5.00" & vbCrLf & "总金额:12.40", Dev("CS_PORT_LPT1"))
        ' 10.00 + 10.00 gives the 合计 of 20.00.
        o.PPrnReliefsReport(T("JClassName,JBillAmt", {"储值卡", 10D}, {"现金", 10D}), "2026-12-15", "admin")
        StringAssert.Contains("现金" & Space(20) & "10.00" & vbCrLf & New String("-"c, 29) & vbCrLf & "合计" & Space(20) & "20.00", Dev("CS_PORT_LPT1"))
        o.PPrintHandleDailyReport(T("JSaleDate,JID,JEmpCode,JHandleName,JBills,JReceivableAmt", {"2026-12-15", 1501, "Y01", "张三", 1, 17.4D}, {"", 0, "", "合计", 1, 17.4D}))
        StringAssert.Contains("2026-12-15 张三" & Space(9) & "17.40" & vbCrLf & New String("-"c, 29) & vbCrLf & "总金额:17.40", Dev("CS_PORT_LPT1"))
        ' The two 10.00 rows add up to 总金额 20.00.
        o.PPrintLocalCollectedData(T("JBillDate,JEmpName,JAmt,JClassName,JSumAmt", {#12/15/2026#, "张三", 10D, "储值卡", 10D}, {#12/15/2026#, "张三", 10D, "现金", 10D}), 61904)
        StringAssert.Contains("       现金           10.00" & vbCrLf & New String("-"c, 29) & vbCrLf & "总金额:20.00", Dev("CS_PORT_LPT1"))
        '空表: 提示没有数据, 不打印
        IO.File.Delete(IO.Path.Combine(sDir, "CS_PORT_LPT1"))
        ' The ModalAnswer exists before the call so it catches the message. The port file was
        ' deleted first, so "" proves the empty table printed nothing.
        Dim oMsg As New ModalAnswer
        o.PPrintSaleReport(T("a"), "日期:2026-12-15")
        StringAssert.Contains("没有要打印的数据", oMsg.sText)
        Assert.AreEqual("", Dev("CS_PORT_LPT1"))
    End Sub

    <Test>
    Public Sub DrawerAndCutCodes()
        ClientPara.iPOSPrnID = 1 : ClientPara.iPOSCashID = 2 : ClientPara.iCutPaper = 2
        Dim o = NewPos()
        o.PPOSPrint(1, "小票" & vbCrLf)
        o.PCutPaper()
        o.POpenCashBox()
        Dim sLog = IO.File.ReadAllText(IO.Path.Combine(sDir, "CS_DEVICE_LOG"))
        ' The 6 is a byte count: two GBK characters of two bytes each, then CR and LF.
        StringAssert.Contains(", 6, ""\xd0\xa1\xc6\xb1\x0d\x0a"")", sLog)
        StringAssert.Contains(", 6, ""\x1dV\x011\x1bi"")", sLog)
        StringAssert.Contains(", 5, ""\x1bp\x002?"")", sLog)
        '端口打印机(7 = COM1 与 LPT1): 切纸码与钱箱码写到端口
        ClientPara.iPOSPrnID = 7 : ClientPara.iCutPaper = 1
        o.PCutPaperLast()
        o.POpenCashBox()
        Assert.AreEqual(ChrW(&H15) & "s" & ChrW(27) & "p" & ChrW(0) & "2?", Dev("CS_PORT_LPT1"))
        Assert.AreEqual(Dev("CS_PORT_LPT1"), Dev("CS_PORT_COM1"))
    End Sub

    <Test>
    Public Sub CustomerDisplayShowsTotalAndChange()
        ' iComID 1 puts the display on COM1. The amounts show without trailing zeros: 17.4 and
        ' 2.6.
        ClientPara.iComID = 1 : ClientPara.iPOSCutomDispID = 2
        Dim o = NewPos()
        o.PSetDispRate()
        o.PDispTotalAmt(17.4D)
        o.PDispClredAmt(2.6D)
        o.PBuyerDisplayCls()
        Assert.AreEqual(ChrW(27) & "@" & ChrW(27) & "QA    欢迎光临" & vbCr & ChrW(27) & "QA总计 17.4" & vbCr & ChrW(27) & "QA找续 2.6" & vbCr & "谢谢惠顾！", Dev("CS_PORT_COM1"))
        '自定义 LED8 (1): 口一直开着, 关闭后不再发送
        IO.File.Delete(IO.Path.Combine(sDir, "CS_PORT_COM1"))
        ' Type 1 keeps the port open between calls until PCloseComByDIYLED8. The 1 sent after
        ' closing must not reach the file, so the file ends with the change.
        ClientPara.iPOSCutomDispID = 1
        o.PSetDispRate()
        o.PDispTotalAmt(0D)
        o.PDispClredAmt(2.6D)
        o.PCloseComByDIYLED8()
        o.PDispTotalAmt(1D)
        Assert.AreEqual(ChrW(27) & "@" & ChrW(12) & ChrW(27) & "s2" & ChrW(27) & "@" & ChrW(12) & ChrW(27) & "s4" & ChrW(27) & "QA2.6" & vbCr, Dev("CS_PORT_COM1"))
    End Sub

    <Test>
    Public Sub CateringVersion110KitchenTicket()
        SystemShare.SystemPara.iVerID = 110
        Dim o = NewPos()
        Dim s = o.PSetPrintHeaderTxt110(2, 8, 1501, "10:30", "1", "", "4", "A12", 2)
        StringAssert.StartsWith("机号:" & ChrW(29) & "!0" & ChrW(3) & "8", s)
        StringAssert.Contains(" 外卖 " & ChrW(28) & "!" & ChrW(0) & vbCrLf & "人数:4  餐台号:", s)
        StringAssert.EndsWith("名称              数量  做法" & vbCrLf & New String("-"c, 30) & vbCrLf, s)
        Dim dt = dtGrid.Copy
        dt.Columns.Add("JCookMethod").DefaultValue = ""
        dt.Rows(1)("JCookMethod") = "少冰"
        ' Only the 可乐 line has a cooking method, which prints in parentheses on a second line. The
        ' name is padded with spaces to a set width before the quantity 3.
        Assert.AreEqual(ChrW(28) & "!" & ChrW(8) & "可乐" & New String(" "c, 21) & ChrW(28) & "!" & ChrW(0) & "  " & ChrW(27) & "!" & ChrW(17) & "3" & ChrW(27) & "!" & ChrW(0) & vbCrLf &
            ChrW(28) & "!" & ChrW(8) & "(少冰)" & ChrW(28) & "!" & ChrW(0) & vbCrLf, o.PSetPrintEachRowTxt110(dt.Rows(1), 2))
        '厨房打印机: 按名称 RAW 打印, 切纸与加粗码同去
        o.PPOSPrint110(1, s, "PDF")
        o.PCutPaper110(3, "PDF")
        Dim sLog = IO.File.ReadAllText(IO.Path.Combine(sDir, "CS_DEVICE_LOG"))
        ' Printing and cutting each open the named printer, so the log holds exactly two opens of
        ' it. The cut with 3 logs a three-byte write.
        Assert.AreEqual(2, Split(sLog, "OpenPrinterW(""PDF"")").Length - 1)
        StringAssert.Contains(", 3, ""\x1bE\x01"")", sLog)
        '端口打印机: 打的是传入的单, 不是上一张
        o.PPOSPrint(7, "旧单")
        ' The file is deleted after the first print, so it can only hold what the second one
        ' writes.
        IO.File.Delete(IO.Path.Combine(sDir, "CS_PORT_LPT1"))
        o.PPOSPrint110(7, "新单", "")
        Assert.AreEqual("新单", Dev("CS_PORT_LPT1"))
    End Sub

End Class
