Imports NUnit.Framework
Imports ClientDataManage

''' <summary>The helpers: dates, amounts in words, year-months, trees, input checks, bill numbers, sums and
''' subtotals, print matrices, captions, the master/detail grid and the report SQL run on MariaDB.</summary>
<TestFixture>
Public Class HelperTests
    Inherits DbFixture

    ''' <summary>
    ''' The JID of the department the setup creates, found as the highest JID right after its
    ''' insert.
    ''' </summary>
    Private iDept As Integer

    ' A department of its own with goods sold in Dec 2030 and Jan 2031, its banks and their bills.
    <OneTimeSetUp>
    Public Sub SalesAndBanks()
        ' Deleting by class code first lets the setup rerun without duplicating the department.
        X("delete from TDepartment where JClassCode='HT9'", "insert into TDepartment (JClassCode,JClassName) values ('HT9','辅助部')")
        iDept = cd.PRunSelectCmd("select max(JID) from TDepartment", True).Tables(0).Rows(0)(0)
        X("delete from TGoods where JGoodsCode like 'HT%'", "insert into TGoods (JGoodsCode,JGoodsName) values ('HT1','衬衫'),('HT2','裤子')")
        ' HT1 is taken as the lowest HT id and HT2 as the next, so g and g + 1 rely on the two
        ' goods getting consecutive ids.
        Dim g = cd.PRunSelectCmd("select min(JID) from TGoods where JGoodsCode like 'HT%'", True).Tables(0).Rows(0)(0)
        ' Each entry is date, goods, quantity and price: HT1 2 × 10 in Dec 2030, HT1 3 × 10 on 5
        ' Jan 2031, and HT2 1 × 7 on 6 Jan 2031, all at cost price 6.
        For Each a In {({"2030-12-15", g, 2, 10}), ({"2031-01-05", g, 3, 10}), ({"2031-01-06", g + 1, 1, 7})}
            ' The line takes max(JID) of TStockIOBill, which ties it to the bill inserted just
            ' before.
            X("insert into TStockIOBill (JBillType,JDeptID,JBillDate) values (1201," & iDept & ",'" & a(0) & "')",
              "insert into TStockIOGrid (JBillID,JGoodsID,JGridQty,JGridPrice,JCostPrice) select max(JID)," & a(1) & "," & a(2) & "," & a(3) & ",6 from TStockIOBill")
        Next
        X("insert into TBank (JDeptID) values (" & iDept & ")")
        Dim b = cd.PRunSelectCmd("select max(JID) from TBank", True).Tables(0).Rows(0)(0)
        ' For January 2031 the bank opens with 1000, takes in 100 and pays out 30 on the 5th, and
        ' on the 9th receives a 40 transfer whose bill is booked to department 1. The stock
        ' history gives the department an opening of 50, 500 in, 300 out and 250 at the end.
        X("insert into TBankAcc (JBankID,JYear,JMonth,JOpenAmt) values (" & b & ",2031,1,1000)",
          "insert into TBankIOBill (JBillDate,JDeptID,JBankID,JOperationType,JBillAmt) values ('2031-01-05'," & iDept & "," & b & ",1,100)",
          "insert into TBankTransBill (JBillDate,JDeptID,JBillType,JCollectBankID,JBillAmt) values ('2031-01-09',1,1506," & b & ",40)",
          "insert into TIncomeExpensesBill (JBillDate,JDeptID,JBillType,JBankID,JBillAmt) values ('2031-01-05'," & iDept & ",1503," & b & ",30)",
          "insert into TStockAccHist (JYear,JMonth,JDeptID,JOpenAmt,JCurrentInAmt,JCurrentOutAmt,JStockAmt) values (2031,1," & iDept & ",50,500,300,250)")
    End Sub

    ''' <summary>
    ''' Each column is name:type, with s for String, i for Integer, d for Date and anything else
    ''' Decimal. Appending ":" guarantees a(1) exists, so an untyped column becomes Decimal. A row
    ''' array shorter than the columns leaves the rest null.
    ''' </summary>
    Private Function T(ByVal sCols As String, ByVal ParamArray oRows()() As Object) As DataTable
        Dim dt As New DataTable
        For Each c In sCols.Split(","c)
            Dim a = (c & ":").Split(":"c)
            dt.Columns.Add(a(0), If(a(1) = "s", GetType(String), If(a(1) = "i", GetType(Integer), If(a(1) = "d", GetType(Date), GetType(Decimal)))))
        Next
        For Each r In oRows
            dt.Rows.Add(r)
        Next
        Return dt
    End Function

    <Test>
    Public Sub BillNumberFollowsTheCounter()
        X("delete from TBillNumber where JDeptID=" & iDept, "insert into TBillNumber (JDeptID,JBillInfoID,JMonthNO,JBillLastNO) values (" & iDept & ",1201,3,41)")
        Dim o As New ClientShare.ClientLogic
        ' Month 03 continues from the stored 41 to 42, padded to six digits, while month 04 has no
        ' counter and starts at 1. An unknown id gives an empty name.
        Assert.AreEqual("000042", o.PAddBillNum(iDept, 1201, "03"))
        Assert.AreEqual("000001", o.PAddBillNum(iDept, 1201, "04"))
        Assert.AreEqual("辅助部", o.PIDtoName(iDept, "TDepartment", "JClassName"))
        Assert.AreEqual("", o.PIDtoName(-5, "TDepartment", "JClassName"))
    End Sub

    <Test>
    Public Sub ColumnSumsAndSubtotals()
        Dim dt = T("JName:s,JQty,JAmt", {"A", 1.234D, 10D}, {"A", DBNull.Value, 5D}, {"B", 2D, 1D}, {"B", 1D, 1D})
        Dim o As New ClientShare.ClientLogic
        ' The DBNull quantity is skipped: 1.234 + 2 + 1 = 4.234.
        Assert.AreEqual(4.234D, o.PSum(dt.DefaultView, "JQty"))
        Dim rc As New ClientShare.RowColumn
        ' Rows are grouped by tax rate and their amounts summed: 113 + 100 = 213 for 0.13.
        Dim g = rc.PGroupByDataTable1(T("JTaxRate,JGridAmt", {0.13D, 113D}, {0.06D, 10D}, {0.13D, 100D}), "JTaxRate", "JGridAmt")
        Assert.AreEqual(213D, g.Select("JTaxRate = 0.13")(0)("JGridAmt"))
        Dim ds As New DataSet : ds.Tables.Add(dt.Copy)
        ' A 合计 row is appended after the four rows and rounded to the given formats: quantity
        ' 4.234 becomes 4.23, and the amount is 10 + 5 + 1 + 1 = 17.
        rc.PColumnSum(ds, "JName", "0.00", "0.00")
        Assert.AreEqual({"合计", 4.23D, 17D}, ds.Tables(0).Rows(4).ItemArray)
        ' A 小计 row goes in after the A group, at index 2. Its quantity is 1.234 because the null
        ' is ignored, and its amount is 10 + 5 = 15.
        rc.PSubSumByColumn(dt, "JName")
        Assert.AreEqual({"小计", 1.234D, 15D}, dt.Rows(2).ItemArray)
        Dim dtEmpty = T("JName:s,JQty")
        ds = New DataSet : ds.Tables.Add(dtEmpty)
        ' A table with no rows still gets a total row, with 0 in each sum.
        rc.PColumnSum(ds, "JName", "0.00", "0.00")
        Assert.AreEqual({"合计", 0D}, dtEmpty.Rows(0).ItemArray)
        ' Empty group keys make groups of their own; only PSubSumByColumn2 closes the last group.
        For Each bSecond In {False, True}
            ' The keys run null, A, null, null. PSubSumByColumn closes the groups {1} and {2}
            ' only, while PSubSumByColumn2 also closes the trailing null group with 3 + 4 = 7.
            Dim dtNull = T("JName:s,JQty", {DBNull.Value, 1D}, {"A", 2D}, {DBNull.Value, 3D}, {DBNull.Value, 4D})
            If bSecond Then rc.PSubSumByColumn2(dtNull, "JName") Else rc.PSubSumByColumn(dtNull, "JName")
            Assert.AreEqual(If(bSecond, {1D, 2D, 7D}, {1D, 2D}), dtNull.Select("JName = '小计'").Select(Function(r) r("JQty")).ToArray())
        Next
    End Sub

    <Test>
    Public Sub GoodsLedgerMonthSubtotalsCrossTheYear()
        Dim dt = T("JBillDate:d,JSummary:s,JCurrentInQty,JCurrentInAmt,JCurrentInPrice,JCurrentOutQty,JCurrentOutAmt,JCurrentOutPrice,JStockQty,JStockPrice,JStockAmt")
        ' The opening row holds 10 at price 10 (amount 100). December adds 30 for 500 and takes
        ' out 25; January adds 10 for 200. The last row is the total.
        dt.Rows.Add(DBNull.Value, "期初", 0, 0, 0, 0, 0, 0, 10, 10, 100)
        dt.Rows.Add(#12/5/2030#, "进", 30, 500)
        dt.Rows.Add(#12/20/2030#, "出", DBNull.Value, DBNull.Value, DBNull.Value, 25)
        dt.Rows.Add(#1/10/2031#, "进", 10, 200)
        dt.Rows.Add(DBNull.Value, "合计")
        Dim ds As New DataSet : ds.Tables.Add(dt)
        ' Only December has a stored stock price (16); January has none.
        Dim dsPrice As New DataSet : dsPrice.Tables.Add(T("JYearMonth,JStockPrice", {203012, 16}))
        Dim rc As New ClientShare.RowColumn
        ' Two month subtotals go in, one before the January row and one before the total, which
        ' makes seven rows.
        rc.PAddGoodsListAllMonthsRowSubSum(ds, dsPrice, "JBillDate", 203012, 203101, "0.00", "0.00")
        Assert.AreEqual(7, dt.Rows.Count)
        ' December stock is 10 + 30 − 25 = 15 units, valued at the stored 16 = 240. The out amount
        ' is what balances: 100 + 500 − 240 = 360.
        Assert.AreEqual({"本月小计", 15D, 240D, 360D}, {dt.Rows(3)("JSummary"), dt.Rows(3)("JStockQty"), dt.Rows(3)("JStockAmt"), dt.Rows(3)("JCurrentOutAmt")})
        ' January stock is 15 + 10 = 25 units worth 240 + 200 = 440. With no stored price, the
        ' price is 440 / 25 = 17.6, and nothing went out.
        Assert.AreEqual({25D, 17.6D, 440D, 0D}, {dt.Rows(5)("JStockQty"), dt.Rows(5)("JStockPrice"), dt.Rows(5)("JStockAmt"), dt.Rows(5)("JCurrentOutAmt")})
    End Sub

    <Test>
    Public Sub MonthlyGroupBySqlGivesEachMonthsTotals()
        ' The SQL makes one quantity and amount column pair per month in the range, named after
        ' the yyyymm value.
        Dim s = New ClientShare.CreateSqlCommand().PGetGroupByTableSqlText("VSaleAnalyse", "JGoodsID,JGoodsCode,JGoodsName", "JGoodsID,JSaleQty,JSaleAmt", " and JDeptID=" & iDept, 203012, 203101)
        Dim dt = cd.PRunSelectCmd(s, True).Tables(0)
        Assert.AreEqual(2, dt.Rows.Count)
        ' HT1 sold 2 × 10 in December and 3 × 10 in January. HT2 sold nothing in December, so it
        ' gets 0 there and not null.
        Assert.AreEqual({"HT1", 2D, 20D, 3D, 30D}, {dt.Rows(0)("JGoodsCode"), dt.Rows(0)("JQty203012"), dt.Rows(0)("JAmt203012"), dt.Rows(0)("JQty203101"), dt.Rows(0)("JAmt203101")})
        Assert.AreEqual({"HT2", 0D, 7D}, {dt.Rows(1)("JGoodsCode"), dt.Rows(1)("JAmt203012"), dt.Rows(1)("JAmt203101")})
        ' The daily form names its columns by yyyymmdd: HT1 sold 3 on the 5th and HT2 sold 1 on
        ' the 6th, with zeros elsewhere.
        s = New ClientShare.CreateSqlCommand().PGetGroupByTableByDateSqlText("VSaleAnalyse", "JGoodsID,JGoodsCode", "JGoodsID,JSaleQty", " and JDeptID=" & iDept, 20310105, 20310106)
        dt = cd.PRunSelectCmd(s, True).Tables(0)
        Assert.AreEqual({3D, 0D, 0D, 1D}, {dt.Rows(0)("JQty20310105"), dt.Rows(0)("JQty20310106"), dt.Rows(1)("JQty20310105"), dt.Rows(1)("JQty20310106")})
        s = New ClientShare.CreateSqlCommand().PGetGroupByTableByDateSqlText("VSaleAnalyse", "JGoodsID,JGoodsCode", "JGoodsID,JSaleQty", " and JDeptID=" & iDept, 20301231, 20310101)
        ' A range that crosses the year end gives exactly two day columns, so days are stepped as
        ' dates and not as numbers from 20301231 up to 20310101.
        Assert.AreEqual({"JGoodsID", "JGoodsCode", "JQty20301231", "JQty20310101"}, cd.PRunSelectCmd(s, True).Tables(0).Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
    End Sub

    <Test>
    Public Sub FundDailyReportAndDeptAnalysisRunOnTheirWorkTables()
        Dim o As New ClientShare.CreateSqlCommand
        ' On 5 Jan the department's bank took in 100 and paid 30.
        Dim dt = cd.PRunSelectCmd(o.PGetFundDailyReport_Current("TmpHelperFund", " where JBillDate between '2031-01-01' and '2031-01-31'", " where JID=" & iDept), True).Tables(0)
        Assert.AreEqual({"2031-01-05", 100D, 30D}, {dt.Rows(0)("JBillDate"), dt.Rows(0)("JCurrentInAmt"), dt.Rows(0)("JCurrentOutAmt")})
        dt = cd.PRunSelectCmd(o.PGetFundDailyReport_Open("TmpHelperFund", "2031-01-10", "2031-01-31", " where JID=" & iDept), True).Tables(0)
        ' The opening on the 10th is 1000 + 100 − 30 + 40 = 1110. The 40 transfer counts because
        ' its collecting bank belongs to this department, even though the bill is booked to
        ' department 1.
        Assert.AreEqual(1110D, dt.Rows(0)("JOpenAmt"))
        dt = cd.PRunSelectCmd(o.PGetDeptManageAnalyseSqlText("TmpHelperStock", " where JYear*100+JMonth between 203101 and 203101", " where TDepartment.JID=" & iDept, 203101), True).Tables(0)
        ' January sales are 30 + 7 = 37 at cost 6 × (3 + 1) = 24, which leaves a gross profit of
        ' 13. The opening, closing and stock-in figures come from the history row.
        Assert.AreEqual({37D, 13D, 50D, 250D, 500D}, {dt.Rows(0)("JSaleAmt"), dt.Rows(0)("JGPAmt"), dt.Rows(0)("JOpenAmt"), dt.Rows(0)("JStockAmt"), dt.Rows(0)("JStockInAmt")})
        ' The named work tables must be gone from the schema once the queries have run.
        Assert.AreEqual(0, cd.PRunSelectCmd("select count(*) from information_schema.TABLES where TABLE_SCHEMA=database() and TABLE_NAME like 'tmphelper%'", True).Tables(0).Rows(0)(0))
    End Sub

    <Test>
    Public Sub ColourSizeMatrixOfABillsPrintRows()
        ' The shirt line is 3 at 3.33 for 10; the hat line has no attribute rows.
        Dim oBill = T("JGoodsID,JGoodsName:s,JUnit:s,JGridQty,JGridPrice,JDiscRate,JGridAmt", {1, "衬衫", "件", 3, 3.33D, 1, 10D}, {2, "帽子", "顶", 2, 5, 1, 10D})
        Dim oAtt = T("JGoodsID,JAuxAttID1,JClassCode1:s,JClassName1:s,JAuxAttID2,JClassCode2:s,JAuxQty", {1, 11, "R", "红", 21, "S", 1}, {1, 11, "R", "红", 22, "M", 1}, {1, 12, "W", "白", 21, "S", 1})
        ' Lines are split per goods and first attribute (colour), and each second attribute (size)
        ' gets its own JGridQty_<id> column.
        Dim dt = New ClientShare.RowColumn().PAddAttWithBill(oBill, oAtt, 0)
        Assert.AreEqual(3, dt.Rows.Count)
        ' Red has one S and one M, so 2 × 3.33 = 6.66.
        Assert.AreEqual({"红", 1D, 1D, 2D, 6.66D}, {dt.Rows(0)("JClassName1"), dt.Rows(0)("JGridQty_21"), dt.Rows(0)("JGridQty_22"), dt.Rows(0)("JGridQty"), dt.Rows(0)("JGridAmt")})
        ' White takes the remainder, 10 − 6.66 = 3.34 and not 3.33, so the colour rows add back to
        ' the line's 10.
        Assert.AreEqual({"白", 1D, DBNull.Value, 3.34D}, {dt.Rows(1)("JClassName1"), dt.Rows(1)("JGridQty_21"), dt.Rows(1)("JGridQty_22"), dt.Rows(1)("JGridAmt")})
        ' A line with no attribute rows is kept once, with 0 as its first attribute id.
        Assert.AreEqual({0, "帽子", 2D}, {dt.Rows(2)("JAuxAttID1"), dt.Rows(2)("JGoodsName"), dt.Rows(2)("JGridQty")})
    End Sub

    <Test>
    Public Sub HeaderCaptionsFromFieldNames()
        Dim o As New ClientShare.Header
        Assert.AreEqual("货品编码", o.HeaderEToC("JGoodsCode", 0))
        ' An unknown field name comes back as it is.
        Assert.AreEqual("JNoSuchField", o.HeaderEToC("JNoSuchField", 0))
        Dim g As New C1.Win.C1FlexGrid.C1FlexGrid
        Using f As New Form
            f.Controls.Add(g) : f.Show()
            g.DataSource = T("JGoodsCode:s,JOpenQty,JOpenAmt")
            o.PHeaderCenterEtoC(g, 2, 3)
            ' The top header row gives both JOpenQty and JOpenAmt the caption 期初, with 数量 and 金额
            ' beneath. JGoodsCode repeats its caption in both rows.
            Assert.AreEqual({"货品编码", "期初", "期初", "货品编码", "数量", "金额"}, {g(0, 1), g(0, 2), g(0, 3), g(1, 1), g(1, 2), g(1, 3)})
        End Using
    End Sub

    <Test>
    Public Sub MasterRowOpensItsDetailRows()
        Dim ds As New DataSet
        ' Bill B01 has two detail lines and B02 has none.
        ds.Tables.Add(T("JID,JBillCode:s,JBillAmt", {1, "B01", 30}, {2, "B02", 0}))
        ds.Tables.Add(T("JBillID,JGoodsName:s,JGridQty", {1, "衬衫", 2}, {1, "裤子", 1}))
        Dim gMaster As New C1.Win.C1FlexGrid.C1FlexGrid With {.Dock = DockStyle.Fill}, gDetail As New C1.Win.C1FlexGrid.C1FlexGrid
        Using f As New Form
            f.Controls.Add(gMaster) : f.Show()
            Dim o As New ClientShare.MasterDetail(gMaster, gDetail) With {.MasterDataTable = ds.Tables(0), .DetailDataTable = ds.Tables(1),
                .ParentCol = ds.Tables(0).Columns("JID"), .ChildCol = ds.Tables(1).Columns("JBillID"), .iFunID = 1201}
            o.PMasterDetailGird()
            Application.DoEvents()
            Dim oClick = GetType(DataGridView).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            ' a bill without lines, then a cell off the icon column, open nothing; the first bill's icon opens its lines
            For Each r In {gMaster.GetCellDisplayRectangle(-1, 1, False), gMaster.GetCellDisplayRectangle(1, 0, False), gMaster.GetCellDisplayRectangle(-1, 0, False)}
                Assert.IsFalse(gDetail.Visible)
                oClick.Invoke(gMaster, {New MouseEventArgs(MouseButtons.Left, 1, r.X + 2, r.Y + 2, 0)})
            Next
            Assert.IsTrue(gDetail.Visible)
            ' The detail grid's three rows are its header plus B01's two lines, in the order they
            ' were added.
            Assert.AreEqual({3, "裤子"}, {gDetail.Rows.Count, gDetail(2, "JGoodsName")})
            o.PRemoveEvent()
        End Using
    End Sub

    <Test>
    Public Sub LevelReportRollsRowsUpTheTree()
        ' 服装 (1) holds 上衣 (2), which holds 衬衫 (4), while 食品 (3) is a second root. Data rows sit in
        ' classes 3 and 2.
        Dim oTree = T("JID,JParentID,JClassName:s", {1, 0, "服装"}, {2, 1, "上衣"}, {3, 0, "食品"}, {4, 2, "衬衫"})
        Dim ds As New DataSet : ds.Tables.Add(T("JClassID:i,JAmt", {3, 5}, {2, 10}))
        ' The returned 2 is the depth of the deepest class that has data. 衬衫 has none, so there is
        ' no third name column.
        Assert.AreEqual(2, New ClientShare.TreeRelation().PLevelReport(ds, oTree, "JClassID", "JClassName", 0, ""))
        Dim dt = ds.Tables(0)
        Assert.IsFalse(dt.Columns.Contains("JClassName_3"))
        ' The rows come back with the 服装 › 上衣 row first, although it was added second.
        Assert.AreEqual({"服装", "上衣", 10D}, {dt.Rows(0)("JClassName_1"), dt.Rows(0)("JClassName_2"), dt.Rows(0)("JAmt")})
        Assert.AreEqual({"食品", DBNull.Value}, {dt.Rows(1)("JClassName_1"), dt.Rows(1)("JClassName_2")})
    End Sub

    <Test>
    Public Sub LastDateInMonthKnowsLeapYearsAndMovesOn()
        Dim o As New ClientShare.DateFormat
        ' An empty format gives yyyy-MM-dd, and February 2024 ends on the 29th.
        Assert.AreEqual("2024-02-29", o.PLastDateInMonth(2024, 2, ""))
        ' The extra day argument moves one day past the month end, from 28 Feb 2023 to 1 Mar.
        Assert.AreEqual("2023/03/01", o.PLastDateInMonth(2023, 2, 1, "yyyy/MM/dd"))
        ' −1 day from 1 Jan 2024 falls back into the previous year.
        Assert.AreEqual("2023-12-31", o.PGetDate(2024, 1, 1, -1, ""))
    End Sub

    <Test>
    Public Sub AmountInChineseCapitals()
        Dim o As New ClientShare.Transition
        Assert.AreEqual("壹拾万元整", o.PTransDecimalToChn(100000D))
        Assert.AreEqual("壹拾贰元零伍分", o.PTransDecimalToChn(12.05D))
        ' Negative amounts get 负 in front, and the zero in 1003 is read as a single 零.
        Assert.AreEqual("负壹仟零叁元叁角整", o.PTransDecimalToChn(-1003.3D))
        Assert.AreEqual("零元整", o.PTransDecimalToChn(0D))
        Assert.AreEqual("零元伍角整", o.PTransDecimalToChn(0.5D))
    End Sub

    <Test>
    Public Sub YearMonthArithmeticCrossesYears()
        Dim o As New ClientShare.Transition
        ' Adding 3 months to 202311 runs through December into 202402, and the balance between the
        ' two is 3 months.
        Assert.AreEqual(202402, o.PComputeLastYM(202311, 3))
        Assert.AreEqual(202312, o.PComputeLastYM(202311, 1))
        Assert.AreEqual(3, o.PComputeYMBalance(202311, 202402))
        ' Letters count like spreadsheet columns: 26 is Z, so 52 is AZ.
        Assert.AreEqual("AZ", o.PTransNumToABC(52))
    End Sub

    <Test>
    Public Sub TreeIDsByLevel()
        Dim dt As New DataTable
        dt.Columns.Add("JID", GetType(Integer))
        dt.Columns.Add("JParentID", GetType(Integer))
        ' 1 and 5 are roots. 1 holds 2 and 4, and 2 holds 3.
        For Each a In {({1, 0}), ({2, 1}), ({3, 2}), ({4, 1}), ({5, 0})}
            dt.Rows.Add(a(0), a(1))
        Next
        Dim o As New ClientShare.TreeRelation
        Assert.AreEqual("0,1,5", o.PTreeID(dt, 0, 0))
        Assert.AreEqual("1,2,4", o.PTreeID(dt, 1, 1))
        Assert.AreEqual("1,2,3,4", o.PTreeID(dt, 1, 2))
        Assert.AreEqual("3,4", o.PTreeID(dt, 1, 3))
        Assert.AreEqual("2,3", o.PGetAccIDbyLevel(dt, 2, 2, 3))
    End Sub

    <Test>
    Public Sub InputChecks()
        Dim o As New ClientShare.DataAnalyse
        Assert.IsTrue(o.PIsMonth("12"))
        Assert.IsFalse(o.PIsMonth("13"))
        Assert.IsFalse(o.PIsMonth("x"))
        ' "0" is refused, so PIsNumber accepts more than digits alone.
        Assert.IsFalse(o.PIsNumber("0"))
    End Sub

    <Test>
    Public Sub GoodsRowsBecomeBillLinesAndCodesAreChecked()
        Dim o As New ClientShare.ClientLogic
        X("insert into TBrand (JClassName) values ('辅助牌')")
        Dim iBrand = cd.PRunSelectCmd("select max(JID) from TBrand", True).Tables(0).Rows(0)(0)
        ' JBrandID points at the brand inserted just above, so its name can be looked up.
        Dim oGoods = T("JID:i,JGoodsCode:s,JGoodsName:s,JModel:s,JUnit:s,JBarCode:s,JSale3Price,JPointSalePrice,JBrandID:i", {7, "G7", "衬衫", "L", "件", "697", 9, 10, iBrand})
        Dim oLine = T("JGoodsID:i,JGoodsCode:s,JGoodsName:s,JModel:s,JUnit:s,JBarCode:s,JSale3Price,JGridQty,JPointSalePrice,JPointSaleAmt,JBrandName:s,JSuitID:i")
        Dim r = oLine.NewRow : r("JGridQty") = 3
        o.PGoodsRowToRowBarCode(r, oGoods.Rows(0), 0)
        ' The line's preset quantity 3 is kept, so the point-sale amount is 3 × 10 = 30, and the
        ' brand name is filled in from TBrand.
        Assert.AreEqual({7, "衬衫", "697", 30D, "辅助牌"}, {r("JGoodsID"), r("JGoodsName"), r("JBarCode"), r("JPointSaleAmt"), r("JBrandName")})
        r = oLine.NewRow
        o.PGoodsRowToRow(r, oGoods.Rows(0), 0, 4)
        ' This copy sets the suit id from its last argument and a quantity of 1.
        Assert.AreEqual({7, "G7", 4, 1D}, {r("JGoodsID"), r("JGoodsCode"), r("JSuitID"), r("JGridQty")})
        oLine.Rows.Add(r) : oLine.Rows.Add(oLine.NewRow) : oLine.Rows.Add(oLine.NewRow)
        ' After AcceptChanges the code g8 is a changed value. The search for G8 still finds row 2,
        ' so the match ignores case.
        oLine.AcceptChanges() : oLine.Rows(2)("JGoodsCode") = "g8"
        Dim ds As New DataSet : ds.Tables.Add(oLine)
        ' The view overload searches from the given start row, and rows 0 and 2 both reach the
        ' match at 2. An absent code gives −1.
        Assert.AreEqual({2, -1, 2, -1}, {o.PChkUniqueCode(ds, "JGoodsCode", "G8"), o.PChkUniqueCode(ds, "JGoodsCode", "G9"),
            o.PChkUniqueCode(oLine.DefaultView, "JGoodsCode", "G8", 0), o.PChkUniqueCode(oLine.DefaultView, "JGoodsCode", "G8", 2)})
        oLine.Rows(2).Delete()
        ' A deleted row no longer counts as a match.
        Assert.AreEqual(-1, o.PChkUniqueCode(ds, "JGoodsCode", "G8"))
        Dim sLeave = "x"
        ClientShare.ClientLogic.PChkDataColNull(ds, Nothing, sLeave, 1)
        ' Row 1's nulls are filled with "" for strings and 0 for numbers, and the ByRef sLeave is
        ' set to "".
        Assert.AreEqual({"", 0D, ""}, {oLine.Rows(1)("JGoodsName"), oLine.Rows(1)("JGridQty"), sLeave})
        Dim s1 = "AB0123", s2 = ""
        ' The trailing digits are split off into s2, leading zero included, and s1 keeps the rest.
        Assert.IsTrue(o.PGetRightNumber(s1, s2))
        Assert.AreEqual({"AB", "0123"}, {s1, s2})
    End Sub

    <Test>
    Public Sub GarmentEditionsCallColourAndSizeByTheirOwnNames()
        Dim iVer = SystemShare.SystemPara.iVerID
        Dim p As New Panel, l As New Label With {.Text = "颜色："}, cb As New ComboBox, tv As New TreeView
        cb.Items.AddRange({"颜色+尺码", "尺码"})
        tv.Nodes.Add("全部").Nodes.Add("尺码组")
        p.Controls.AddRange({l, cb, tv})
        Dim ds As New DataSet : ds.Tables.Add(T("JSystemName:s,JCustomName:s", {"JColorName", "颜色名称"}, {"JGoodsName", "品名"}))
        Try
            ' Edition 50 leaves the label as it is. The garment edition renames 颜色 to 花色 and 尺码 to
            ' 规格 in labels, combo items and tree nodes alike, and the joined item gains spaces
            ' around the +.
            SystemShare.SystemPara.iVerID = 50
            ClientShare.ClientLogic.PCustomField(p, "花色", "规格")
            Assert.AreEqual("颜色：", l.Text)
            SystemShare.SystemPara.iVerID = SystemShare.ED_Ver.Ver_Garment
            ClientShare.ClientLogic.PCustomField(p, "花色", "规格")
            Assert.AreEqual({"花色：", "花色 + 规格", "规格", "规格组"}, {l.Text, cb.Items(0), cb.Items(1), tv.Nodes(0).Nodes(0).Text})
            ClientPara.sColor = "花色"
            ' The system name JColorName gets its 颜色 replaced by ClientPara.sColor, while 品名 is
            ' left alone.
            ClientShare.ClientLogic.PSetCustomField(ds, True)
            Assert.AreEqual({"花色名称", "品名"}, {ds.Tables(0).Rows(0)("JCustomName"), ds.Tables(0).Rows(1)("JCustomName")})
        Finally
            ' Both shared settings are put back even when an assert fails.
            SystemShare.SystemPara.iVerID = iVer : ClientPara.sColor = "颜色"
        End Try
    End Sub

    <Test>
    Public Sub HostXmlFilesAreWrittenMergedAndFiltered()
        Dim o As New ClientShare.ClientLogic, oDir As New ClientShare.DirFile
        Dim sName = "HelperTests.xml", sPath = oDir.PGetAppPath & "\" & sName
        Dim dt = T("JID:i,JName:s", {1, "甲"}, {2, "乙"})
        ' The primary key on JID lets the update match rows: row 2 is changed and row 3 is new.
        dt.TableName = "TSet" : dt.PrimaryKey = {dt.Columns(0)}
        Dim ds As New DataSet : ds.Tables.Add(dt)
        Try
            o.PWriteToHostXml(sPath, ds)
            dt.Rows(1)("JName") = "丙" : dt.Rows.Add(3, "丁")
            Assert.IsTrue(o.PUpdateSrvXml(sPath, ds))
            ' The read takes only the file name and finds it in the application folder, and the
            ' filter keeps JID 2 and 3 with their new values.
            Dim dsRead = ClientShare.ClientLogic.PSelectFromHostXml(sName, "JID > 1")
            Assert.AreEqual({"丙", "丁"}, dsRead.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r("JName")).ToArray)
        Finally
            oDir.PKillExistFile(sPath)
        End Try
        Assert.IsFalse(IO.File.Exists(sPath))
        ' A second delete of a missing file must not throw.
        oDir.PKillExistFile(sPath)
    End Sub

    <Test>
    Public Sub ConditionPanelsLayOutTheirVisibleControls()
        ' Layout starts at (10, 5) and steps 100 across and 30 down.
        Dim p As New Panel, o As New ClientShare.ControlFix With {.x = 10, .y = 5, .ixRemove = 100, .iyRemove = 30}
        Dim c = Enumerable.Range(0, 4).Select(Function(i) New RadioButton With {.Name = "rb" & i, .Height = 20}).ToArray
        Using f As New Form
            p.Controls.AddRange(c) : f.Controls.Add(p) : f.Show()
            c(2).Checked = True
            ' c(1) is hidden, so laying out two per row places c0 and c2 side by side and c3 on
            ' the next row at y = 5 + 30 = 35.
            o.PSingleDisplay(c(1), False)
            Assert.AreEqual(4, o.PAutoDispose(p, 2))
            Assert.AreEqual({New Point(10, 5), New Point(110, 5), New Point(10, 35)}, {c(0).Location, c(2).Location, c(3).Location})
            o.PGetHightOfContainer(p, 7)
            ' The height is the last row's top 35, plus the control height 20, plus the 7 passed
            ' in: 62.
            Assert.AreEqual(62, p.Height)
            Assert.AreEqual("rb2", o.PGetTrueRadioButtonName(p))
            o.PHideAllControlsOfContainer(p)
            ' After every control is hidden the returned count changes from 4 to 1.
            Assert.AreEqual(1, o.PAutoDispose(p, 2))
        End Using
    End Sub

    <Test>
    Public Sub NumberBoxesRefuseWrongInput()
        Dim o As New ClientShare.TextLimit, txt As New TextBox With {.Text = "13"}
        Dim m As New ModalAnswer
        o.PAskForMonth(txt)
        ' 13 is not a month, so the prompt's text names 月.
        StringAssert.Contains("月", m.sText)
        txt.Text = "-1"
        m = New ModalAnswer
        ' −1 is refused under limit 1 and the box is reset to "0", which then passes with limit 0.
        Assert.IsFalse(o.PAskForDecimal(txt, 1))
        Assert.AreEqual("0", txt.Text)
        Assert.IsTrue(o.PAskForDecimal(txt, 0))
        txt.Text = "1.5"
        Dim e As New KeyPressEventArgs("."c)
        o.PDecimalLimit(txt, e)
        ' A second decimal point in 1.5 is swallowed, while a digit goes through.
        Assert.IsTrue(e.Handled)
        e = New KeyPressEventArgs("7"c)
        o.PDecimalLimit(txt, e)
        Assert.IsFalse(e.Handled)
    End Sub

End Class
