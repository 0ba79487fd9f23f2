Imports System.Reflection
Imports NUnit.Framework
Imports ClientDataManage
Imports ClientShare
Imports NPOI.XSSF.UserModel

''' <summary>The batch operations (D1 to D3) from their windows, on MariaDB rows of the tests' own.</summary>
<TestFixture>
Public Class BatchTests
    Inherits DbFixture

    <TearDown>
    Public Sub CloseForms()
        PickerTests.CloseMine()
    End Sub

    Private Function V(ByVal sSql As String) As String
        ' The first column of every row is joined with commas, so an ordered multi-row result
        ' compares as one string, such as "97101:97101,97102:97101".
        Return String.Join(",", cd.PRunSelectCmd(sSql, True).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
    End Function

    ''' <summary>Runs a, answering sAnswer to every message box it shows; gives their texts.</summary>
    Friend Shared Function Answered(ByVal a As Action, Optional ByVal sAnswer As DialogResult = DialogResult.OK) As String
        ' Ticks run inside the modal loop that a blocks in, so any message box a raises is read
        ' and answered before a can return.
        Dim s As String = "", tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                ' ToList takes a snapshot because setting DialogResult closes the
                                ' form, and that changes OpenForms while it is being enumerated.
                                For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList
                                    ' The message text sits among the box's private String fields.
                                    ' All of them are joined with "|", and callers test the result
                                    ' with Contains.
                                    s &= String.Join("|", m.GetType.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) f.GetValue(m)))
                                    m.DialogResult = sAnswer
                                Next
                            End Sub
        tm.Start() : a() : tm.Stop()
        Return s
    End Function

    Private Shared Sub Tool(ByVal f As UISupportForm, ByVal sTag As String)
        ' The button is found by its Tag; First throws if the toolbar has no button with that tag.
        Dim b = CType(PickerTests.C(f, "tlbUISupport"), ToolBar).Buttons.Cast(Of ToolBarButton).First(Function(x) CStr(x.Tag) = sTag)
        ' Calls the private ButtonClick handler directly with a null sender, with the same button
        ' in the event args that a real click would carry.
        GetType(UISupportForm).GetMethod("tlbUISupport_ButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, New ToolBarButtonClickEventArgs(b)})
    End Sub

    Private Shared Sub Fill(ByVal f As Form, ByVal sName As String, ByVal sText As String)
        PickerTests.C(f, sName).Text = sText
        ' Leave handling resolves the typed code. "01" becomes the department name, and an unknown
        ' card code clears the box after the message.
        PickerTests.Raise(PickerTests.C(f, sName), "OnLeave")
    End Sub

    <Test>
    Public Sub PartnersOfTheTickedCategoriesGoToTheTickedDepartments()
        ' Category 97101 holds partners 97101 (function 30700) and 97103 (function 30800), and
        ' category 97102 holds 97102. Department 97101 is granted to user 1.
        X("delete from TBasicSort where JID in (97101,97102)", "delete from TSupClient where JID between 97101 and 97103",
          "delete from TSupplyDept where JSupplyID between 97101 and 97103", "delete from TDepartment where JID=97101", "delete from TUserDeptFunc where JDeptID=97101",
          "insert into TBasicSort (JID,JClassCode,JClassName,JFunctionID) values (97101,'BK1','甲类',30400),(97102,'BK2','乙类',30400)",
          "insert into TSupClient (JID,JSupClientCode,JClassID,JFunctionID) values (97101,'BS1',97101,30700),(97102,'BS2',97102,30700),(97103,'BS3',97101,30800)",
          "insert into TDepartment (JID,JClassCode,JClassName) values (97101,'BD1','批量店')", "insert into TUserDeptFunc (JUserID,JDeptID) values (1,97101)")
        Try
            Dim f As New BatchSetSupplyDept With {.iFunctionID = 30700, .iFuncClass = 30400}
            f.Show()
            Dim g = CType(PickerTests.C(f, "flgDept"), C1.Win.C1FlexGrid.C1FlexGrid)
            Dim oRoot = CType(PickerTests.C(f, "trvSupplyClass"), TreeView).Nodes(0)
            StringAssert.Contains("尚未选择机构", Answered(Sub() Tool(f, "PSave")))
            ' PSeleBill ticks every data row, skipping grid row 0, which is the heading. It is
            ' pressed again before one department is ticked by hand.
            Tool(f, "PSeleBill")
            Assert.IsTrue(g.Rows.Cast(Of C1.Win.C1FlexGrid.Row).Where(Function(r) r.Index > 0).All(Function(r) CBool(r("JSeleDept"))))
            Tool(f, "PSeleBill")
            Dim oRow = g.Rows.Cast(Of C1.Win.C1FlexGrid.Row).First(Function(r) r.Index > 0 AndAlso CInt(r("JDeptID")) = 97101)
            oRow("JSeleDept") = True
            StringAssert.Contains("尚未选择客户分类", Answered(Sub() Tool(f, "PSave")))
            ' Ticking category 97101 saves only partner 97101. Partner 97103 belongs to that
            ' category too, but its function 30800 differs from the form's 30700.
            oRoot.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "甲类").Checked = True
            StringAssert.Contains("操作成功", Answered(Sub() Tool(f, "PSave")))
            Assert.AreEqual("97101:97101", V("select concat(JSupplyID,':',JDeptID) from TSupplyDept where JSupplyID between 97101 and 97103"))
            ' "all" gives every customer, once
            oRoot.Checked = True
            StringAssert.Contains("操作成功", Answered(Sub() Tool(f, "PSave")))
            Assert.AreEqual("97101:97101,97102:97101", V("select concat(JSupplyID,':',JDeptID) from TSupplyDept where JSupplyID between 97101 and 97103 order by JSupplyID"))
        Finally
            ' The grant is removed in Finally, so department 97101 never stays linked to user 1.
            X("delete from TUserDeptFunc where JDeptID=97101")
        End Try
    End Sub

    <Test>
    Public Sub ClearZeroesThePointsOfTheChosenCardOnly()
        X("delete from TMemberCard where JEmpCode like 'BC%'", "insert into TMemberCard (JEmpCode,JEmpName,JDeptID,JEndQty,JYearQty) values " &
          "('BC1','卡一',1,50,80),('BC2','卡二',1,30,40)")
        Dim f As New ClearCardIntegral
        f.Show()
        Fill(f, "idxJDeptID", "01")
        Assert.AreEqual("总部", PickerTests.C(f, "idxJDeptID").Text)
        StringAssert.Contains("查询不到", Answered(Sub() Fill(f, "txtJCardCode", "BCX")))
        Assert.AreEqual("", PickerTests.C(f, "txtJCardCode").Text)
        Fill(f, "txtJCardCode", "BC1")
        Assert.AreEqual("卡一", PickerTests.C(f, "txtJCardCode").Text)
        ' "no" leaves every card as it was
        Answered(Sub() PickerTests.Click(f, "btnSure"), DialogResult.No)
        ' The values come back with four decimal places, as in the expected strings.
        Assert.AreEqual("50.0000 80.0000,30.0000 40.0000", V("select concat(JEndQty,' ',JYearQty) from TMemberCard where JEmpCode like 'BC%' order by JEmpCode"))
        StringAssert.Contains("清零成功", Answered(Sub() PickerTests.Click(f, "btnSure"), DialogResult.Yes))
        Assert.AreEqual("0.0000 80.0000,30.0000 40.0000", V("select concat(JEndQty,' ',JYearQty) from TMemberCard where JEmpCode like 'BC%' order by JEmpCode"))
        ' only the ticked kind of points is cleared
        f = New ClearCardIntegral
        f.Show()
        Fill(f, "txtJCardCode", "BC2")
        CType(PickerTests.C(f, "chkJEndQty"), CheckBox).Checked = False
        CType(PickerTests.C(f, "chkJYearQty"), CheckBox).Checked = True
        StringAssert.Contains("清零成功", Answered(Sub() PickerTests.Click(f, "btnSure"), DialogResult.Yes))
        Assert.AreEqual("0.0000 80.0000,30.0000 0.0000", V("select concat(JEndQty,' ',JYearQty) from TMemberCard where JEmpCode like 'BC%' order by JEmpCode"))
    End Sub

    <Test>
    Public Sub ClearOfCardsWithoutBusinessKeepsTheCardsWithAMemberSale()
        ' Card 97111 is a sale's JCustomID, while 97112 appears only as a JSaveCardID. Both sales
        ' are dated inside the 2026 range set below.
        X("delete from TMemberCard where JID in (97111,97112)", "delete from TPosBill where JID in (97111,97112)", "delete from TDepartment where JID=97111",
          "delete from TUserDeptFunc where JDeptID=97111", "insert into TDepartment (JID,JClassCode,JClassName) values (97111,'BD2','清零店')",
          "insert into TUserDeptFunc (JUserID,JDeptID) values (1,97111)",
          "insert into TMemberCard (JID,JEmpCode,JEmpName,JDeptID,JEndQty) values (97111,'BM1','有消费',97111,60),(97112,'BM2','无消费',97111,20)",
          "insert into TPosBill (JID,JDeptID,JBillDate,JCustomID,JSaveCardID) values (97111,97111,'2026-03-05',97111,0),(97112,97111,'2026-03-05',0,97112)")
        Try
            Dim f As New ClearCardIntegral
            f.Show()
            Fill(f, "idxJDeptID", "BD2")
            CType(PickerTests.C(f, "chkTip"), CheckBox).Checked = True
            CType(PickerTests.C(f, "dtpJBeginDate"), DateTimePicker).Value = #1/1/2026#
            CType(PickerTests.C(f, "dtpJEndDate"), DateTimePicker).Value = #12/31/2026#
            StringAssert.Contains("清零成功", Answered(Sub() PickerTests.Click(f, "btnSure"), DialogResult.Yes))
            ' the member card of the sale (JCustomID) is kept; a stored-value card of the same number is no member's business
            Assert.AreEqual("60.0000,0.0000", V("select JEndQty from TMemberCard where JID in (97111,97112) order by JID"))
        Finally
            ' The cleanup repeats the setup's deletes so that department 97111 and its rows are
            ' gone even after a failure.
            X("delete from TMemberCard where JID in (97111,97112)", "delete from TPosBill where JID in (97111,97112)", "delete from TDepartment where JID=97111",
              "delete from TUserDeptFunc where JDeptID=97111")
        End Try
    End Sub

    <Test>
    Public Sub ImportAddsTheNewCardsOfAWorkbookAndSkipsTheKnownOnes()
        ' IC2 is already present, so the import must skip it.
        X("delete from TSaveCard where JSaveCardCode like 'IC%'", "insert into TSaveCard (JSaveCardCode,JSaveCardName) values ('IC2','旧卡')")
        Dim sFile = IO.Path.Combine(IO.Path.GetTempPath, "pick_cards.xlsx")
        Dim wb As New XSSFWorkbook, sh = wb.CreateSheet("卡")
        For i = 0 To 3
            Dim r = sh.CreateRow(i)
            For j = 0 To 2
                ' Row 0 holds the headings, and rows 1 to 3 hold IC1 to IC3 with passwords 121 to
                ' 123.
                If i = 0 Then r.CreateCell(j).SetCellValue({"卡号", "姓名", "密码"}(j)) Else r.CreateCell(j).SetCellValue({"IC" & i, "客" & i, "12" & i}(j))
            Next
        Next
        Using s = IO.File.Create(sFile)
            wb.Write(s)
        End Using
        Dim f As New ImportCard
        f.Show()
        PickerTests.C(f, "txtExcelPathAndName").Text = sFile
        ' The first Next reads the file and offers its sheet. The second accepts the range and
        ' moves on to field mapping.
        PickerTests.Click(f, "btnNext")
        Assert.AreEqual("卡", PickerTests.C(f, "cmbSheetName").Text)
        PickerTests.C(f, "txtStartToEnd").Text = "A1：C4"
        PickerTests.Click(f, "btnNext")
        ' M sets a field's mapping combo. Indexes 1 to 3 pick the sheet's first to third column,
        ' as the final assertion bears out.
        Dim M = Sub(sField As String, i As Integer) CType(PickerTests.C(f, sField), ComboBox).SelectedIndex = i
        ' the card code must be mapped, and no column twice
        M("JSaveCardName", 2)
        StringAssert.Contains("请匹配卡号字段", Answered(Sub() PickerTests.Click(f, "btnNext")))
        M("JSaveCardCode", 2)
        StringAssert.Contains("不同的字段不能匹配同一列", Answered(Sub() PickerTests.Click(f, "btnNext")))
        ' Code takes column 1 and password column 3, while the name stays on column 2.
        M("JSaveCardCode", 1) : M("JPassword", 3)
        StringAssert.Contains("共导入 2 条新数据", Answered(Sub() PickerTests.Click(f, "btnNext")))
        Assert.AreEqual("IC1,IC3", f.sSaveCardCode)
        ' Passwords are stored as PSetPw of the sheet text. IC2 keeps its old name and gains no
        ' sheet data, and every card gets type 1.
        Assert.AreEqual("IC1 客1 " & cd.PSetPw("121") & " 1,IC2 旧卡  1,IC3 客3 " & cd.PSetPw("123") & " 1",
                        V("select concat_ws(' ',JSaveCardCode,JSaveCardName,JPassword,JCardType) from TSaveCard where JSaveCardCode like 'IC%' order by JSaveCardCode"))
        ' A newly imported card ends one year from today.
        Assert.AreEqual("1", V("select count(*) from TSaveCard where JSaveCardCode='IC1' and date(JEndDate)=date(date_add(now(),interval 1 year))"))
    End Sub

End Class
