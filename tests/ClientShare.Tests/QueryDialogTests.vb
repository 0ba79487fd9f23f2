Imports System.Reflection
Imports NUnit.Framework
Imports ClientDataManage
Imports ClientShare

''' <summary>The query-condition dialogs (C1 bill, C2 report, D5 member points), filled as a user would.</summary>
<TestFixture>
Public Class QueryDialogTests
    Inherits DbFixture

    Private Shared Function C(ByVal f As Form, ByVal sName As String) As Control
        ' Searches nested controls and takes the first match. A missing name throws.
        Return f.Controls.Find(sName, True)(0)
    End Function

    ' types into a box and leaves it
    Private Shared Sub Fill(ByVal f As Form, ByVal sName As String, ByVal sText As String)
        Dim o As Control = C(f, sName)
        o.Text = sText
        ' Setting Text alone raises no Leave. Calling the protected Control.OnLeave through
        ' reflection raises it, so the box looks up the typed code as if the user tabbed away.
        GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, {EventArgs.Empty})
    End Sub

    ' answers every message box with Yes until stopped, keeping their texts
    Private Shared Function Answering(ByVal sTexts As List(Of String)) As Timer
        ' Every 50 ms, the first open modal form with no result yet is answered Yes, which closes
        ' it, and the join of its private string fields is kept as its text. Ticks arrive only
        ' while a message loop runs, such as a modal box's own loop or DoEvents. The caller must
        ' Stop the timer.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim o = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Modal)
                               If o IsNot Nothing AndAlso o.DialogResult = DialogResult.None Then sTexts.Add(String.Join("", o.GetType.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) x.GetValue(o)))) : o.DialogResult = DialogResult.Yes
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Sub Ok(ByVal f As Form)
        CType(C(f, "btnPOk"), Button).PerformClick()
    End Sub

    ' the bills of sTable the dialog's where clause selects
    Private Function Bills(ByVal sTable As String, ByVal f As TSBillQueryConditionForm, Optional ByVal sCol As String = "JBillCode") As String
        ' sSelectCondition(0) is appended right after the table name, so it carries its own where.
        ' A null DataSet means the statement failed, and the condition then shows in the assertion
        ' message.
        Dim ds = cd.PRunSelectCmd("select " & sCol & " from " & sTable & " " & f.sSelectCondition(0) & " order by " & sCol, True)
        Assert.IsNotNull(ds, f.sSelectCondition(0))
        Return String.Join(",", ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
    End Function

    Private Shared Function Bill(ByVal iID As Integer, ByVal sFrom As String, ByVal sTo As String) As TSBillQueryConditionForm
        Dim f As New TSBillQueryConditionForm With {.iBillFunctionID = iID}
        ' Show runs the form's loading first, so the dates set after it are the ones the pickers
        ' hold when OK is pressed.
        f.Show()
        CType(C(f, "dtpJBillDate1"), DateTimePicker).Value = CDate(sFrom)
        CType(C(f, "dtpJBillDate2"), DateTimePicker).Value = CDate(sTo)
        Return f
    End Function

    <Test>
    Public Sub PurchaseBillQuery()
        ' Of the six bills only P1 meets every condition. P2 has no line with the goods, P3 the
        ' other supplier, P4 falls outside the date range, P5 is another bill type, and P6 has
        ' JUseID -1 and no line.
        X("delete from TStockIOBill where JID between 11951 and 11959", "delete from TStockIOGrid where JID between 11951 and 11959",
          "delete from TSupClient where JID in (11951,11952)", "delete from TGoods where JID=11951",
          "insert into TSupClient (JID,JSupClientCode,JSupClientName,JFunctionID) values (11951,'QS951','供一',30800),(11952,'QS952','供二',30800)",
          "insert into TSupplyDept (JSupplyID,JDeptID) values (11951,1),(11952,1)",
          "insert into TGoods (JID,JGoodsCode,JGoodsName) values (11951,'QG951','货一')",
          "insert into TStockIOBill (JID,JBillCode,JBillType,JDeptID,JSupClientID,JBillDate) values (11951,'P1',1101,1,11951,'2026-03-05'),(11952,'P2',1101,1,11951,'2026-03-06')," &
          "(11953,'P3',1101,1,11952,'2026-03-05'),(11954,'P4',1101,1,11951,'2026-04-01'),(11955,'P5',1201,1,11951,'2026-03-05'),(11956,'P6',1101,1,11951,'2026-03-07')",
          "update TStockIOBill set JUseID=-1 where JID=11956",
          "insert into TStockIOGrid (JID,JBillID,JGoodsID) values (11951,11951,11951),(11952,11953,11951),(11953,11954,11951)")
        Dim f = Bill(1101, "2026-03-01", "2026-03-31")
        Fill(f, "idxJDeptID", "01")
        Fill(f, "idxJSupClientID", "QS951")
        Fill(f, "idxJGoodsID2", "QG951")
        ' a card code typed, then cleared, leaves no card condition
        Fill(f, "txtJCardCode", "88")
        ' The result still selects P1 alone, so clearing the box leaves no card condition.
        Fill(f, "txtJCardCode", "")
        Ok(f)
        Assert.IsTrue(f.bIsCarryOut)
        Assert.AreEqual("P1", Bills("TStockIOBill", f), f.sSelectCondition(0))
    End Sub

    <Test>
    Public Sub WrongCodeLeavesTheNextBoxAndItsCondition()
        ' Cleanup runs before and after, so rows from a failed run do not linger.
        Dim sClean = {"delete from TStockIOBill where JID between 11941 and 11949", "delete from TSupplyDept where JSupplyID in (11941,11942)", "delete from TSupClient where JID in (11941,11942)"}
        X(sClean)
        X("insert into TSupClient (JID,JSupClientCode,JSupClientName,JFunctionID) values (11941,'QS941','供甲',30800),(11942,'QS942','供乙',30800)",
          "insert into TSupplyDept (JSupplyID,JDeptID) values (11941,1),(11942,1)",
          "insert into TStockIOBill (JID,JBillCode,JBillType,JDeptID,JSupClientID,JBillDate) values (11941,'W1',1101,1,11941,'2026-03-05'),(11942,'W2',1101,1,11942,'2026-03-05')")
        Dim f = Bill(1101, "2026-03-01", "2026-03-31")
        Fill(f, "idxJDeptID", "01")
        Fill(f, "idxJSupClientID", "QS941")
        ' a wrong 经办人 code, then Tab on to the next box (供应商), as a user does
        C(f, "idxJHandleID").Focus()
        ' Focus moves from the handle box to the supplier box while Answering clicks through.
        ' Exactly one message comes up, the supplier box keeps its name, and the result still
        ' selects W1 alone.
        C(f, "idxJHandleID").Text = "QE-NONE"
        Dim sTexts As New List(Of String)
        Dim t = Answering(sTexts)
        C(f, "idxJSupClientID").Focus()
        Application.DoEvents()
        t.Stop()
        Assert.AreEqual(1, sTexts.Count, String.Join("|", sTexts))
        Assert.AreEqual("供甲", C(f, "idxJSupClientID").Text)
        Ok(f)
        Assert.AreEqual("W1", Bills("TStockIOBill", f), f.sSelectCondition(0))
        X(sClean)
    End Sub

    <Test>
    Public Sub StockBillQuery()
        ' T1 is the only bill in the chosen store and month. T2 uses store 1, and T3 falls outside
        ' the range.
        X("delete from TStockIOBill where JID between 11961 and 11969", "delete from TStock where JID=11961",
          "insert into TStock (JID,JClassCode,JClassName,JDeptID) values (11961,'QK961','二仓',1)",
          "insert into TStockIOBill (JID,JBillCode,JBillType,JDeptID,JStockID,JBillDate) values (11961,'T1',1401,1,11961,'2026-05-02'),(11962,'T2',1401,1,1,'2026-05-02'),(11963,'T3',1401,1,11961,'2026-06-02')")
        Dim f = Bill(1401, "2026-05-01", "2026-05-31")
        Fill(f, "idxJDeptID", "01")
        Fill(f, "idxJStockID", "QK961")
        Ok(f)
        Assert.AreEqual("T1", Bills("TStockIOBill", f))
        X("delete from TStockIOBill where JID between 11961 and 11969", "delete from TStock where JID=11961")
    End Sub

    <Test>
    Public Sub PaymentBillQuery()
        ' F2 has another sheet number, F3 no bank and F4 another bill type, which leaves F1.
        X("delete from TPayCollectBill where JID between 11971 and 11979", "delete from TBank where JID=11971", "delete from TSupClient where JID=11971",
          "insert into TSupClient (JID,JSupClientCode,JSupClientName,JFunctionID) values (11971,'QS971','供三',30800)",
          "insert into TSupplyDept (JSupplyID,JDeptID) values (11971,1)",
          "insert into TBank (JID,JBankCode,JBankName,JDeptID) values (11971,'QB971','工行',1)",
          "insert into TPayCollectBill (JID,JBillCode,JBillType,JDeptID,JSupClientID,JBillDate,JSheetNumber,JBankID) values " &
          "(11971,'F1',1501,1,11971,'2026-07-01','N-1',11971),(11972,'F2',1501,1,11971,'2026-07-01','N-2',11971),(11973,'F3',1501,1,11971,'2026-07-01','N-1',0),(11974,'F4',1502,1,11971,'2026-07-01','N-1',11971)")
        Dim f = Bill(1501, "2026-07-01", "2026-07-01")
        Fill(f, "idxJDeptID", "01")
        Fill(f, "idxJSupClientID", "QS971")
        Fill(f, "txtJSheetNumber", "N-1")
        Fill(f, "idxJBankID", "QB971")
        Ok(f)
        Assert.AreEqual("F1", Bills("TPayCollectBill", f))
    End Sub

    <Test>
    Public Sub BillQueryRefusesUnknownCodesAndReversedDatesAndCancelRunsNothing()
        ' The dates are reversed on purpose. The unknown department code shows a message, empties
        ' the box and leaves its id at 0. OK then refuses the reversed dates and the form stays
        ' open, and Cancel leaves no condition at all.
        Dim f = Bill(1101, "2026-03-31", "2026-03-01")
        Dim m As New ModalAnswer
        Fill(f, "idxJDeptID", "99")
        StringAssert.Contains("查询不到相关资料", m.sText)
        Assert.AreEqual("", C(f, "idxJDeptID").Text)
        Assert.AreEqual(0, f.iJID(JFieldCode.cJDeptID))
        m = New ModalAnswer
        Ok(f)
        StringAssert.Contains("开始日期必须小于或等于截止日期", m.sText)
        Assert.IsFalse(f.bIsCarryOut)
        Assert.IsTrue(f.Visible)
        CType(C(f, "btnPCancel"), Button).PerformClick()
        Assert.IsFalse(f.bIsCarryOut)
        Assert.IsNull(f.sSelectCondition(0))
    End Sub

    <Test>
    Public Sub ClearDeptMemberPointsAfterPosDayEnd()
        ' Card 11981 is in department 1 and 11982 in department 2. The POS bill made now has a
        ' payment row in tposcollectgrid.
        X("delete from TMemberCard where JID in (11981,11982)", "delete from TPosBill where JID=11981", "delete from tposcollectgridhist where JID=11981",
          "insert into TMemberCard (JID,JDeptID,JEndQty) values (11981,1,40),(11982,2,30)",
          "insert into TPosBill (JID,JDeptID,JBillDate) values (11981,1,now())", "insert into tposcollectgrid (JID,JBillID,JAmt) values (11981,11981,5)")
        Dim f As New TSBillQueryConditionForm With {.iBillFunctionID = 30631}
        f.Show()
        Dim m As New ModalAnswer
        Ok(f)
        ' OK with no department asks for the department whose points are cleared.
        StringAssert.Contains("积分清零的机构", m.sText)
        Fill(f, "idxJDeptID", "01")
        Dim sTexts As New List(Of String)
        Dim t = Answering(sTexts)
        Ok(f)
        t.Stop()
        ' Three messages are answered Yes in order: one about day end, one confirming the clear,
        ' then the success notice.
        Assert.That(String.Join("|", sTexts), Does.Match("^[^|]*日结[^|]*\|[^|]*积分清零[^|]*\|清零成功"))
        ' Only the chosen department's card drops to 0 and the other keeps 30. The payment row is
        ' in tposcollectgridhist afterwards.
        Assert.AreEqual(0, cd.PRunSelectCmd("select JEndQty from TMemberCard where JID=11981", True).Tables(0).Rows(0)(0))
        Assert.AreEqual(30, cd.PRunSelectCmd("select JEndQty from TMemberCard where JID=11982", True).Tables(0).Rows(0)(0))
        Assert.AreEqual(1, cd.PRunSelectCmd("select count(*) from tposcollectgridhist where JID=11981", True).Tables(0).Rows(0)(0))
        Assert.IsTrue(f.bIsCarryOut)
    End Sub

    Private Shared Function Report(ByVal iID As Integer, Optional ByVal oSaved As TSReportQueryConditionForm = Nothing) As TSReportQueryConditionForm
        ' Copying the saved condition dataset, ids, conditions and price ranges into the ...New
        ' members, before Show, lets the new dialog restore the last choices.
        Dim f As New TSReportQueryConditionForm With {.iReportJID = iID, .iCurrentYear = 2026, .iCurrentMonth = 3}
        ' a report form hands its last conditions on to the next dialog
        If oSaved IsNot Nothing Then f.oReportConditDataSet = oSaved.oReportConditDataSet : f.iJIDNew = oSaved.iJID : f.sSelectConditionNew = oSaved.sSelectCondition : f.Prices = oSaved.Prices
        f.Show()
        Return f
    End Function

    <Test>
    Public Sub SalesReportByPriceRangeAndItsConditionsComeBack()
        ' X1 and X2 (types 1201 and 1209) fall in February for the client. X3 has no client, X4 is
        ' another bill type, and X5 is in March.
        X("delete from TStockIOBill where JID between 11991 and 11999", "delete from TSupClient where JID=11991",
          "insert into TSupClient (JID,JSupClientCode,JSupClientName,JFunctionID) values (11991,'QC991','客一',30700)",
          "insert into TSupplyDept (JSupplyID,JDeptID) values (11991,1)",
          "insert into TStockIOBill (JID,JBillCode,JBillType,JDeptID,JSupClientID,JBillDate) values (11991,'X1',1201,1,11991,'2026-02-10'),(11992,'X2',1209,1,11991,'2026-02-28')," &
          "(11993,'X3',1201,1,0,'2026-02-10'),(11994,'X4',1101,1,11991,'2026-02-10'),(11995,'X5',1201,1,11991,'2026-03-01')")
        Dim f = Report(61205)
        CType(C(f, "dtpJBillDate1"), DateTimePicker).Value = #2/1/2026#
        CType(C(f, "dtpJBillDate2"), DateTimePicker).Value = #2/28/2026#
        Fill(f, "idxJDeptID", "01")
        Fill(f, "idxJSupClientID", "QC991")
        ' Clicking the price-range button opens PriceRange modally, so the timer fills it from
        ' inside that dialog's loop: 0 to 100, then OK. Prices(0, 1) then holds the upper bound
        ' 100.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim o = Application.OpenForms.OfType(Of PriceRange).FirstOrDefault
                               If o Is Nothing Then Return
                               t.Stop()
                               C(o, "txtBeginPrice1").Text = "0" : C(o, "txtEndPrice1").Text = "100"
                               CType(C(o, "btnOk"), Button).PerformClick()
                           End Sub
        t.Start()
        CType(C(f, "rdbJPriceRange"), RadioButton).PerformClick()
        Assert.AreEqual(100, f.Prices(0, 1))
        Ok(f)
        Assert.AreEqual("X1,X2", Bills("TStockIOBill", f))
        ' Grouping by price range adds JPriceRanID to the group-by columns.
        StringAssert.Contains("JPriceRanID", f.sGroupByName)
        ' A second dialog given the first one's state shows the department, client, end date and
        ' price-range choice again, and its condition selects the same bills.
        Dim g = Report(61205, f)
        Assert.AreEqual("总部", C(g, "idxJDeptID").Text)
        Assert.AreEqual("客一", C(g, "idxJSupClientID").Text)
        Assert.AreEqual(#2/28/2026#, CType(C(g, "dtpJBillDate2"), DateTimePicker).Value.Date)
        Assert.IsTrue(CType(C(g, "rdbJPriceRange"), RadioButton).Checked)
        Ok(g)
        Assert.AreEqual("X1,X2", Bills("TStockIOBill", g))
    End Sub

    <Test>
    Public Sub ReportDepartmentChangeDropsTheClientCondition()
        Dim sClean() As String = {"delete from TStockIOBill where JID in (11941,11942)", "delete from TSupClient where JID=11941", "delete from TSupplyDept where JSupplyID=11941",
          "delete from TDepartment where JID=11941", "delete from TUserDeptReport where JDeptID=11941"}
        X(sClean)
        X("insert into TDepartment (JID,JClassCode,JClassName) values (11941,'QD941','二店')", "insert into TUserDeptReport (JUserID,JDeptID) values (1,11941)",
          "insert into TSupClient (JID,JSupClientCode,JSupClientName,JFunctionID) values (11941,'QC941','客四',30700)", "insert into TSupplyDept (JSupplyID,JDeptID) values (11941,1)",
          "insert into TStockIOBill (JID,JBillCode,JBillType,JDeptID,JSupClientID,JBillDate) values (11941,'Y1',1201,11941,11941,'2026-02-10'),(11942,'Y2',1201,11941,0,'2026-02-10')")
        Try
            Dim f = Report(61205)
            CType(C(f, "dtpJBillDate1"), DateTimePicker).Value = #2/1/2026#
            CType(C(f, "dtpJBillDate2"), DateTimePicker).Value = #2/28/2026#
            Fill(f, "idxJDeptID", "01")
            Fill(f, "idxJSupClientID", "QC941")
            Assert.AreEqual("客四", C(f, "idxJSupClientID").Text)
            ' another department empties the client box, and so the client condition
            Fill(f, "idxJDeptID", "QD941")
            ' Choosing another department clears the client box. The condition then no longer
            ' filters by client, so Y2, which has no client, is selected along with Y1.
            Assert.AreEqual("", C(f, "idxJSupClientID").Text)
            Ok(f)
            Assert.AreEqual("Y1,Y2", Bills("TStockIOBill", f), f.sSelectCondition(0))
        Finally
            X(sClean)
        End Try
    End Sub

    <Test>
    Public Sub StockReportByPeriodRefusesAReversedOne()
        ' Only 11002 matches: 11001 and 11003 are other periods and 11004 another department.
        X("delete from TStockAccHist where JID between 11001 and 11009",
          "insert into TStockAccHist (JID,JYear,JMonth,JDeptID) values (11001,2025,12,1),(11002,2026,1,1),(11003,2026,2,1),(11004,2026,1,2)")
        Dim f = Report(61802)
        Fill(f, "txtJMonth1", "2")
        Fill(f, "txtJMonth2", "1")
        Fill(f, "idxJDeptID", "01")
        Dim m As New ModalAnswer
        ' Month 2 to month 1 is a reversed period and is refused.
        Ok(f)
        StringAssert.Contains("开始期间不能大于截止期间", m.sText)
        Fill(f, "txtJMonth1", "1")
        Ok(f)
        Assert.IsTrue(f.bIsCarryOut)
        ' iFirstYM is iCurrentYear times 100 plus the start month 1.
        Assert.AreEqual(202601, f.iFirstYM)
        Assert.AreEqual("11002", Bills("TStockAccHist", f, "JID"))
    End Sub

    <Test>
    Public Sub AgeingBandsMustFollowEachOther()
        Dim f = Report(61230)
        ' The four bands are 1-30, 31-60, 61-90 and 91-120. In the box names, i \ 2 + 1 picks the
        ' band and i Mod 2 + 1 its start or end.
        Dim a = {"1", "30", "31", "60", "61", "90", "91", "120"}
        For i = 0 To 7
            Fill(f, "txtLadder" & (i \ 2 + 1) & "_" & (i Mod 2 + 1), a(i))
        Next
        ' A second band that starts at 30 overlaps the first, which ends at 30, so OK is refused.
        ' 31 makes the bands follow each other.
        Fill(f, "txtLadder2_1", "30")
        Dim m As New ModalAnswer
        Ok(f)
        StringAssert.Contains("账龄段设置错误", m.sText)
        Fill(f, "txtLadder2_1", "31")
        Ok(f)
        Assert.IsTrue(f.bIsCarryOut)
        ' After the eight typed days, the next two entries are both 121, one past the last band's
        ' end.
        Assert.AreEqual({1, 30, 31, 60, 61, 90, 91, 120, 121, 121}, f.iLadderDays.Take(10).ToArray)
    End Sub
End Class
