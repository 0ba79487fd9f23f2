Imports System.Reflection
Imports NUnit.Framework
Imports ClientDataManage
Imports ClientShare

''' <summary>The chart of accounts (A7), the birthday reminder (A10) and the user log (A11), opened as the start does.</summary>
<TestFixture>
Public Class AccountTests
    Inherits DbFixture

    ''' <summary>
    ''' Tests the account chart form, the birthday reminder and the user log form against the
    ''' database. Each test first seeds rows in its own code and ID ranges through X, deleting
    ''' earlier rows in the same ranges first. Toolbar commands run through Press, which calls the
    ''' form's private click handler by reflection. Modal windows that open meanwhile are handled by
    ''' a Modals timer, which applies the queued actions in order and records each window's private
    ''' string fields so tests can assert on message texts. C, F, All, Tree and Node find controls,
    ''' private fields and tree nodes for the assertions.
    ''' </summary>
    Private Function V(ByVal sSql As String) As Object
        Return cd.PRunSelectCmd(sSql, True).Tables(0).Rows(0)(0)
    End Function

    Private Shared Function C(ByVal f As Form, ByVal sName As String) As Control
        Return f.Controls.Find(sName, True)(0)
    End Function

    Private Shared Function F(ByVal o As Object, ByVal sName As String, Optional ByVal t As Type = Nothing) As Object
        ' t names the type whose private field is read; private fields declared on a base type are
        ' not found through the runtime type, so the caller can pass the declaring type.
        Return If(t, o.GetType).GetField(sName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    ' a toolbar button pressed, while the modal windows it opens are handled in turn
    Private Shared Function Press(ByVal f As Form, ByVal sTag As String, ByVal ParamArray oModal() As Action(Of Form)) As Modals
        ' The Modals object is made before the handler runs, so its timer is already running when
        ' the handler blocks in a modal window; the modal window's message loop still delivers the
        ' timer's ticks.
        Dim m As New Modals(oModal)
        ' The handler gets Nothing as sender and a new button that carries only sTag as its Tag.
        f.GetType.GetMethod("tlbUISupport_ButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, New ToolBarButtonClickEventArgs(New ToolBarButton With {.Tag = sTag})})
        Return m
    End Function

    Private Shared Function Answer(ByVal r As DialogResult) As Action(Of Form)
        ' Setting DialogResult on a modal form closes it and makes its ShowDialog return r.
        Return Sub(d) d.DialogResult = r
    End Function

    Private Class Modals
        Private WithEvents oTimer As New Timer With {.Interval = 50}
        Private oQueue As Queue(Of Action(Of Form)), oLast As Form
        Public sTexts As String = ""
        Public Sub New(ByVal oModal() As Action(Of Form))
            oQueue = New Queue(Of Action(Of Form))(oModal)
            ' With no actions the timer never starts, so a test that passes none relies on no
            ' modal window opening.
            If oQueue.Count > 0 Then oTimer.Start()
        End Sub
        Private Sub oTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles oTimer.Tick
            For Each d As Form In Application.OpenForms
                ' oLast stops one dialog, still visible on the next tick, from taking a second
                ' action; only a different modal form takes the next one.
                If d.Modal AndAlso d.Visible AndAlso d IsNot oLast Then
                    oLast = d
                    ' Each dialog adds its private string fields joined by "|" and ended by ";".
                    ' Tests search sTexts for message texts this way.
                    sTexts &= String.Join("|", d.GetType.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) x.GetValue(d))) & ";"
                    Dim a = oQueue.Dequeue()
                    ' The timer stops once the last action is taken, so no later tick calls
                    ' Dequeue on an empty queue, which would throw.
                    If oQueue.Count = 0 Then oTimer.Stop()
                    a(d)
                    Return
                End If
            Next
        End Sub
    End Class

    Private Shared Iterator Function All(ByVal c As Control) As IEnumerable(Of Control)
        Yield c
        For Each k As Control In c.Controls
            For Each o In All(k) : Yield o : Next
        Next
    End Function

    ' a tree as text: each node followed by its children in brackets
    Private Shared Function Tree(ByVal n As TreeNode) As String
        ' For example, a node "[9601]现金" with one child "[960101]零钱" gives "[9601]现金([960101]零钱)".
        Return n.Text & If(n.Nodes.Count = 0, "", "(" & String.Join(",", n.Nodes.Cast(Of TreeNode).Select(AddressOf Tree)) & ")")
    End Function

    Private Shared Function Node(ByVal n As TreeNode, ByVal sText As String) As TreeNode
        If n.Text = sText Then Return n
        ' Searches depth first and returns the first node with that exact text, or Nothing when no
        ' node has it.
        Return n.Nodes.Cast(Of TreeNode).Select(Function(c) Node(c, sText)).FirstOrDefault(Function(c) c IsNot Nothing)
    End Function

    ' accounts 9601 现金 (assets) > 960101 零钱 (this department's), 9602 借款 (liabilities), 9603 of another department
    Private Function Chart(Optional ByVal iChoose As Integer = 0, Optional ByVal iLevel As Integer = 0) As AccBrowse
        ' Clears the 96–98 code ranges and the grid rows of 96001–96009 so every test starts from
        ' this same chart. 9603 belongs to department 99, while the form is opened for department
        ' 1.
        X("delete from TAccount where JAccCode like '96%' or JAccCode like '97%' or JAccCode like '98%'", "delete from TAccGrid where JAccID between 96001 and 96009",
          "insert into TAccount (JID,JAccCode,JAccName,JDeptID,JParentID,JClassID) values (96001,'9601','现金',0,0,1),(96002,'960101','零钱',1,96001,1)," &
          "(96003,'9602','借款',0,0,2),(96004,'9603','别家',99,0,1)")
        ' iAccChooseID 0 browses without picking; iAccLevelID limits the depth shown, so level 1
        ' leaves out 960101 (see the second half of the first test).
        Dim oForm As New AccBrowse With {.iDeptID = 1, .iAccChooseID = iChoose, .iAccLevelID = iLevel}
        oForm.Show()
        Return oForm
    End Function

    <Test>
    Public Sub ChartListsTheDepartmentsAccountsByClassAndLevel()
        Dim oForm = Chart()
        Dim sAll = Tree(CType(C(oForm, "trvAll"), TreeView).Nodes(0))
        StringAssert.Contains("[9601]现金([960101]零钱)", sAll)
        StringAssert.Contains("[9602]借款", sAll)
        StringAssert.DoesNotContain("9603", sAll)
        ' The rule 4-2-2 fits the seeded codes: 9601 has four digits, and its child 960101 adds
        ' two.
        Assert.AreEqual("编码规则：4-2-2", C(oForm, "lblMessage").Text)
        Dim tbc = CType(C(oForm, "tbcAccBrowse"), TabControl)
        tbc.SelectedIndex = 1
        Assert.AreEqual("资产", tbc.TabPages(1).Text)
        ' The asset tab holds only class 1 accounts, so 9602 (class 2) is absent there while both
        ' appear in trvAll.
        Dim sAsset = Tree(CType(tbc.TabPages(1).Controls(0), TreeView).Nodes(0))
        StringAssert.Contains("[9601]现金([960101]零钱)", sAsset)
        StringAssert.DoesNotContain("9602", sAsset)
        oForm.Close()
        oForm = Chart(0, 1)
        StringAssert.DoesNotContain("960101", Tree(CType(C(oForm, "trvAll"), TreeView).Nodes(0)))
        oForm.Close()
    End Sub

    ' the account code a pick mode returns on a double-click on sNode, Nothing when it stays open
    Private Function Pick(ByVal iChoose As Integer, ByVal sNode As String) As Object
        Dim oForm = Chart(iChoose)
        Dim trv = CType(C(oForm, "trvAll"), TreeView)
        trv.SelectedNode = If(sNode = "", trv.Nodes(0), Node(trv.Nodes(0), sNode))
        ' OnDoubleClick is protected, so it is called by reflection; it raises DoubleClick as a
        ' user's double-click would.
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(trv, {EventArgs.Empty})
        ' A pick that is accepted sets oReturnRow and hides the form; a refused pick leaves the
        ' form open with no row.
        If oForm.oReturnRow Is Nothing Then
            Assert.IsTrue(oForm.Visible)
            oForm.Close()
            Return Nothing
        End If
        Assert.IsFalse(oForm.Visible)
        Return oForm.oReturnRow("JAccCode")
    End Function

    <Test>
    Public Sub PickModesReturnOnlyTheirKindOfAccount()
        ' Mode 1 takes only 960101, the leaf, and refuses 9601, which has a child. Mode 2 takes
        ' 9601 but refuses 960101. Mode 3 takes 960101 but refuses the root node of the tree.
        Assert.IsNull(Pick(1, "[9601]现金"))
        Assert.AreEqual("960101", Pick(1, "[960101]零钱"))
        Assert.IsNull(Pick(2, "[960101]零钱"))
        Assert.AreEqual("9601", Pick(2, "[9601]现金"))
        Assert.AreEqual("960101", Pick(3, "[960101]零钱"))
        Assert.IsNull(Pick(3, ""))
    End Sub

    <Test>
    Public Sub DeleteRemovesAnUnusedLeafOnly()
        Dim oForm = Chart()
        Dim trv = CType(C(oForm, "trvAll"), TreeView)
        ' With nothing selected, the form shows a message; OK closes it.
        StringAssert.Contains("请选择要删除的科目！", Press(oForm, "PDelete", Answer(DialogResult.OK)).sTexts)
        trv.SelectedNode = Node(trv.Nodes(0), "[9601]现金")
        ' No actions are queued, so this relies on the form refusing an account with children
        ' without opening a modal window.
        Press(oForm, "PDelete")
        Assert.AreEqual(1, V("select count(*) from TAccount where JID=96001"), "an account with children")
        ' A TAccGrid row pointing at 96003 makes 9602 count as used. The first answer confirms the
        ' delete and the second closes the refusal message.
        X("insert into TAccGrid (JAccID) values (96003)")
        trv.SelectedNode = Node(trv.Nodes(0), "[9602]借款")
        StringAssert.Contains("该科目已经使用，不能删除！", Press(oForm, "PDelete", Answer(DialogResult.Yes), Answer(DialogResult.OK)).sTexts)
        Assert.AreEqual(1, V("select count(*) from TAccount where JID=96003"), "an account in use")
        trv.SelectedNode = Node(trv.Nodes(0), "[960101]零钱")
        ' Answering No to the confirmation must leave the row in place.
        Press(oForm, "PDelete", Answer(DialogResult.No))
        Assert.AreEqual(1, V("select count(*) from TAccount where JID=96002"), "not confirmed")
        Press(oForm, "PDelete", Answer(DialogResult.Yes))
        Assert.AreEqual(0, V("select count(*) from TAccount where JID=96002"))
        ' After the delete the tree is rebuilt without the removed node.
        StringAssert.DoesNotContain("960101", Tree(trv.Nodes(0)))
        oForm.Close()
    End Sub

    <Test>
    Public Sub PresetAccountsAreImportedOnce()
        Dim oForm = Chart()
        ' 9601 already exists, so the preset row with that code must not be imported again and the
        ' name stays 现金; 9701 is new and is added with its side -1 and class 2.
        X("delete from TPreSetAccount", "insert into TPreSetAccount (JAccCode,JAccName,JDCID,JClassID) values ('9701','应付',-1,2),('9601','现金甲',1,1)")
        StringAssert.Contains("导入会计科目成功！", Press(oForm, "PSeleStock", Answer(DialogResult.Yes), Answer(DialogResult.OK)).sTexts)
        Assert.AreEqual("应付,-1,2", V("select concat(JAccName,',',JDCID,',',JClassID) from TAccount where JAccCode='9701'"))
        Assert.AreEqual("现金", V("select group_concat(JAccName) from TAccount where JAccCode='9601'"))
        StringAssert.Contains("[9701]应付", Tree(CType(C(oForm, "trvAll"), TreeView).Nodes(0)))
        oForm.Close()
    End Sub

    <Test>
    Public Sub UFAccountsAreImportedFromExcel()
        Dim sFile = IO.Path.Combine(IO.Path.GetTempPath(), "acc_uf.xls")
        Dim oBook As New NPOI.HSSF.UserModel.HSSFWorkbook, oSheet = oBook.CreateSheet("科目")
        ' The child 980101 comes before its parent 9801 in the sheet, yet 623 expects it linked to
        ' 9801. 负债 with 贷 must map to JDCID -1 and JClassID 2, and 资产 with 借 to 1 and 1.
        Dim sRows = {({"科目编码", "科目名称", "科目类型", "余额方向"}), ({"980101", "甲", "负债", "贷"}), ({"9801", "应付款", "负债", "贷"}), ({"9802", "存货", "资产", "借"})}
        For i = 0 To sRows.Length - 1
            Dim r = oSheet.CreateRow(i)
            For j = 0 To 3 : r.CreateCell(j).SetCellValue(sRows(i)(j)) : Next
        Next
        Using s As New IO.FileStream(sFile, IO.FileMode.Create) : oBook.Write(s) : End Using
        Dim oForm = Chart()
        ' The import opens from a menu handler rather than the toolbar, so the Modals object is
        ' made here directly. Its one action fills in the file and the sheet, reads the sheet and
        ' confirms.
        Dim m As New Modals({Sub(d)
                                 Dim t = GetType(ImportExcel)
                                 CType(F(d, "txtFile", t), TextBox).Text = sFile
                                 CType(F(d, "cmbSheet", t), ComboBox).Items.Add("科目")
                                 CType(F(d, "cmbSheet", t), ComboBox).SelectedIndex = 0
                                 CType(F(d, "_btnRead", t), Button).PerformClick()
                                 CType(F(d, "_btnPOK", t), Button).PerformClick()
                             End Sub})
        oForm.GetType.GetMethod("mnuImportUFAcc_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oForm, {Nothing, EventArgs.Empty})
        ' Each account is given as code, name, parent code (0 for none), JDCID and JClassID,
        ' ordered by code.
        Assert.AreEqual("9801,应付款,0,-1,2;980101,甲,9801,-1,2;9802,存货,0,1,1", V("select group_concat(concat_ws(',',a.JAccCode,a.JAccName,ifnull(p.JAccCode,0),a.JDCID,a.JClassID) order by a.JAccCode separator ';') " &
            "from TAccount a left join TAccount p on p.JID=a.JParentID where a.JAccCode like '98%'"))
        StringAssert.Contains("[9801]应付款([980101]甲)", Tree(CType(C(oForm, "trvAll"), TreeView).Nodes(0)))
        oForm.Close()
    End Sub

    <Test>
    Public Sub BirthdayListHoldsTheClientsDueInTheComingDays()
        ' born in a leap year, so that 29 February is a date too
        Dim sBorn = Function(i As Integer) "'1992-" & Now.AddDays(i).ToString("MM-dd") & "'"
        X("delete from TSupClient where JID between 99501 and 99509", "delete from TSupplyDept where JSupplyID between 99501 and 99509",
          "insert into TSupClient (JID,JSupClientCode,JSupClientName,JFunctionID,JNoUse,JBirthday) values " &
          "(99501,'B1','明天',30700,0," & sBorn(1) & "),(99502,'B2','第30天',30700,0," & sBorn(30) & "),(99503,'B3','今天',30700,0," & sBorn(0) & ")," &
          "(99504,'B4','第31天',30700,0," & sBorn(31) & "),(99505,'B5','停用',30700,1," & sBorn(30) & "),(99506,'B6','别家',30700,0," & sBorn(30) & "),(99507,'B7','供应商',30800,0," & sBorn(30) & ")",
          "insert into TSupplyDept (JSupplyID,JDeptID) values (99501,1),(99502,1),(99503,1),(99504,1),(99505,1),(99506,99),(99507,1)")
        Dim oForm As New RemindBrowse With {.iFunctionID = 30700, .DayForNotice = 30}
        oForm.Show()
        ' With a 30-day window only tomorrow (B1) and day 30 (B2) are listed. Today (B3), day 31
        ' (B4), the disabled client, the one of department 99 and the one of function 30800 are
        ' all left out. The Like "B#" filter ignores other clients in the database.
        Assert.AreEqual("B1,B2", String.Join(",", oForm.listDataset.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r("JSupClientCode")).Where(Function(s) s Like "B#")))
        Dim sFile = IO.Path.Combine(IO.Path.GetTempPath(), "acc_remind.xls")
        ' The file is deleted first so the checks below read the file this export writes.
        IO.File.Delete(sFile)
        Press(oForm, "PExcel", Sub(d)
                                   ' The save window's editable combo box takes the path before
                                   ' its Save button is pressed.
                                   All(d).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = sFile
                                   CType(All(d).First(Function(c) TypeOf c Is Button AndAlso c.Text = "Save"), Button).PerformClick()
                               End Sub)
        Using s = IO.File.OpenRead(sFile)
            Dim oSheet = New NPOI.HSSF.UserModel.HSSFWorkbook(s).GetSheetAt(0)
            ' Joins the cells of all rows in order, so the title row comes first and the column
            ' headers follow it.
            Dim sCells = String.Join(",", Enumerable.Range(0, oSheet.LastRowNum + 1).SelectMany(Function(i) oSheet.GetRow(i).Cells.Select(Function(x) x.ToString)))
            StringAssert.StartsWith("客户生日提醒,No.,客户编码,客户名称", sCells)
            StringAssert.Contains(",B2,第30天,", sCells)
        End Using
        oForm.Close()
        X("delete from TSupClient where JID between 99501 and 99509", "delete from TSupplyDept where JSupplyID between 99501 and 99509")
    End Sub

    <Test>
    Public Sub LogIsSearchedByDateAndOperator()
        ' User 1 logs in on 2 March, and user 99601 on 3 March and 1 April.
        X("delete from TUserLog", "delete from TUser where JID=99601", "insert into TUser (JID,JUserCode,JUserName,JDeptID) values (99601,'U9961','收银甲',1)",
          "insert into TUserLog (JUserID,JDeptID,JLoginTime,JLogoutTime) values (1,1,'2026-03-02 08:00','2026-03-02 18:00'),(99601,1,'2026-03-03 08:00','2026-03-03 09:00')," &
          "(99601,1,'2026-04-01 08:00','2026-04-01 09:00')")
        Dim oForm As New DailyBookForm With {.iFunctionID = 80010}
        oForm.Show()
        Dim dtg = CType(C(oForm, "dtgDailyBook"), DataGrid)
        ' The form opens with an empty VUserLog table until a search is run.
        Assert.AreEqual(0, CType(dtg.DataSource, DataSet).Tables("VUserLog").Rows.Count)
        Dim Seek = Function(sUser As String) Sub(d As Form)
                                                 CType(C(d, "dtpJBillDate1"), DateTimePicker).Value = #3/1/2026#
                                                 CType(C(d, "dtpJBillDate2"), DateTimePicker).Value = #3/31/2026#
                                                 C(d, "idxJInputrID").Text = sUser
                                                 ' OnLeave is called so the operator field handles
                                                 ' the typed code as it would when the user leaves
                                                 ' it.
                                                 GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(C(d, "idxJInputrID"), {EventArgs.Empty})
                                                 CType(C(d, "btnPOk"), Button).PerformClick()
                                             End Sub
        Press(oForm, "PSeek", Seek("U9961"))
        ' The March range with U9961 keeps only the 3 March row; the 1 April row falls outside the
        ' range.
        Assert.AreEqual("收银甲 2026-03-03", String.Join(",", CType(dtg.DataSource, DataSet).Tables("VUserLog").Rows.Cast(Of DataRow).Select(Function(r) r("JUserName") & " " & CDate(r("JLoginTime")).ToString("yyyy-MM-dd"))))
        Press(oForm, "PSeek", Seek(""))
        ' With no operator given, both March rows are found: user 1 on 2 March and 99601 on 3
        ' March.
        Assert.AreEqual(2, CType(dtg.DataSource, DataSet).Tables("VUserLog").Rows.Count)
        X("delete from TUserLog", "delete from TUser where JID=99601")
        ' With the rows deleted the search finds nothing, and the form shows a message that OK
        ' closes.
        StringAssert.Contains("没有要查询的结果！", Press(oForm, "PSeek", Seek(""), Answer(DialogResult.OK)).sTexts)
        oForm.Close()
    End Sub

End Class
