Imports NUnit.Framework
Imports ClientDataManage

''' <summary>The data layer on MariaDB (database clientshare_test, loaded from db/) with the tests' own rows.</summary>
<TestFixture>
Public Class ClientDataTests
    Inherits DbFixture

    ''' <summary>
    ''' With True the data layer returns an empty table rather than Nothing, so Rows(0) throws when
    ''' the query finds no row. cd and X come from the DbFixture base.
    ''' </summary>
    Private Function V(ByVal sSql As String) As Object
        Return cd.PRunSelectCmd(sSql, True).Tables(0).Rows(0)(0)
    End Function

    <Test>
    Public Sub StartLoadsTheConfiguredUser()
        Assert.AreEqual(1, ClientPara.iUserID)
        Assert.AreEqual("总部", ClientPara.sDeptName)
        Assert.AreEqual(1, BasicClientData.iDALPara(2))
        ' After the failed load, admin is loaded again so the shared user settings the other tests
        ' read stay the same.
        Assert.IsFalse(ClientPara.PLoad(cd, "nobody"))
        ClientPara.PLoad(cd, "admin")
    End Sub

    <Test>
    Public Sub ReadsNameTheirTablesAndTellNothingFound()
        ' The returned table is named after the table queried. With False, no rows gives Nothing;
        ' with True, an empty table.
        Dim ds = cd.PSelect("TDepartment", " Where JID = 1", True)
        Assert.AreEqual("TDepartment", ds.Tables(0).TableName)
        Assert.AreEqual("01", ds.Tables(0).Rows(0)("JClassCode"))
        Assert.IsNull(cd.PSelect("TDepartment", " Where JID = -5", False))
        Assert.AreEqual(0, cd.PSelect("TDepartment", " Where JID = -5", True).Tables(0).Rows.Count)
        ' These statements use top, alias-by-assignment and isnull forms, and the assertions
        ' expect ordinary results from them.
        ds = cd.PSelectByFieldsWithCut(" VUserDeptFunc ", " top 1 JID=JDeptID, JClassName ", " where JUserID = " & ClientPara.iUserID, True)
        Assert.AreEqual(1, ds.Tables(0).Rows(0)("JID"))
        ds = cd.PSelectByOrderFieldsWithCut("TStock", " JID,JClassName ", " where JDeptID=1 ", " order by JID ", True)
        Assert.AreEqual("总仓", ds.Tables(0).Rows(0)("JClassName"))
        ' Each statement fills its own table, named by the matching entry of the second array.
        ds = cd.PGetDataToFillOneDSByCon(New String() {"select JCount=isnull(count(*),0) from TUser where JID = 1", "select * from TStock where JID = 1"}, New String() {"A", "B"}, True)
        Assert.AreEqual(1, ds.Tables("A").Rows(0)("JCount"))
        Assert.AreEqual(1, ds.Tables("B").Rows.Count)
        Assert.AreEqual(2, cd.PFindRecord(New String() {"TUser", "TStock"}, New String() {" Where JID=1", ""}))
        ' Failure comes back as Nothing or False rather than as an exception.
        Assert.IsNull(cd.PRunSelectCmd("select * from TNoSuchTable", True))
        Assert.IsFalse(cd.PRunSelectCmdNoReturn("update TNoSuchTable set JID=1"))
    End Sub

    <Test>
    Public Sub UpdateStoresAddedChangedAndDeletedRows()
        X("delete from TBasicSort where JFunctionID=99001")
        Dim ds = cd.PSelect("TBasicSort", " Where JFunctionID=99001", True)
        Dim r = ds.Tables(0).NewRow
        r("JClassCode") = "A1" : r("JClassName") = "甲" : r("JFunctionID") = 99001
        ds.Tables(0).Rows.Add(r)
        ' After the insert, the in-memory row carries the JID that the database assigned.
        Assert.IsTrue(cd.PUpdate(ds))
        Assert.Greater(CInt(r("JID")), 0)
        r("JClassName") = "乙"
        Assert.IsTrue(cd.PUpdateNotChk(ds, 35040, 0))
        Assert.AreEqual("乙", V("select JClassName from TBasicSort where JID=" & r("JID")))
        r.Delete()
        Assert.IsTrue(cd.PUpdate(ds))
        Assert.AreEqual(0, V("select count(*) from TBasicSort where JFunctionID=99001"))
        ds.Tables(0).TableName = "TNoSuchTable"
        ds.Tables(0).Rows.Add(ds.Tables(0).NewRow)
        ' With the table name changed to one that does not exist, the pending insert fails and
        ' PUpdate returns False.
        Assert.IsFalse(cd.PUpdate(ds))
    End Sub

    <Test>
    Public Sub DeletesByKeyAndByCondition()
        X("delete from TSupClient where JID in (901,902)", "insert into TSupClient (JID,JSupClientCode) values (901,'S901'),(902,'S902')")
        Assert.IsTrue(cd.PDelete(30700, "JID", "TSupClient", 901))
        ' The row is already gone, so the second delete by the same key returns False.
        Assert.IsFalse(cd.PDelete(30700, "JID", "TSupClient", 901))
        Assert.IsTrue(cd.PDelByCondition("TSupClient", " Where JID =902"))
        Assert.AreEqual(0, V("select count(*) from TSupClient where JID in (901,902)"))
    End Sub

    <Test>
    Public Sub PowerIsGrantedOnlyByTheUsersRights()
        Assert.IsTrue(cd.PChkPower(30710, 35010))
        Assert.IsFalse(cd.PChkPower(30710, 35099))
        Assert.IsFalse(cd.PChkPower(99999, 35010))
    End Sub

    <Test>
    Public Sub BillsAreVoidedOnceAndCompleted()
        X("delete from TStockIOBill where JID in (911,912)",
          "insert into TStockIOBill (JID,JBillType,JBillDate) values (911,1201,now()),(912,1303,now())")
        Assert.IsTrue(cd.PCancelBill("TStockIOBill", 911))
        ' 911 is already voided, so voiding it again returns False.
        Assert.IsFalse(cd.PCancelBill("TStockIOBill", 911, True))
        Assert.IsTrue(cd.PCompleteBill("TStockIOBill", 912))
        ' Completing a bill sets its JUseID to -2.
        Assert.AreEqual(-2, V("select JUseID from TStockIOBill where JID=912"))
    End Sub

    <Test>
    Public Sub MemberCards()
        X("delete from TMemberCard where JID in (921,922,923)", "delete from TMemberCardReplace where JID=921", "delete from TPosBill where JID=921",
          "insert into TMemberCard (JID,JDeptID,JEndQty,JYearQty,JBalance,JStateID) values (921,1,50,80,10,3),(922,1,0,0,0,1),(923,1,7,9,0,3)",
          "insert into TMemberCardReplace (JID,JOldCardID,JNewCardID) values (921,921,922)",
          "insert into TPosBill (JID,JCustomID,JBillDate) values (921,923,'2026-03-05')")
        ' The first check carries out the replacement from card 921 to 922; the second finds
        ' nothing left and returns 0.
        Assert.Greater(cd.PCheckMemberCardReplace(921), 0)
        Assert.AreEqual(0, cd.PCheckMemberCardReplace(921))
        ' The old card ends with state 4, and the new card has state 3 with the old card's JEndQty
        ' 50 and JBalance 10.
        Assert.AreEqual("4 3 50.0000 10.0000", V("select concat(o.JStateID,' ',n.JStateID,' ',n.JEndQty,' ',n.JBalance) from TMemberCard o, TMemberCard n where o.JID=921 and n.JID=922"))
        ' card 923 had business in the period: kept; card 922 cleared of its accumulated integral only
        Dim sCon(10) As String
        ' Each bill date becomes one number, year × 10000 + month × 100 + day, so the condition is
        ' a plain numeric range. For example, day 5 of month 3 in year Y gives Y × 10000 + 305.
        sCon(1) = " WHERE  YEAR(JBillDate) * 10000 + MONTH(JBillDate)*100 + DAY(JBillDate) >= 20260101 AND YEAR(JBillDate) * 10000 + MONTH(JBillDate) * 100 + DAY(JBillDate) <= 20261231"
        sCon(2) = "" : sCon(3) = "0" : sCon(4) = "1"
        Assert.IsTrue(cd.PClearCardIntegral(sCon, 1, ClientPara.iUserID))
        Assert.AreEqual("50.0000 0.0000 7.0000 9.0000", V("select concat(n.JEndQty,' ',n.JYearQty,' ',c.JEndQty,' ',c.JYearQty) from TMemberCard n, TMemberCard c where n.JID=922 and c.JID=923"))
        sCon(3) = "0" : sCon(4) = "0"
        ' With sCon(3) and sCon(4) both "0", the call returns False.
        Assert.IsFalse(cd.PClearCardIntegral(sCon, 1, ClientPara.iUserID))
        Assert.IsTrue(cd.PClearMemberIntegral(1))
        ' PClearMemberIntegral(1) sets JEndQty to 0 on both cards.
        Assert.AreEqual(0, V("select sum(JEndQty) from TMemberCard where JID in (922,923)"))
    End Sub

    <Test>
    Public Sub PosDayClearMovesTheDaysPayments()
        X("delete from tposcollectgridhist where JID=931", "insert into tposcollectgrid (JID,JBillID,JAmt) values (931,1,5)")
        cd.PPosDayClear()
        ' The test expects tposcollectgrid to be empty afterwards, not only free of row 931.
        Assert.AreEqual(0, V("select count(*) from tposcollectgrid"))
        Assert.AreEqual(5, V("select JAmt from tposcollectgridhist where JID=931"))
    End Sub

    <Test>
    Public Sub GoodsPricesAndColourSize()
        X("delete from TGoods where JID in (941,942)", "delete from TGoodsPrice where JGoodsID in (941,942)", "delete from TAuxRelationManual where JGoodsID=941",
          "delete from TBasicSort where JID in (941,942)", "delete from TStockIOBill where JID=941", "delete from TStockIOGrid where JBillID=941",
          "insert into TGoods (JID,JGoodsCode,JBuyPrice,JSalePrice) values (941,'G941',6,10),(942,'G942',3,5)",
          "insert into TGoodsPrice (JDeptID,JGoodsID,JSalePrice) values (1,941,12)",
          "insert into TBasicSort (JID,JClassCode,JClassName) values (941,'R','红'),(942,'L','大')",
          "insert into TAuxRelationManual (JGoodsID,JAuxAttID1,JAuxAttID2,JAuxCode) values (941,941,942,'G941RL')",
          "insert into TStockIOBill (JID,JBillType,JDeptID,JSupClientID,JBillDate) values (941,1201,1,77,'2026-01-01')",
          "insert into TStockIOGrid (JBillID,JGoodsID,JGridQty,JGridPrice) values (941,941,1,9.5)")
        ' Goods 941 has a department-1 price of 12, which is taken over its own sale price of 10.
        ' Goods 942 has no such row, so it falls back to 5.
        Assert.AreEqual(12, cd.PGetPriceFromTGoodsPriceOrTGoods(941, 1, 0).Tables(0).Rows(0)("JSalePrice"))
        Assert.AreEqual(5, cd.PGetPriceFromTGoodsPriceOrTGoods(942, 1, 0).Tables(0).Rows(0)("JSalePrice"))
        Assert.IsTrue(cd.PJudgeExistGoodsAtt(941, "(941)"))
        Assert.IsFalse(cd.PJudgeExistGoodsAtt(942, "(942)"))
        ' The goods row's JAuxAttID1 is 941, which resolves to that TBasicSort row's class name.
        Assert.AreEqual("红", cd.PSelectGoodsByAttCode("G941RL").Tables(0).Rows(0)("JClassName1"))
        Dim oTmp As DataSet = Nothing
        ' The second argument is filled with the goods' attribute rows.
        cd.PSeleGoodsColorSizeAtt("( 0,941) ", oTmp)
        Assert.AreEqual("L", oTmp.Tables(0).Rows(0)("JClassCode2"))
        ' a line's price: the partner's last price for the goods, else the goods' sale price for a sale
        Dim bill As New DataSet, g As New DataTable
        bill.Tables.Add("B").Columns.AddRange({New DataColumn("JSupClientID"), New DataColumn("JBillType"), New DataColumn("JDeptID")})
        bill.Tables(0).Rows.Add(77, 1201, 1)
        g.Columns.Add("JGoodsID") : g.Columns.Add("JGridPrice", GetType(Decimal))
        ' g.Rows.Add returns the new row, which is the row priced. Partner 77's last price for
        ' goods 941 was 9.5 on bill 941; 942 has no such line and gets its sale price 5.
        cd.PGetInOutBillPriceForClient(bill, g.Rows.Add(941), False)
        cd.PGetInOutBillPriceForClient(bill, g.Rows.Add(942), False)
        Assert.AreEqual({9.5D, 5D}, {g.Rows(0)("JGridPrice"), g.Rows(1)("JGridPrice")})
    End Sub

    <Test>
    Public Sub ImportsCardsAccountsAndGoodsLines()
        X("delete from TMemberCard where JEmpCode='C951'", "delete from TAccount where JAccCode like '95%'", "delete from TGoods where JGoodsCode in ('G951','G952','G953')",
          "insert into TGoods (JGoodsCode,JGoodsName,JSalePrice) values ('G951','甲',4)")
        Dim ds = cd.PSelect("TMemberCard", " Where JID=-1", True)
        ' An empty dataset gives the negative code the test expects rather than a row count.
        Assert.AreEqual(-60385, cd.PUpdateImportBasicData(ds, 30670))
        ' The copied ItemArray gives the added row the table's defaults. JID is then cleared so
        ' the database assigns it.
        ds.Tables(0).Rows.Add(ds.Tables(0).NewRow.ItemArray)
        Dim r = ds.Tables(0).Rows(0)
        r("JEmpCode") = "C951" : r("JPassword") = cd.PSetPw("123") : r("JID") = DBNull.Value
        Assert.Greater(cd.PUpdateImportBasicData(ds, 30670), 0)
        Assert.AreEqual("2076C6C178E2B81B0FA7A5979F82735A", V("select JPassword from TMemberCard where JEmpCode='C951'"))
        Dim acc As New DataSet, t = acc.Tables.Add("TAccount")
        t.Columns.Add("JAccCode") : t.Columns.Add("JAccName")
        t.Rows.Add("95010101", "零钱") : t.Rows.Add("9501", "现金") : t.Rows.Add("950101", "备用金")
        ' The lengths 4, 2, 2 match the codes: 9501 has 4 digits, and each lower level adds 2. The
        ' rows are given child first.
        Assert.IsTrue(cd.PInsertDataFromExcel(acc, New String() {"4", "2", "2"}))
        ' Names join from the top level down with "-".
        Assert.AreEqual("现金-备用金-零钱", New AccBillData().PGetAccNameString(V("select JID from TAccount where JAccCode='95010101'")))
        ' goods lines from Excel: an unknown code is made when asked, a repeated one adds its quantity
        Dim grid As New DataSet, gt = grid.Tables.Add("Grid"), xl As New DataSet, xt = xl.Tables.Add("Excel")
        For Each c In {"JGoodsID", "JGoodsCode", "JGridQty", "JGridPrice"} : gt.Columns.Add(c) : Next
        xt.Columns.Add("JGoodsCode") : xt.Columns.Add("JGridQty")
        xt.Rows.Add("G951", 2) : xt.Rows.Add("G951", 3) : xt.Rows.Add("G952", 1) : xt.Rows.Add("G953", 1)
        Dim bill As New DataTable
        bill.Columns.Add("JBillType")
        Dim sRet As String = Nothing
        ' The call returns 4 for the four Excel rows and builds three grid lines: the two G951
        ' rows merge into quantity 2 + 3 = 5, priced at the goods' sale price 4.
        Assert.AreEqual(4, cd.PImportGoodsByExcel(bill.Rows.Add(1201), grid, xl, Nothing, sRet, {"JGoodsCode", "JGridQty"}, True, False, False, True, False))
        Assert.AreEqual(3, gt.Rows.Count)
        ' The grid's columns are untyped, so quantity and price come back as strings.
        Assert.AreEqual("5", gt.Rows(0)("JGridQty"))
        Assert.AreEqual("4.0000", gt.Rows(0)("JGridPrice"))
        Assert.AreEqual(1, V("select count(*) from TGoods where JGoodsCode='G953'"))
    End Sub

    <Test>
    Public Sub ProceduresThroughTheFormsThatCallThem()
        ' The forms below use the shared UISupportForm.objClientData, so it is pointed at this
        ' fixture's connection.
        ClientShare.UISupportForm.objClientData = cd
        X("delete from TStockIOBill where JID in (961,962,963)", "delete from TStockIOGrid where JBillID in (961,962,963)",
          "insert into TStockIOBill (JID,JBillType,JStockID,JBillDate,JChkrID) values (961,1101,1,'2026-01-02',1),(962,1201,1,'2026-01-05',1),(963,1201,1,'2026-02-01',0)",
          "insert into TStockIOGrid (JBillID,JGoodsID,JGridQty) values (961,961,10),(962,961,3),(963,961,4)")
        ' GoodsBrowseForm's line for a bill 1403; GoodsInfo's stock box
        Dim ds = cd.PRunSelectCmd("Exec CGoodsStock2  @sEndDate='2026-01-04',@sFields=' JStockQty ',@sCon=' where JGoodsID = 961',@iStockID=1", True)
        ' Only bill 961, with 10 in, falls on or before the end date.
        Assert.AreEqual(10, ds.Tables(0).Rows(0)("JStockQty"))
        Using f As New ClientShare.GoodsInfo
            f.GetType.GetMethod("PShowStokQty", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, New Object() {1, 961})
            ' 7 is the 10 in from bill 961 less the 3 out on bill 962. Bill 963's 4, with JChkrID
            ' 0, is not taken.
            Assert.AreEqual(7, CDec(f.Controls.Find("txtJStockQty", True)(0).Text))
        End Using
        ' a partner's balance on a sale bill: approved rows only
        X("delete from TPayCollectBill where JSupClientID=962", "delete from TSupClient where JID in (962,963)", "delete from TBasicSort where JID=965",
          "insert into TSupClient (JID,JFunctionID) values (962,30700)",
          "insert into TPayCollectBill (JDeptID,JSupClientID,JBillDate,JAmt,JChkrID) values (1,962,'2026-01-01',100,1),(1,962,'2026-01-02',-30,1),(1,962,'2026-01-02',-50,0)")
        Dim bill As New DataTable, sTxt As String = Nothing
        For Each c In {"JBillType", "JSupClientID", "JDeptID"} : bill.Columns.Add(c, GetType(Integer)) : Next
        Using f As New ClientShare.UISupportForm
            f.PGetUnitCurrentBalance(sTxt, bill.Rows.Add(1201, 962, 1))
        End Using
        ' 100 − 30 = 70. The −50 row has JChkrID 0 and is left out.
        Assert.AreEqual(70, CDec(sTxt))
        ' BatchSetSupplyDept: the ticked departments get the suppliers of the ticked category
        X("delete from TSupplyDept where JSupplyID in (962,963)", "insert into TBasicSort (JID,JClassName,JFunctionID) values (965,'批发',30500)",
          "insert into TSupClient (JID,JClassID,JFunctionID) values (963,965,30800)", "update TDepartment set JDeptType=1 where JID=1")
        Using f As New ClientShare.BatchSetSupplyDept With {.iFunctionID = 30800, .iFuncClass = 30500}
            f.Show()
            ' Department 1 is ticked through its JSeleDept flag, and only category 965's node is
            ' ticked in the tree.
            f.objDataSet.Tables("VUserDeptFunc").Rows(0)("JSeleDept") = True
            For Each n As TreeNode In CType(f.Controls.Find("trvSupplyClass", True)(0), TreeView).Nodes(0).Nodes
                n.Checked = (n.Tag = 965)
            Next
            Dim o As New ModalAnswer
            f.GetType.GetMethod("tlbUISupport_ButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f,
                New Object() {f, New ToolBarButtonClickEventArgs(New ToolBarButton With {.Tag = "PSave"})})
            StringAssert.Contains("操作成功", o.sText)
        End Using
        ' Supplier 963 is in category 965 and is now linked to department 1. Supplier 962 has no
        ' category and gets no link.
        Assert.AreEqual(1, V("select count(*) from TSupplyDept where JSupplyID=963 and JDeptID=1"))
        Assert.AreEqual(0, V("select count(*) from TSupplyDept where JSupplyID=962"))
        ' an approved POS price adjustment: department 1's price, then the goods' own
        X("delete from TGoods where JID=964", "delete from TPosAdjGrid where JBillID=964", "delete from TGoodsPrice where JGoodsID=964",
          "insert into TGoods (JID,JSalePrice) values (964,8)", "insert into TPosAdjGrid (JBillID,JGoodsID,JNewPrice) values (964,964,6.5)")
        cd.PChangePosPriceByProc("CPosPriceAdjust", 1, 964, 1)
        ' With arguments 1 and 1, the goods' own price stays 8.
        Assert.AreEqual(8, V("select JSalePrice from TGoods where JID=964"))
        cd.PChangePosPriceByProc("CPosPriceAdjust", 0, 964, 0)
        ' With arguments 0 and 0, both the goods' price and department 1's price become 6.5.
        Assert.AreEqual("6.5000 6.5000", V("select concat(g.JSalePrice,' ',p.JSalePrice) from TGoods g join TGoodsPrice p on p.JGoodsID=g.JID and p.JDeptID=1 where g.JID=964"))
    End Sub
End Class
