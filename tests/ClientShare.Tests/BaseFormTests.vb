Imports NUnit.Framework
Imports ClientDataManage
Imports ClientShare
Imports System.Reflection

''' <summary>The base form's services (UISupportForm, jobs H1 to H9) on MariaDB rows of the tests' own.</summary>
<TestFixture>
Public Class BaseFormTests
    Inherits DbFixture
    Private f As UISupportForm
    Private g As New DataGrid

    <OneTimeSetUp>
    Public Sub BaseForm()
        ' Department 7101 is recreated with code '7101' and a known name. The chooser, code
        ' lookup, approval, price and balance tests all look this row up.
        X("delete from TDepartment where JID=7101", "insert into TDepartment (JID,JClassCode,JClassName) values (7101,'7101','七店')")
        f = New UISupportForm
        ' f is shown once, before any test, so its controls exist on screen. That includes the
        ' toolbar and the grid g that Bills binds rows into.
        f.Controls.Add(g) : f.Show()
    End Sub

    <OneTimeTearDown>
    Public Sub Done()
        f.Dispose()
    End Sub

    Private Function V(ByVal sSql As String) As Object
        ' Returns the first column of the first row of the first result table. It throws if the
        ' query returns no rows, so callers query counts or rows they have just written.
        Return cd.PRunSelectCmd(sSql, True).Tables(0).Rows(0)(0)
    End Function

    ''' <summary>Calls a (protected) service of the base form f.</summary>
    Private Function C(ByVal sName As String, ByVal ParamArray a() As Object) As Object
        ' BindingFlags.NonPublic lets the test reach f's protected services. When the caller
        ' passes an Object array as a, that same array goes to InvokeMember. ByRef parameters
        ' therefore come back written into it, which is how PImportGoodsByExcel and
        ' PGetUnitCurrentBalance are read. The result is Object, so callers use it late-bound, as
        ' r.sName or ("JClassName").
        Return GetType(UISupportForm).InvokeMember(sName, BindingFlags.InvokeMethod Or BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, f, a)
    End Function

    ''' <summary>A browse form's view of the stock bill iID (VStockIOBillList), shown in the grid g on its row.</summary>
    Private Function Bills(ByVal iID As Integer) As DataView
        ' The bill's approval, reference and void state come from the database row itself, not
        ' from values built by the test.
        Dim t = cd.PSelect("TStockIOBill", " Where JID = " & iID, True).Tables(0)
        ' The table is renamed so that the table style below maps onto it. The services then get a
        ' view named like the browse form's.
        t.TableName = "VStockIOBillList"
        Dim ts As New DataGridTableStyle With {.MappingName = t.TableName}
        ts.GridColumnStyles.Add(New DataGridTextBoxColumn With {.MappingName = "JID"})
        g.TableStyles.Clear() : g.TableStyles.Add(ts)
        ' The loaded bill is made the grid's current row before the view is handed to the service
        ' together with g.
        g.DataSource = t : g.CurrentRowIndex = 0
        Return t.DefaultView
    End Function

    <Test>
    Public Sub OpensEditFormsAndPicksARowInTheChooser()
        ' e is a separate form, so PUseModifyForm sets up that form's ids and leaves f's alone.
        ' The assertion order is JVID 7, function 30710, use type 1, and an operation id of 35020
        ' that the service sets.
        Dim e As New UISupportForm, o As New ModalAnswer
        C("PUseModifyForm", e, 30710, 7, 1)
        Assert.AreEqual({7, 30710, 1, 35020}, {e.iJVID, e.iFunctionID, e.iUseTypeID, e.iOperationID})
        ' the user seeks the department by its code in the chooser and takes it
        Pick("7101")
        C("PShowChooseForm", 30100)
        ' The row taken in the chooser is kept in the private field oRecRow, which is read here by
        ' reflection.
        Dim r As DataRow = GetType(UISupportForm).GetField("oRecRow", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
        Assert.AreEqual("七店", r("JClassName"))
        ' the inner supplying departments of department 7101
        X("delete from TInnerDeptPSObject where JDeptID=7101", "insert into TInnerDeptPSObject (JDeptID,JPSDeptID,JPSType) values (7101,1,1)")
        Pick("")
        ' The supplier row inserted just above is what the query form returns for department 7101
        ' and type 1.
        Assert.AreEqual("总部", C("POpenQueryFrom", 30145, 1, 7101)("JClassName"))
    End Sub

    ''' <summary>When the chooser opens, types sSeek in its seek box and presses OK.</summary>
    Private Sub Pick(ByVal sSeek As String)
        OnShown(Of ChooseForm)(Sub(m)
                                   ' The first TextBox inside any Panel is taken as the seek box,
                                   ' and the first Button inside any Panel as OK. A change to the
                                   ' chooser's layout would make these lines hit other controls.
                                   m.Controls.OfType(Of Panel).SelectMany(Function(p) p.Controls.OfType(Of TextBox)).First.Text = sSeek
                                   ' DoEvents lets the text change be handled before the click
                                   ' reads the seek box.
                                   Application.DoEvents()
                                   m.Controls.OfType(Of Panel).SelectMany(Function(p) p.Controls.OfType(Of Button)).First.PerformClick()
                               End Sub)
    End Sub

    ''' <summary>Does a on the dialog T once it shows (a message box it opens is answered OK), then cancels it if still open.</summary>
    Private Sub OnShown(Of T As Form)(ByVal a As Action(Of T))
        ' The form is found by polling because the dialog is modal. The caller's next call blocks
        ' in the dialog's message loop, and Windows Forms timer ticks run inside that loop. So
        ' OnShown must come before the call that opens T.
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim m = Application.OpenForms.OfType(Of T).FirstOrDefault
                                If m Is Nothing OrElse Not m.Visible Then Return
                                ' The timer is stopped before the action runs, so the action runs
                                ' only once even if T stays open across later ticks.
                                tm.Stop()
                                Dim mb As New Timer With {.Interval = 50}
                                AddHandler mb.Tick, Sub()
                                                        ' A second timer answers, with OK, the most recently
                                                        ' opened modal form other than T, such as a message
                                                        ' box raised by a. Otherwise that box would block a
                                                        ' forever.
                                                        Dim l = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x IsNot m)
                                                        If l IsNot Nothing Then mb.Stop() : l.DialogResult = DialogResult.OK
                                                    End Sub
                                ' mb is stopped right after a returns, so it cannot answer a later
                                ' dialog of the same test.
                                mb.Start() : a(m) : mb.Stop()
                                ' If a left T open, it is cancelled so that the blocked call
                                ' returns and the test goes on.
                                If m.Visible Then m.DialogResult = DialogResult.Cancel
                            End Sub
        tm.Start()
    End Sub

    <Test>
    Public Sub PrintSettingsNeedTheRightAndAreSaved()
        X("delete from TBodyLocation where JFunctionID=7199")
        ' With function id 0 the call is refused with the permission message. Function 30710, set
        ' afterwards, lets the setup dialog open.
        f.iFunctionID = 0
        Dim o As New ModalAnswer
        C("PSetPrintPara", 7199)
        StringAssert.Contains("没有此项操作的权限", o.sText)
        f.iFunctionID = 30710
        ' Presses the button whose caption starts with the save text, inside the dialog's first
        ' FlowLayoutPanel.
        OnShown(Of TSParameterSetupForm)(Sub(m) m.Controls.OfType(Of FlowLayoutPanel).First.Controls.OfType(Of Button).First(Function(b) b.Text.StartsWith("保存")).PerformClick())
        C("PSetPrintPara", 7199)
        ' A count of exactly 1 proves the save, because the rows for function 7199 were deleted at
        ' the start.
        Assert.AreEqual(1, V("select count(*) from TBodyLocation where JFunctionID=7199"))
    End Sub

    <Test>
    Public Sub ImportsBillLinesFromAnExcelSheet()
        X("delete from TGoods where JID=7131", "insert into TGoods (JID,JGoodsCode,JBuyPrice) values (7131,'G7131',2)")
        ' The sheet has a heading row and two lines. Goods 7131 has JBuyPrice 2, yet the sheet's
        ' 2.5 is the price the line is expected to take.
        Dim sFile = IO.Path.Combine(IO.Path.GetTempPath, "base_import.xlsx"), wb As New NPOI.XSSF.UserModel.XSSFWorkbook, sh = wb.CreateSheet("S")
        For Each sRow In {({"货品编码", "数量", "单价"}), ({"G7131", "3", "2.5"}), ({"G7199", "1", "1"})}
            Dim r = sh.CreateRow(sh.PhysicalNumberOfRows)
            For i = 0 To 2 : r.CreateCell(i).SetCellValue(sRow(i)) : Next
        Next
        Using s = IO.File.Create(sFile) : wb.Write(s) : End Using
        ' ds holds the bill's line table TStockIOGrid with the columns the import fills. b is a
        ' one-column table whose row supplies bill type 1101.
        Dim ds As New DataSet, t = ds.Tables.Add("TStockIOGrid"), b As New DataTable
        For Each sCol In {"JGoodsID", "JGridOrderID", "JBillType"} : t.Columns.Add(sCol, GetType(Integer)) : Next
        t.Columns.Add("JGridQty", GetType(Decimal)) : t.Columns.Add("JGridPrice", GetType(Decimal)) : b.Columns.Add("JBillType", GetType(Integer))
        ' the user picks the file and its sheet, reads it (the columns match by their headings) and imports
        OnShown(Of ImportExcel)(Sub(m)
                                    Dim F = Function(n As String) GetType(ImportExcel).GetField(n, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(m)
                                    ' The private controls are set directly. The sheet name is
                                    ' added by hand rather than read from the file.
                                    F("txtFile").Text = sFile : F("cmbSheet").Items.Add("S") : F("cmbSheet").SelectedIndex = 0
                                    F("_btnRead").PerformClick() : F("_btnPOK").PerformClick()
                                    Dim o As New ModalAnswer
                                End Sub)
        ' Arguments are in PImportGoodsByExcel's order: the bill row of type 1101, the dataset
        ' holding the lines, bill type 1101 and two False flags. The Nothing slots are passed as
        ' they are.
        Dim a() As Object = {b.Rows.Add(1101), Nothing, ds, Nothing, 1101, False, False}
        Assert.IsTrue(C("PImportGoodsByExcel", a))
        Assert.AreEqual({7131, 1, 3, 2.5}, {t.Rows(0)("JGoodsID"), t.Rows(0)("JGridOrderID"), t.Rows(0)("JGridQty"), t.Rows(0)("JGridPrice")})
        Assert.AreEqual({2, 1101}, {t.Rows(1)("JGridOrderID"), t.Rows(1)("JBillType")})
    End Sub

    <Test>
    Public Sub CodeToIDAndNameWithinTheUsersPartners()
        X("delete from TSupClient where JID=7102", "delete from TUserSupClient where JSupClientID=7102",
          "insert into TSupClient (JID,JSupClientCode,JSupClientName) values (7102,'S7102','七商')")
        ' The arguments are a Where clause, the table, the name column and the id column. The
        ' result exposes sName and iID.
        Dim r = C("PCodetoIDName", " Where JClassCode = '7101'", "TDepartment", "JClassName", "JID")
        Assert.AreEqual("七店", r.sName)
        Assert.AreEqual(7101, r.iID)
        Dim o As New ModalAnswer
        ' An unmatched code gives iID 0 and also raises a message.
        Assert.AreEqual(0, C("PCodetoIDName", " Where JClassCode = 'none'", "TDepartment", "JClassName", "JID").iID)
        StringAssert.Contains("查询不到", o.sText)
        ' This is a shared flag, so it is reset in Finally; a failing assertion would otherwise
        ' leave it on for later tests.
        ClientPara.bLimitSupClient = True
        Try
            o = New ModalAnswer
            ' Partner 7102 exists, but while it is not linked to user 1 the limited lookup returns
            ' 0. Once the link row is inserted, the same lookup returns its name.
            Assert.AreEqual(0, C("PCodetoIDName", " Where JSupClientCode = 'S7102'", "TSupClient", "JSupClientName", "JID").iID)
            X("insert into TUserSupClient (JUserID,JSupClientID) values (1,7102)")
            Assert.AreEqual("七商", C("PCodetoIDName", " Where JSupClientCode = 'S7102'", "TSupClient", "JSupClientName", "JID").sName)
        Finally
            ClientPara.bLimitSupClient = False
        End Try
    End Sub

    <Test>
    Public Sub ApprovesABillButNotOnesOwnWhereTheDepartmentForbidsIt()
        ' Bill 7111 is entered by user 1 in department 7101, and department parameter 7006 starts
        ' at 0.
        X("delete from TStockIOBill where JID=7111", "delete from TDeptPara where JDeptID=7101",
          "insert into TStockIOBill (JID,JBillType,JDeptID,JBillDate,JInputrID) values (7111,1101,7101,now(),1)",
          "insert into TDeptPara (JDeptID,JParaID,JPara) values (7101,7006,0)")
        Dim o As New ModalAnswer
        ' With 7006 at 0, the acting user cannot approve a bill they entered. At 1 approval passes
        ' and writes that user's id, 1, into JChkrID.
        Assert.IsFalse(C("PCheckBrowseBill", Bills(7111), g))
        StringAssert.Contains("不允许审核自己", o.sText)
        X("update TDeptPara set JPara=1 where JDeptID=7101")
        o = New ModalAnswer
        Assert.IsTrue(C("PCheckBrowseBill", Bills(7111), g))
        StringAssert.Contains("审核成功", o.sText)
        Assert.AreEqual(1, V("select JChkrID from TStockIOBill where JID=7111"))
        o = New ModalAnswer
        ' Approving the same bill again by id is refused with the already-approved message.
        Assert.IsFalse(C("PCheckBrowseBillByID", Bills(7111), 7111))
        StringAssert.Contains("已经审核", o.sText)
    End Sub

    <Test>
    Public Sub MultiLevelApprovalGoesLevelByLevel()
        ' Bill type 1198 is set to two levels for departments '3,7101', with each grade approved.
        ' Only level 2 has an approver row, and it first names user 2.
        X("delete from TStockIOBill where JID=7115", "delete from TDeptPara where JDeptID=7101", "delete from TSetLevelCheckgrid where JBillID=7101",
          "delete from TSetLevelCheckBill where JID=7101", "insert into TDeptPara (JDeptID,JParaID,JPara) values (7101,7006,1)",
          "insert into TStockIOBill (JID,JBillType,JDeptID,JBillDate) values (7115,1198,7101,now())",
          "insert into TSetLevelCheckBill (JID,JBillType,JCheckLevel,JUseDept,JEachGradeCheck) values (7101,1198,2,'3,7101',1)",
          "insert into TSetLevelCheckgrid (JBillID,Jlevel,JUserID) values (7101,2,2)")
        Dim o As New ModalAnswer
        Assert.IsFalse(C("PCheckBrowseBill", Bills(7115), g))
        StringAssert.Contains("不是该级审核人", o.sText)
        X("update TSetLevelCheckgrid set JUserID=1 where JBillID=7101")
        ' User 1 approves twice. The first pass sets JchkrID2 to 1 while JChkrID stays 0, giving
        ' "1 0". The second also sets JChkrID, giving "1 1".
        For Each s In {"1 0", "1 1"}
            o = New ModalAnswer
            Assert.IsTrue(C("PCheckBrowseBill", Bills(7115), g))
            Assert.AreEqual(s, V("select concat(JchkrID2,' ',JChkrID) from TStockIOBill where JID=7115"))
        Next
    End Sub

    <Test>
    Public Sub VoidsOrCompletesABillUnlessApprovedOrReferredTo()
        ' Bill 7112 is unapproved but referenced by a pay/collect line, 7113 is unapproved and
        ' free, and 7114 is already approved.
        X("delete from TStockIOBill where JID in (7112,7113,7114)", "delete from TPayCollectGrid where JUseID=7112",
          "insert into TStockIOBill (JID,JBillType,JDeptID,JBillDate,JChkrID) values (7112,1101,1,now(),0),(7113,1101,1,now(),0),(7114,1101,1,now(),1)",
          "insert into TPayCollectGrid (JUseID) values (7112)")
        Dim o As New ModalAnswer
        Assert.IsFalse(C("PCancelBrowseBill", Bills(7112), g))
        StringAssert.Contains("已被其他单据引用", o.sText)
        o = New ModalAnswer
        Assert.IsFalse(C("PCancelBrowseBill", Bills(7114), g))
        StringAssert.Contains("已审核，不能取消", o.sText)
        X("delete from TPayCollectGrid where JUseID=7112")
        ' With the reference removed, 7112 can now be voided.
        Assert.IsTrue(C("PCancelBrowseBill", Bills(7112), g))
        Assert.IsTrue(C("PCompleteOrderBill", Bills(7113), g))
        ' Voiding leaves JUseID at -1 and completing leaves it at -2, read in JID order.
        Assert.AreEqual("-1 -2", V("select group_concat(JUseID order by JID separator ' ') from TStockIOBill where JID in (7112,7113)"))
        o = New ModalAnswer
        Assert.IsFalse(C("PCompleteOrderBill", Bills(7113), g))
        StringAssert.Contains("冲红", o.sText)
    End Sub

    <Test>
    Public Sub PricesForABillLine()
        ' Bills of partner 7102 are cleared, so no earlier bill of that partner exists when the
        ' line price is worked out.
        X("delete from TGoods where JID=7121", "delete from TGoodsPrice where JGoodsID=7121", "delete from TStockIOBill where JSupClientID=7102",
          "insert into TGoods (JID,JBuyPrice,JSalePrice) values (7121,6,9)", "insert into TGoodsPrice (JDeptID,JGoodsID,JSalePrice) values (7101,7121,8)")
        ' Department 7101 has its own sale price of 8. Department 1 has none and falls back to the
        ' goods' 9, and an unknown goods id yields Nothing.
        Assert.AreEqual(8, C("PGetPriceFromTGoods", 7121, 7101, 1)("JSalePrice"))
        Assert.AreEqual(9, C("PGetPriceFromTGoods", 7121, 1, 1)("JSalePrice"))
        Assert.IsNull(C("PGetPriceFromTGoods", -5, 1, 1))
        Dim ds As New DataSet, l As New DataTable
        ds.Tables.Add("TStockIOBill").Columns.AddRange({New DataColumn("JSupClientID"), New DataColumn("JBillType"), New DataColumn("JDeptID")})
        l.Columns.Add("JGoodsID") : l.Columns.Add("JGridPrice", GetType(Decimal))
        ' The arguments are a bill header (partner 7102, type 1101, department 1), a line row for
        ' goods 7121 and the goods id. The service writes 6, the goods' JBuyPrice, into the line's
        ' JGridPrice.
        Dim a() As Object = {ds.Tables(0).Rows.Add(7102, 1101, 1), l.Rows.Add(7121), 7121}
        C("PGetInOutPriceByBill", a)
        Assert.AreEqual(6, l.Rows(0)("JGridPrice"))
    End Sub

    <Test>
    Public Sub ScopeOfTheUsersDepartments()
        X("delete from TUserDeptReport where JUserID=1")
        ' With no report departments for user 1, the condition is the column equal to 1. The
        ' strings are compared whole, so spacing matters.
        Assert.AreEqual(" and ( b.JDeptID = 1) ", C("PGetMaxDeptLimCondition", "b.JDeptID"))
        Assert.AreEqual(" and ( JDeptID = 1) ", C("PGetMaxDeptLimCondition", "JDeptID", True))
        ' The -2, 0 form gives "= -1" while the user has no rows, and an in-list of the rows once
        ' they exist.
        Assert.AreEqual(" and JDeptID = -1 ", C("PGetMaxDeptLimCondition", "JDeptID", -2, 0))
        X("insert into TUserDeptReport (JUserID,JDeptID) values (1,1),(1,7101)")
        Assert.AreEqual(" and JDeptID in ( 1,7101) ", C("PGetMaxDeptLimCondition", "JDeptID", -2, 0))
        ' where the department says so (7033), only the inputter may modify a bill
        X("delete from TDeptPara where JDeptID=7103", "insert into TDeptPara (JDeptID,JParaID,JPara) values (7103,7033,1)")
        Dim t As New DataTable
        For Each s In {"JID", "JDeptID", "JInputrID"} : t.Columns.Add(s, GetType(Integer)) : Next
        ' Two bills of department 7103, whose parameter 7033 is 1, entered by users 1 and 2. With
        ' argument 1 the check passes; with 2 it is refused with the inputter-only message.
        t.Rows.Add(1, 7103, 1) : t.Rows.Add(2, 7103, 2)
        Assert.IsTrue(C("PChkModifyBillByDeptSameOperator", t.DefaultView, 1))
        Dim o As New ModalAnswer
        Assert.IsFalse(C("PChkModifyBillByDeptSameOperator", t.DefaultView, 2))
        StringAssert.Contains("只有制单人", o.sText)
    End Sub

    <Test>
    Public Sub BalanceWithAnotherDepartmentIsShownFromOurSide()
        X("delete from TPayCollectBill where JSecondDeptID=7101",
          "insert into TPayCollectBill (JDeptID,JSecondDeptID,JBillDate,JAmt,JChkrID) values (1,7101,'2026-01-01',40,1)")
        Dim t As New DataTable
        For Each s In {"JBillType", "JSupClientID", "JDeptID", "JSecondDeptID"} : t.Columns.Add(s, GetType(Integer)) : Next
        ' a(0) receives the balance ByRef through C. For a type 1106 row from department 1 toward
        ' 7101, the approved 40 comes back as -40.
        Dim a() As Object = {Nothing, t.Rows.Add(1106, 0, 1, 7101), ""}
        C("PGetUnitCurrentBalance", a)
        Assert.AreEqual(-40, CDec(a(0)))
    End Sub

    <Test>
    Public Sub ToolbarButtonsByTheirTags()
        Dim tb = f.Controls.OfType(Of ToolBar).First
        ' The assertion demands that exactly PSave and PExit are enabled, in toolbar order, so
        ' every other button must end up disabled.
        C("PCtlToolBarOper", tb, New String() {"PSave", "PExit"}, 1, UISupportForm.ToolBarButtonStatus.Enable)
        Assert.AreEqual({"PSave", "PExit"}, tb.Buttons.Cast(Of ToolBarButton).Where(Function(b) b.Enabled).Select(Function(b) CStr(b.Tag)))
    End Sub

    <Test>
    Public Sub OneWindowOfAKindAndTwoOfTheLinkedBill()
        ' The first GetInstance(1314) is granted and a second is refused. After 1303 is granted
        ' and released, 1314 is granted again.
        Assert.IsTrue(UISupportForm.GetInstance(1314))
        Assert.IsFalse(UISupportForm.GetInstance(1314))
        Assert.IsTrue(UISupportForm.GetInstance(1303))
        Assert.IsTrue(UISupportForm.DelInstance(1303))
        Assert.IsTrue(UISupportForm.GetInstance(1314))
        ' GetInstance2 grants 61764 twice and refuses the third request.
        Assert.AreEqual({True, True, False}, {UISupportForm.GetInstance2(61764), UISupportForm.GetInstance2(61764), UISupportForm.GetInstance2(61764)})
        ' These are Shared members, so the test releases its registrations to keep them out of
        ' later tests.
        For Each i In {1314, 61764, 61764}
            UISupportForm.DelInstance(i)
        Next
    End Sub

End Class
