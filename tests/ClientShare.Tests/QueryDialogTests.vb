Imports System.Reflection
Imports NUnit.Framework
Imports ClientDataManage
Imports ClientShare

''' <summary>The query-condition dialogs (C1 bill, C2 report, D5 member points), filled as a user would.</summary>
<TestFixture>
Public Class QueryDialogTests
    Private cd As ClientData

    <OneTimeSetUp>
    Public Sub Connect()
        cd = New ClientData
        UISupportForm.objClientData = cd
        Assert.IsTrue(ClientPara.PLoad(cd, "admin"))
    End Sub

    Private Sub X(ByVal ParamArray sSql() As String)
        For Each s In sSql
            Assert.IsTrue(cd.PRunSelectCmdNoReturn(s), s)
        Next
    End Sub

    Private Shared Function C(ByVal f As Form, ByVal sName As String) As Control
        Return f.Controls.Find(sName, True)(0)
    End Function

    ' types into a box and leaves it
    Private Shared Sub Fill(ByVal f As Form, ByVal sName As String, ByVal sText As String)
        Dim o As Control = C(f, sName)
        o.Text = sText
        GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, {EventArgs.Empty})
    End Sub

    ' answers every message box with Yes until stopped, keeping their texts
    Private Shared Function Answering(ByVal sTexts As List(Of String)) As Timer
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
        Dim ds = cd.PRunSelectCmd("select " & sCol & " from " & sTable & " " & f.sSelectCondition(0) & " order by " & sCol, True)
        Assert.IsNotNull(ds, f.sSelectCondition(0))
        Return String.Join(",", ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
    End Function

    Private Shared Function Bill(ByVal iID As Integer, ByVal sFrom As String, ByVal sTo As String) As TSBillQueryConditionForm
        Dim f As New TSBillQueryConditionForm With {.iBillFunctionID = iID}
        f.Show()
        CType(C(f, "dtpJBillDate1"), DateTimePicker).Value = CDate(sFrom)
        CType(C(f, "dtpJBillDate2"), DateTimePicker).Value = CDate(sTo)
        Return f
    End Function

    <Test>
    Public Sub PurchaseBillQuery()
        X("delete from TStockIOBill where JID between 951 and 959", "delete from TStockIOGrid where JID between 951 and 959",
          "delete from TSupClient where JID in (951,952)", "delete from TGoods where JID=951",
          "insert into TSupClient (JID,JSupClientCode,JSupClientName,JFunctionID) values (951,'S951','供一',30800),(952,'S952','供二',30800)",
          "insert into TSupplyDept (JSupplyID,JDeptID) values (951,1),(952,1)",
          "insert into TGoods (JID,JGoodsCode,JGoodsName) values (951,'G951','货一')",
          "insert into TStockIOBill (JID,JBillCode,JBillType,JDeptID,JSupClientID,JBillDate) values (951,'P1',1101,1,951,'2026-03-05'),(952,'P2',1101,1,951,'2026-03-06')," &
          "(953,'P3',1101,1,952,'2026-03-05'),(954,'P4',1101,1,951,'2026-04-01'),(955,'P5',1201,1,951,'2026-03-05'),(956,'P6',1101,1,951,'2026-03-07')",
          "update TStockIOBill set JUseID=-1 where JID=956",
          "insert into TStockIOGrid (JID,JBillID,JGoodsID) values (951,951,951),(952,953,951),(953,954,951)")
        Dim f = Bill(1101, "2026-03-01", "2026-03-31")
        Fill(f, "idxJDeptID", "01")
        Fill(f, "idxJSupClientID", "S951")
        Fill(f, "idxJGoodsID2", "G951")
        Ok(f)
        Assert.IsTrue(f.bIsCarryOut)
        Assert.AreEqual("P1", Bills("TStockIOBill", f))
    End Sub

    <Test>
    Public Sub StockBillQuery()
        X("delete from TStockIOBill where JID between 961 and 969", "delete from TStock where JID=961",
          "insert into TStock (JID,JClassCode,JClassName,JDeptID) values (961,'K961','二仓',1)",
          "insert into TStockIOBill (JID,JBillCode,JBillType,JDeptID,JStockID,JBillDate) values (961,'T1',1401,1,961,'2026-05-02'),(962,'T2',1401,1,1,'2026-05-02'),(963,'T3',1401,1,961,'2026-06-02')")
        Dim f = Bill(1401, "2026-05-01", "2026-05-31")
        Fill(f, "idxJDeptID", "01")
        Fill(f, "idxJStockID", "K961")
        Ok(f)
        Assert.AreEqual("T1", Bills("TStockIOBill", f))
    End Sub

    <Test>
    Public Sub PaymentBillQuery()
        X("delete from TPayCollectBill where JID between 971 and 979", "delete from TBank where JID=971", "delete from TSupClient where JID=971",
          "insert into TSupClient (JID,JSupClientCode,JSupClientName,JFunctionID) values (971,'S971','供三',30800)",
          "insert into TSupplyDept (JSupplyID,JDeptID) values (971,1)",
          "insert into TBank (JID,JBankCode,JBankName,JDeptID) values (971,'B971','工行',1)",
          "insert into TPayCollectBill (JID,JBillCode,JBillType,JDeptID,JSupClientID,JBillDate,JSheetNumber,JBankID) values " &
          "(971,'F1',1501,1,971,'2026-07-01','N-1',971),(972,'F2',1501,1,971,'2026-07-01','N-2',971),(973,'F3',1501,1,971,'2026-07-01','N-1',0),(974,'F4',1502,1,971,'2026-07-01','N-1',971)")
        Dim f = Bill(1501, "2026-07-01", "2026-07-01")
        Fill(f, "idxJDeptID", "01")
        Fill(f, "idxJSupClientID", "S971")
        Fill(f, "txtJSheetNumber", "N-1")
        Fill(f, "idxJBankID", "B971")
        Ok(f)
        Assert.AreEqual("F1", Bills("TPayCollectBill", f))
    End Sub

    <Test>
    Public Sub BillQueryRefusesUnknownCodesAndReversedDatesAndCancelRunsNothing()
        Dim f = Bill(1101, "2026-03-31", "2026-03-01")
        Dim m As New ModalAnswer
        Fill(f, "idxJDeptID", "99")
        StringAssert.Contains("查询不到相关资料", m.sText)
        Assert.AreEqual("", C(f, "idxJDeptID").Text)
        Assert.AreEqual(0, f.iJID(1))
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
        X("delete from TMemberCard where JID in (981,982)", "delete from TPosBill where JID=981", "delete from tposcollectgridhist where JID=981",
          "delete from TDepartment where JID=981", "delete from TUserDeptFunc where JDeptID=981", "insert into TDepartment (JID,JClassCode,JClassName) values (981,'981','分店')",
          "insert into TUserDeptFunc (JUserID,JDeptID) values (1,981)",
          "insert into TMemberCard (JID,JDeptID,JEndQty) values (981,981,40),(982,1,30)",
          "insert into TPosBill (JID,JDeptID,JBillDate) values (981,981,now())", "insert into tposcollectgrid (JID,JBillID,JAmt) values (981,981,5)")
        Dim f As New TSBillQueryConditionForm With {.iBillFunctionID = 30631}
        f.Show()
        Dim m As New ModalAnswer
        Ok(f)
        StringAssert.Contains("积分清零的机构", m.sText)
        Fill(f, "idxJDeptID", "981")
        Dim sTexts As New List(Of String)
        Dim t = Answering(sTexts)
        Ok(f)
        t.Stop()
        Assert.That(String.Join("|", sTexts), Does.Match("^[^|]*日结[^|]*\|[^|]*积分清零[^|]*\|清零成功"))
        Assert.AreEqual(0, cd.PRunSelectCmd("select JEndQty from TMemberCard where JID=981", True).Tables(0).Rows(0)(0))
        Assert.AreEqual(30, cd.PRunSelectCmd("select JEndQty from TMemberCard where JID=982", True).Tables(0).Rows(0)(0))
        Assert.AreEqual(1, cd.PRunSelectCmd("select count(*) from tposcollectgridhist where JID=981", True).Tables(0).Rows(0)(0))
        Assert.IsTrue(f.bIsCarryOut)
    End Sub

    Private Shared Function Report(ByVal iID As Integer, Optional ByVal oSaved As TSReportQueryConditionForm = Nothing) As TSReportQueryConditionForm
        Dim f As New TSReportQueryConditionForm With {.iReportJID = iID, .iCurrentYear = 2026, .iCurrentMonth = 3}
        ' a report form hands its last conditions on to the next dialog
        If oSaved IsNot Nothing Then f.oReportConditDataSet = oSaved.oReportConditDataSet : f.iJIDNew = oSaved.iJID : f.sSelectConditionNew = oSaved.sSelectCondition : f.Prices = oSaved.Prices
        f.Show()
        Return f
    End Function

    <Test>
    Public Sub SalesReportByPriceRangeAndItsConditionsComeBack()
        X("delete from TStockIOBill where JID between 991 and 999", "delete from TSupClient where JID=991",
          "insert into TSupClient (JID,JSupClientCode,JSupClientName,JFunctionID) values (991,'C991','客一',30700)",
          "insert into TSupplyDept (JSupplyID,JDeptID) values (991,1)",
          "insert into TStockIOBill (JID,JBillCode,JBillType,JDeptID,JSupClientID,JBillDate) values (991,'X1',1201,1,991,'2026-02-10'),(992,'X2',1209,1,991,'2026-02-28')," &
          "(993,'X3',1201,1,0,'2026-02-10'),(994,'X4',1101,1,991,'2026-02-10'),(995,'X5',1201,1,991,'2026-03-01')")
        Dim f = Report(61205)
        CType(C(f, "dtpJBillDate1"), DateTimePicker).Value = #2/1/2026#
        CType(C(f, "dtpJBillDate2"), DateTimePicker).Value = #2/28/2026#
        Fill(f, "idxJDeptID", "01")
        Fill(f, "idxJSupClientID", "C991")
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
        StringAssert.Contains("JPriceRanID", f.sGroupByName)
        Dim g = Report(61205, f)
        Assert.AreEqual("总部", C(g, "idxJDeptID").Text)
        Assert.AreEqual("客一", C(g, "idxJSupClientID").Text)
        Assert.AreEqual(#2/28/2026#, CType(C(g, "dtpJBillDate2"), DateTimePicker).Value.Date)
        Assert.IsTrue(CType(C(g, "rdbJPriceRange"), RadioButton).Checked)
        Ok(g)
        Assert.AreEqual("X1,X2", Bills("TStockIOBill", g))
    End Sub

    <Test>
    Public Sub StockReportByPeriodRefusesAReversedOne()
        X("delete from TStockAccHist where JID between 1001 and 1009",
          "insert into TStockAccHist (JID,JYear,JMonth,JDeptID) values (1001,2025,12,1),(1002,2026,1,1),(1003,2026,2,1),(1004,2026,1,2)")
        Dim f = Report(61802)
        Fill(f, "txtJMonth1", "2")
        Fill(f, "txtJMonth2", "1")
        Fill(f, "idxJDeptID", "01")
        Dim m As New ModalAnswer
        Ok(f)
        StringAssert.Contains("开始期间不能大于截止期间", m.sText)
        Fill(f, "txtJMonth1", "1")
        Ok(f)
        Assert.IsTrue(f.bIsCarryOut)
        Assert.AreEqual(202601, f.iFirstYM)
        Assert.AreEqual("1002", Bills("TStockAccHist", f, "JID"))
    End Sub

    <Test>
    Public Sub AgeingBandsMustFollowEachOther()
        Dim f = Report(61230)
        Dim a = {"1", "30", "31", "60", "61", "90", "91", "120"}
        For i = 0 To 7
            Fill(f, "txtLadder" & (i \ 2 + 1) & "_" & (i Mod 2 + 1), a(i))
        Next
        Fill(f, "txtLadder2_1", "30")
        Dim m As New ModalAnswer
        Ok(f)
        StringAssert.Contains("账龄段设置错误", m.sText)
        Fill(f, "txtLadder2_1", "31")
        Ok(f)
        Assert.IsTrue(f.bIsCarryOut)
        Assert.AreEqual({1, 30, 31, 60, 61, 90, 91, 120, 121, 121}, f.iLadderDays.Take(10).ToArray)
    End Sub
End Class
