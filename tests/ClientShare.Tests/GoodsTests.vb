Imports NUnit.Framework
Imports System.Reflection
Imports ClientDataManage

''' <summary>The goods forms: GoodsBrowseForm (list, filter, pick) and GoodsInfo (look-up, stock).</summary>
<TestFixture>
Public Class GoodsTests
    Inherits DbFixture

    ''' <summary>
    ''' Deletes before inserting so a rerun starts from the same rows. Classes: T1 (971) is a root
    ''' with child T11 (972), and T2 (973) is a second root. GT01 and GT03 belong to T11 and GT02 to
    ''' T2. GT04 has no class, model or barcode, only JMainProductsMark 10. One stock bill puts 12
    ''' of GT03 (goods 973) into stock 1.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub GoodsRows()
        X("delete from TGoods where JGoodsCode like 'GT%'", "delete from TBasicSort where JID in (971,972,973)",
            "insert into TBasicSort (JID,JClassCode,JClassName,JParentID,JFunctionID) values (971,'T1','食品',0,30600),(972,'T11','饼干',971,30600),(973,'T2','饮料',0,30600)",
            "insert into TGoods (JID,JGoodsCode,JGoodsName,JModel,JBarCode,JClassID,JSalePrice) values (971,'GT01','苏打饼干','200g','6901',972,5),(972,'GT02','可乐','330ml','6902',973,3),(973,'GT03','梳打饼','100g','6903',972,4)",
            "insert into TGoods (JID,JGoodsCode,JGoodsName,JMainProductsMark) values (974,'GT04','上门安装',10)",
            "delete from TStockIOGrid where JBillID=971", "delete from TStockIOBill where JID=971",
            "insert into TStockIOBill (JID,JBillType,JStockID,JBillDate,JChkrID) values (971,1101,1,'2026-01-02',1)",
            "insert into TStockIOGrid (JBillID,JGoodsID,JGridQty) values (971,973,12)")
    End Sub

    ''' <summary>
    ''' Invokes an instance method by name, public or not. When no arguments are given it passes
    ''' (Nothing, EventArgs.Empty), which fits any event handler taking sender and EventArgs.
    ''' </summary>
    Friend Shared Sub Run(ByVal o As Object, ByVal sName As String, ParamArray a() As Object)
        o.GetType.GetMethod(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(o, If(a.Length = 0, {Nothing, EventArgs.Empty}, a))
    End Sub

    ''' <summary>
    ''' Searches nested containers too and returns the first match, so a missing name throws on the
    ''' (0) index.
    ''' </summary>
    Friend Shared Function C(ByVal f As Form, ByVal sName As String) As Object
        Return f.Controls.Find(sName, True)(0)
    End Function

    ''' <summary>Runs a on the next modal window while it is shown (the innermost, when one shows another).</summary>
    Friend Shared Sub OnModal(ByVal a As Action(Of Form))
        ' ShowDialog blocks the test until the dialog closes, so the dialog is reached from a 50
        ' ms timer that ticks inside the dialog's message loop. OnModal must therefore be called
        ' before the call that opens the dialog. OpenForms lists forms in opening order, so
        ' LastOrDefault picks the newest visible modal form. The timer is stopped before a runs,
        ' so a can register its own OnModal for a message box it is about to raise.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
                               If d IsNot Nothing Then t.Stop() : a(d)
                           End Sub
        t.Start()
    End Sub

    Private Shared Function Codes(ByVal f As ClientShare.GoodsBrowseForm) As String
        ' Keeps only GT codes, in list order, so other goods already in the database don't change
        ' the expected strings.
        Return String.Join(",", f.listDataset.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r("JGoodsCode")).Where(Function(s) s.StartsWith("GT")))
    End Function

    <Test>
    Public Sub BrowseFiltersAndPicks()
        Using f As New ClientShare.GoodsBrowseForm With {.iFunctionID = 30600, .iChooseID = 2, .iDoubleClickID = 1}
            f.Show()
            ' With no filter all four GT goods are listed in code order.
            Assert.AreEqual("GT01,GT02,GT03,GT04", Codes(f))
            ' Index 2 of this combo leaves only GT04, the one goods row with JMainProductsMark
            ' set.
            CType(C(f, "cmbJMainProductsMark"), ComboBox).SelectedIndex = 2
            Run(f, "btnSeek_Click")
            Assert.AreEqual("GT04", Codes(f))
            ' Index 0 lifts that filter. The name part 饼 matches GT01 and GT03, and model 100
            ' keeps only GT03 (100g).
            CType(C(f, "cmbJMainProductsMark"), ComboBox).SelectedIndex = 0
            C(f, "txtJGoodsName").Text = "饼"
            C(f, "txtJModel").Text = "100"
            Run(f, "btnSeek_Click")
            Assert.AreEqual("GT03", Codes(f))
            ' The name and model boxes still hold 饼 and 100, yet GT02 (可乐, 330ml) is found, so a
            ' barcode search is not narrowed by those boxes.
            C(f, "txtJBarCode").Text = "6902"
            Run(f, "btnSeek_Click")
            Assert.AreEqual("GT02", Codes(f))
            ' The class button opens a modal class tree. The handler picks the [T1] node under the
            ' tree's first node and double-clicks it to choose it.
            OnModal(Sub(d)
                        Dim t As TreeView = C(d, "trvbasicsort")
                        t.SelectedNode = t.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(x) x.Text.StartsWith("[T1]"))
                        Run(d, "trvbasicsort_DoubleClick")
                    End Sub)
            Run(f, "btnJClassID_Click")
            ' GT01 and GT03 sit in T11, a child of T1, so choosing T1 lists goods of its
            ' subclasses as well, while GT02 (T2) drops out.
            Run(f, "btnSeek_Click")
            Assert.AreEqual("GT01,GT03", Codes(f))
            Dim g As C1.Win.C1FlexGrid.C1FlexGrid = C(f, "flgGoodsBrowse")
            ' Rows.Fixed is the first row below the headers, here GT01.
            g.Row = g.Rows.Fixed
            ' With the form's iDoubleClickID set to 1, a double-click hands the row back in
            ' oReturnRow and hides the form.
            Run(f, "flgGoodsBrowse_DoubleClick")
            Assert.AreEqual("苏打饼干", f.oReturnRow("JGoodsName"))
            Assert.IsFalse(f.Visible)
        End Using
    End Sub

    <Test>
    Public Sub GarmentBarCodesImportFromExcel()
        ' Two auxiliary attributes are created, P1 (971, function 30020) and H1 (972, function
        ' 30040), and goods 971's old relations are cleared so the final query sees one row.
        For Each s In {"delete from TGoodsAuxAtt where JID in (971,972)", "delete from TAuxRelationManual where JGoodsID=971",
            "insert into TGoodsAuxAtt (JID,JFunctionID,JClassCode,JClassName) values (971,30020,'P1','单片'),(972,30040,'H1','花A')"}
            Assert.IsTrue(cd.PRunSelectCmdNoReturn(s), s)
        Next
        ' The workbook is built by hand as a zip holding a workbook part, its relationship to one
        ' sheet named S, and the sheet itself. sNs is the shared start of the namespace URI, which
        ' each part finishes.
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "goods_dress.xlsx"), sNs As String = "xmlns=""http://schemas.openxmlformats.org/"
        ' Row one holds the column names. GT01 is a real goods code, while GTXX is not in TGoods,
        ' so that row is expected to be refused.
        Dim sRows As String = String.Concat({"JGoodsCode,JAuxAttCode1,JAuxAttCode2,JAuxCode", "GT01,P1,H1,GT01P1H1", "GTXX,P1,H1,X1"}.Select(Function(r) "<row>" & String.Concat(r.Split(","c).Select(Function(v) "<c t=""inlineStr""><is><t>" & v & "</t></is></c>")) & "</row>"))
        ' The archive is closed at End Using, before the form opens the file.
        Using oZip As New IO.Compression.ZipArchive(IO.File.Create(sFile), IO.Compression.ZipArchiveMode.Create)
            For Each a In {({"xl/workbook.xml", "<workbook " & sNs & "spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""S"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>"}),
                           ({"xl/_rels/workbook.xml.rels", "<Relationships " & sNs & "package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"}),
                           ({"xl/worksheets/sheet1.xml", "<worksheet " & sNs & "spreadsheetml/2006/main""><sheetData>" & sRows & "</sheetData></worksheet>"})}
                Using w As New IO.StreamWriter(oZip.CreateEntry(a(0)).Open)
                    w.Write(a(1))
                End Using
            Next
        End Using
        Dim sMsg As String = ""
        Using f As New ClientShare.GoodsBrowseForm With {.iFunctionID = 30600}
            f.Show()
            ' The import dialog's controls are private fields, so they are reached by reflection.
            ' The sheet name is added by hand because no sheet list is read here.
            OnModal(Sub(d)
                        Dim P = Function(n As String) d.GetType.GetField(n, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(d)
                        P("txtFile").Text = sFile
                        P("cmbSheet").Items.Add("S")
                        P("cmbSheet").SelectedIndex = 0
                        Run(d, "btnRead_Click")
                        ' Registered before btnPOK_Click, whose result message box would otherwise
                        ' block the test.
                        OnModal(Sub(m)
                                    ' The message is taken from the text of every top-level
                                    ' control of the box, so it holds whatever line names the
                                    ' refused code.
                                    sMsg = String.Join("|", m.Controls.Cast(Of Control).Select(Function(x) x.Text))
                                    m.DialogResult = DialogResult.OK
                                End Sub)
                        Run(d, "btnPOK_Click")
                    End Sub)
            Run(f, "mnuImportDressCode_Click")
        End Using
        IO.File.Delete(sFile)
        StringAssert.Contains("GTXX", sMsg)
        ' The accepted row links GT01 to attributes 971 and 972 under code GT01P1H1, and goods
        ' 971's JUseAuxID ends up as 3.
        Assert.AreEqual("GT01P1H1 971 972 3", cd.PRunSelectCmd("select concat(a.JAuxCode,' ',a.JAuxAttID1,' ',a.JAuxAttID2,' ',g.JUseAuxID) from TAuxRelationManual a join TGoods g on g.JID=a.JGoodsID where a.JGoodsID=971", True).Tables(0).Rows(0)(0))
    End Sub

    <Test>
    Public Sub DressCodeImportOfferedInGarmentEditionsOnly()
        Try
            ' SystemPara.iVerID is shared state. Edition 62 must show both the toolbar button
            ' tagged PExpense and its import menu item, while edition 10 must leave at least one
            ' of them hidden.
            For Each iVer In {62, 10}
                SystemShare.SystemPara.iVerID = iVer
                Using f As New ClientShare.GoodsBrowseForm With {.iFunctionID = 30600}
                    f.Show()
                    Dim b As ToolBarButton = CType(C(f, "tlbUISupport"), ToolBar).Buttons.Cast(Of ToolBarButton).First(Function(x) x.Tag = "PExpense")
                    Assert.AreEqual(iVer = 62, b.Visible AndAlso b.DropDownMenu.MenuItems.Cast(Of MenuItem).Single(Function(m) m.Text = "导入服装条码").Visible, "edition " & iVer)
                End Using
            Next
        Finally
            ' Reset so later tests don't run under the edition set here.
            SystemShare.SystemPara.iVerID = 0
        End Try
    End Sub

    ''' <summary>The goods list as the start opens it, filtered to the codes starting with sCode.</summary>
    Private Shared Function OpenListed(ByVal sCode As String) As ClientShare.GoodsBrowseForm
        ' The caller owns the shown form and disposes it, as the Using blocks do.
        Dim f As New ClientShare.GoodsBrowseForm With {.iFunctionID = 30600, .iChooseID = 2, .iDoubleClickID = 1}
        f.Show()
        C(f, "txtJGoodsCode").Text = sCode
        Run(f, "btnSeek_Click")
        Return f
    End Function

    Private Shared Sub Press(ByVal f As Form, ByVal sTag As String)
        ' Fires the toolbar's click handler with the button found by its Tag, as a real click
        ' would; a tag not on the toolbar throws from First.
        Run(f, "tlbUISupport_ButtonClick", f, New ToolBarButtonClickEventArgs(CType(C(f, "tlbUISupport"), ToolBar).Buttons.Cast(Of ToolBarButton).First(Function(b) CStr(b.Tag) = sTag)))
    End Sub

    <Test>
    Public Sub ToolbarDeleteRemovesTheCurrentGoods()
        ' The GX prefix keeps these rows apart from the GT rows the other tests count, and Finally
        ' removes them even when an assert fails.
        X("insert into TGoods (JID,JGoodsCode,JGoodsName) values (975,'GX01','删除甲'),(976,'GX02','删除乙')")
        Try
            Using f = OpenListed("GX0")
                Dim g As C1.Win.C1FlexGrid.C1FlexGrid = C(f, "flgGoodsBrowse")
                ' The last grid row is GX02, since the list is in code order.
                g.Row = g.Rows.Count - 1
                Press(f, "PDelete")
                ' DataTable.Select() skips deleted rows, so this checks that the row is gone from
                ' the list; the next line checks the database.
                Assert.AreEqual("GX01", String.Join(",", f.listDataset.Tables(0).Select().Select(Function(r) r("JGoodsCode"))))
                Assert.AreEqual(0, cd.PRunSelectCmd("select JID from TGoods where JID=976", True).Tables(0).Rows.Count)
            End Using
        Finally
            X("delete from TGoods where JGoodsCode like 'GX%'")
        End Try
    End Sub

    <Test>
    Public Sub ToolbarChangeClassMovesTheListedGoods()
        X("insert into TGoods (JID,JGoodsCode,JGoodsName,JClassID) values (977,'GX11','转类甲',972),(978,'GX12','转类乙',972)")
        Try
            Using f = OpenListed("GX1")
                ' In the change-class dialog, typing T2 and leaving the box resolves the code. OK
                ' then raises a confirmation box, which the nested handler answers with OK.
                OnModal(Sub(d)
                            C(d, "txtClassName").Text = "T2"
                            Run(d, "txtClassName_Leave")
                            OnModal(Sub(m) m.DialogResult = DialogResult.OK)
                            Run(d, "btnOK_Click")
                        End Sub)
                Press(f, "ChangeClass")
                ' Both listed rows show T2's name 饮料 at once, and both database rows now hold
                ' class 973.
                Assert.AreEqual("饮料,饮料", String.Join(",", f.listDataset.Tables(0).Select().Select(Function(r) r("JClassName"))))
                Assert.AreEqual("973", cd.PRunSelectCmd("select group_concat(distinct JClassID) from TGoods where JGoodsCode like 'GX1%'", True).Tables(0).Rows(0)(0).ToString)
            End Using
        Finally
            X("delete from TGoods where JGoodsCode like 'GX%'")
        End Try
    End Sub

    <Test>
    Public Sub InfoFindsGoodsAndShowsTheirStock()
        Using f As New ClientShare.GoodsInfo
            f.Show()
            Dim t As TextBox = C(f, "txtGoodsCode"), g As C1.Win.C1FlexGrid.C1FlexGrid = C(f, "flgGoodsSelected")
            ' An empty box and an unknown code both leave the result list empty.
            For Each sFind In {"", "GT-none"}
                t.Text = sFind
                Run(f, "btnSeek_Click")
                Assert.AreEqual(0, f.listDataset.Tables(0).Rows.Count)
            Next
            ' 打饼 matches both GT01 (苏打饼干) and GT03 (梳打饼). Two matches are listed but none is added
            ' to the selection grid, which keeps only its header row.
            t.Text = "打饼"
            Run(f, "btnSeek_Click")
            Assert.AreEqual(2, f.listDataset.Tables(0).Rows.Count)
            Assert.AreEqual(1, g.Rows.Count)
            ' 梳打 matches GT03 alone, and the single match goes straight into the selection grid.
            t.Text = "梳打"
            Run(f, "btnSeek_Click")
            Assert.AreEqual(2, g.Rows.Count)
            ' Selecting GT03 shows its stock: the 12 from the bill made in the setup.
            g.Row = 1
            Assert.AreEqual(12, CDec(C(f, "txtJStockQty").Text))
        End Using
    End Sub

    <Test>
    Public Sub InfoDeleteTakesTheChosenRowOutOfTheSelectionThenShowsTheRowClicked()
        Using f As New ClientShare.GoodsInfo
            f.Show()
            Dim t As TextBox = C(f, "txtGoodsCode"), g As C1.Win.C1FlexGrid.C1FlexGrid = C(f, "flgGoodsSelected")
            ' Each single-match search appends a row, so the grid holds GT01, GT02 and GT03 below
            ' its header.
            For Each sCode In {"GT01", "GT02", "GT03"}
                t.Text = sCode
                Run(f, "btnSeek_Click")
            Next
            g.Row = 1
            g.Focus()
            ' &H100 is the Windows key-down message. The Delete key is fed through the grid's
            ' preprocessing as a focused grid would receive it.
            g.PreProcessControlMessage(Message.Create(g.Handle, &H100, New IntPtr(Keys.Delete), IntPtr.Zero))
            ' Row 0 is the header, so the codes are read from row 1 to the end.
            Assert.AreEqual("GT02,GT03", String.Join(",", Enumerable.Range(1, g.Rows.Count - 1).Select(Function(i) g(i, "JGoodsCode"))))
            Assert.AreEqual(0, CType(g.DataSource, DataSet).Tables(0).Select("JGoodsCode = 'GT01'").Length, "GT01 can be chosen again")
            ' the row clicked after the delete shows its own goods
            g.Row = 2
            ' After the delete, row 2 is GT03, whose stock of 12 must be shown and not that of the
            ' row that moved into its place.
            Assert.AreEqual(12, CDec(C(f, "txtJStockQty").Text), "GT03's stock")
        End Using
    End Sub

End Class
