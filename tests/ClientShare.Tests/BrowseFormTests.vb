Imports NUnit.Framework
Imports System.Reflection
Imports ClientDataManage
Imports ClientShare

''' <summary>The browse forms (A1 to A6) opened as the start opens them, on rows of the tests' own (JIDs 88xxx).</summary>
<TestFixture>
Public Class BrowseFormTests
    ''' <summary>
    ''' Instance members, both public and non-public. Run uses these flags to call the forms'
    ''' private event handlers and OnModal uses them to read a dialog's private string fields.
    ''' </summary>
    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>Runs oAct on each dialog of the project shown modally (once) and closes it, answers every message box with oAnswer and keeps its text.</summary>
    Private Class OnModal
        ''' <summary>
        ''' A Tick handler over EventArgs makes this the Windows Forms timer. Its ticks arrive
        ''' through the UI message loop, so they still fire while a form's code is blocked in
        ''' ShowDialog. That is how a dialog opened inside the code under test gets answered.
        ''' </summary>
        Private WithEvents oTimer As New Timer With {.Interval = 50}
        ''' <summary>
        ''' oDone holds each dialog already handled. A dialog stays in OpenForms for several ticks
        ''' until it closes, and without this list it would be acted on or answered again on each
        ''' tick.
        ''' </summary>
        Private oAct As Action(Of Form), oAnswer As DialogResult, oDone As New List(Of Form)
        ''' <summary>
        ''' For each answered dialog that is not a UISupportForm, this gets its string fields joined
        ''' by "|" and ended by ";". Tests search it with StringAssert.Contains, so field order does
        ''' not matter.
        ''' </summary>
        Public sMsgs As String = ""
        Public Sub New(Optional ByVal oAct As Action(Of Form) = Nothing, Optional ByVal oAnswer As DialogResult = DialogResult.OK)
            ' The timer starts here. An OnModal must therefore be made before the call that shows
            ' the dialog, and stopped after that call returns.
            Me.oAct = oAct : Me.oAnswer = oAnswer : oTimer.Start()
        End Sub
        Private Sub oTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles oTimer.Tick
            ' ToList takes a snapshot, because answering or closing a dialog during the loop
            ' changes OpenForms.
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                ' Only modal forms are handled. The browse form under test is shown modeless by
                ' Open, so it is never touched here.
                If Not f.Modal OrElse oDone.Contains(f) Then Continue For
                oDone.Add(f)
                If TypeOf f Is UISupportForm Then
                    Dim d = f
                    ' BeginInvoke queues the action and Close onto the dialog's own message loop,
                    ' so they run after this tick returns, once the dialog is fully shown. d fixes
                    ' which form the queued lambda works on. Dialogs the action opens are modal
                    ' too, so later ticks of this same timer answer them.
                    f.BeginInvoke(Sub()
                                      If oAct IsNot Nothing Then oAct(d)
                                      ' Closing ends the dialog's ShowDialog. The code that opened
                                      ' it then reads whatever the action set, such as bIsCarryOut
                                      ' and the condition strings.
                                      d.Close()
                                  End Sub)
                Else
                    ' The dialog's text is taken from whatever String fields it declares, found by
                    ' reflection, because the shown text is not read from a control.
                    sMsgs &= String.Join("|", f.GetType.GetFields(BF).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) x.GetValue(f))) & ";"
                    ' Setting DialogResult on a modal form closes it and makes its ShowDialog
                    ' return oAnswer. The default is OK; tests that must confirm a prompt pass
                    ' Yes.
                    f.DialogResult = oAnswer
                End If
            Next
        End Sub
        Public Sub [Stop]()
            ' Only the timer stops. Actions already queued by BeginInvoke still run.
            oTimer.Stop()
        End Sub
    End Class

    ''' <summary>Stands for the client program's edit form: keeps what the browse form hands it.</summary>
    Public Class EditForm
        ''' <summary>
        ''' PromotionPlansShowPeriodsApproveAndVoid hands this to the browse form as
        ''' oPromoSaleBrowseForm and reads these fields after PChkBill. The empty ShowDialog means
        ''' no window opens.
        ''' </summary>
        Public iJVID, iFunctionID, iUseTypeID, iOperationID As Integer
        Public Sub ShowDialog()
        End Sub
    End Class

    ''' <summary>
    ''' Runs once for the fixture. The shared UISupportForm.objClientData is what every form and the
    ''' helpers X and V use, so it is set and loaded as admin first. INSERT IGNORE lets reruns keep
    ''' these rows: department 88002 holds rows that must stay out of the user's lists, and goods
    ''' 88001 to 88003 feed the structure tests.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub Connect()
        UISupportForm.objClientData = New ClientData
        Assert.IsTrue(ClientPara.PLoad(UISupportForm.objClientData, "admin"))
        X("INSERT IGNORE INTO TDepartment (JID, JClassCode, JClassName) VALUES (88002, '88', '别的机构')",
          "INSERT IGNORE INTO TGoods (JID, JGoodsCode, JGoodsName) VALUES (88001, 'BR1', '成品'), (88002, 'BR2', '零件甲'), (88003, 'BR3', '零件乙')")
    End Sub

    ''' <summary>
    ''' Statements run in the order given. Each must succeed, and a failing statement is reported as
    ''' the assertion message.
    ''' </summary>
    Private Shared Sub X(ByVal ParamArray sSql() As String)
        For Each s In sSql
            Assert.IsTrue(UISupportForm.objClientData.PRunSelectCmdNoReturn(s), s)
        Next
    End Sub

    ''' <summary>
    ''' This gives the first cell of the first row, or Nothing when PRunSelectCmd returns no
    ''' dataset. Tests that assert IsNull on a deleted row rely on that Nothing; an empty table
    ''' instead would throw at Rows(0).
    ''' </summary>
    Private Shared Function V(ByVal sSql As String) As Object
        Dim ds = UISupportForm.objClientData.PRunSelectCmd(sSql, False)
        Return If(ds Is Nothing, Nothing, ds.Tables(0).Rows(0)(0))
    End Function

    ''' <summary>
    ''' Find searches nested containers. Indexing with (0) throws when no control has the name, so a
    ''' renamed control fails the test here.
    ''' </summary>
    Private Shared Function C(ByVal f As Form, ByVal sName As String) As Object
        Return f.Controls.Find(sName, True)(0)
    End Function

    Private Shared Sub Run(ByVal f As Object, ByVal sMethod As String, ByVal ParamArray a() As Object)
        ' Calls a method by name, private ones included. A name that no method has makes GetMethod
        ' return Nothing, and the Invoke then throws.
        f.GetType.GetMethod(sMethod, BF).Invoke(f, a)
    End Sub

    ''' <summary>Presses the toolbar button whose Tag is sTag.</summary>
    Private Shared Sub Press(ByVal f As Form, ByVal sTag As String)
        ' Tags are compared as strings. First throws when no button carries sTag.
        Dim oBtn = CType(C(f, "tlbUISupport"), ToolBar).Buttons.Cast(Of ToolBarButton).First(Function(b) CStr(b.Tag) = sTag)
        ' The handler is called directly with built event args, so no mouse or focus change
        ' happens, unlike the window messages sent in EnterAfterAToolbarClickRunsNoButton.
        Run(f, "tlbUISupport_ButtonClick", f, New ToolBarButtonClickEventArgs(oBtn))
    End Sub

    ''' <summary>Makes the row whose sCol is oVal the grid's current row.</summary>
    Private Shared Sub Pick(ByVal g As DataGrid, ByVal sCol As String, ByVal oVal As Object)
        ' The BindingContext entry for the grid's own DataSource and DataMember is the
        ' CurrencyManager the grid follows, so setting its Position moves the grid's current row.
        Dim cm = CType(g.BindingContext(g.DataSource, g.DataMember), CurrencyManager)
        For i = 0 To cm.Count - 1
            ' Equals on a boxed value also compares type. oVal must therefore have the column's
            ' type: an Integer does not equal the same number stored as a Long.
            If CType(cm.List(i), DataRowView)(sCol).Equals(oVal) Then cm.Position = i : Return
        Next
        Assert.Fail(sCol & "=" & oVal.ToString & " not listed")
    End Sub

    ''' <summary>The listed values of sCol that the tests own (JID from 88000).</summary>
    Private Shared Function Listed(ByVal f As UISupportForm, Optional ByVal sCol As String = "JID") As String
        ' A form that has loaded nothing reads as an empty list.
        If f.listDataset Is Nothing Then Return ""
        ' Rows are ordered by JID and filtered on sCol being at least 88000, so data outside the
        ' tests' range is ignored. For example, rows with JID 1, 88002 and 88001 give
        ' "88001,88002". DataTable.Select leaves out deleted rows, so deletes show here at once.
        Return String.Join(",", f.listDataset.Tables(0).Select("", "JID").Where(Function(r) r(sCol) >= 88000).Select(Function(r) r(sCol)))
    End Function

    ''' <summary>
    ''' The OnModal is running while Show runs the form's load, so a query dialog the load opens is
    ''' answered. A test passes its own OnModal to fill that dialog.
    ''' </summary>
    Private Shared Function Open(Of T As Form)(ByVal f As T, Optional ByVal o As OnModal = Nothing) As T
        If o Is Nothing Then o = New OnModal
        f.Show()
        ' Stopped right after loading, so any dialog opened later needs a new OnModal.
        o.Stop()
        Return f
    End Function

    ''' <summary>
    ''' Each run clears and reseeds the same rows. Category 88002 is a child of 88001, and 88003 is
    ''' a top-level category with no partners. Partner 88003 is linked only to department 88002,
    ''' 88004 has JFunctionID 30800, and 88005 has JPropertiesID 1. The expected lists in the tests
    ''' follow from these links.
    ''' </summary>
    Private Sub SeedPartners()
        X("DELETE FROM TSupClient WHERE JID BETWEEN 88000 AND 88999", "DELETE FROM TSupplyDept WHERE JSupplyID BETWEEN 88000 AND 88999",
          "DELETE FROM TBasicSort WHERE JID BETWEEN 88000 AND 88999",
          "INSERT INTO TBasicSort (JID, JClassCode, JClassName, JParentID, JFunctionID) VALUES (88001, 'BRP', '批发', 0, 30400), (88002, 'BRC', '二级批发', 88001, 30400), (88003, 'BRQ', '零售', 0, 30400)",
          "INSERT INTO TSupClient (JID, JSupClientCode, JSupClientName, JClassID, JFunctionID, JPropertiesID) VALUES (88001, 'BR01', '甲客户', 88002, 30700, 0), " &
          "(88002, 'BR02', '乙客户', 0, 30700, 0), (88003, 'BR03', '外机构客户', 88002, 30700, 0), (88004, 'BR04', '供应商', 0, 30800, 0), (88005, 'BR05', '货运公司', 0, 30700, 1)",
          "INSERT INTO TSupplyDept (JSupplyID, JDeptID) VALUES (88001, 1), (88002, 1), (88003, 88002), (88004, 1), (88005, 1)")
    End Sub

    ''' <summary>
    ''' Setting SelectedNode lets the form reload its list for that category. Tag 0 takes the first
    ''' root node; any other tag is searched under it. An absent tag sets Nothing.
    ''' </summary>
    Private Shared Sub SelectClass(ByVal f As Form, ByVal iTag As Integer)
        Dim oTree = CType(C(f, "trvClass"), TreeView)
        Dim oAll = oTree.Nodes(0)
        oTree.SelectedNode = If(iTag = 0, oAll, FindNode(oAll, iTag))
    End Sub

    Private Shared Function FindNode(ByVal n As TreeNode, ByVal iTag As Integer) As TreeNode
        ' Depth-first search that returns the first match, so every node's Tag must convert with
        ' CInt.
        If CInt(n.Tag) = iTag Then Return n
        For Each c As TreeNode In n.Nodes
            Dim r = FindNode(c, iTag)
            If r IsNot Nothing Then Return r
        Next
        Return Nothing
    End Function

    <Test>
    Public Sub ClientsListForTheUsersDepartmentsByCategoryThenDeleteAndMove()
        SeedPartners()
        ' iFunctionID is set before Open because the form's load uses it.
        Dim f = Open(New SupClientBrowseForm With {.iFunctionID = 30700})
        SelectClass(f, 0)
        ' 88003 is left out because its department is not the user's; 88004 and 88005 are left out
        ' by their function and properties values.
        Assert.AreEqual("88001,88002", Listed(f))
        SelectClass(f, 88001)
        ' 88001 sits in category 88002, which is a child of 88001.
        Assert.AreEqual("88001", Listed(f), "a category lists its child categories' partners too")
        SelectClass(f, -1)
        ' The node tagged -1 lists 88002, the partner with JClassID 0.
        Assert.AreEqual("88002", Listed(f))
        ' the move (A2) takes every listed partner: refused without a category, then done
        SelectClass(f, 88001)
        ' The first OK press with an empty category brings up the refusal checked below. The code
        ' of category 88003 is then typed and the Leave handler is run so the form resolves it
        ' before the second OK.
        Dim o As New OnModal(Sub(d)
                                 CType(C(d, "btnOK"), Button).PerformClick()
                                 C(d, "txtClassName").Text = "BRQ"
                                 Run(d, "txtClassName_Leave", d, EventArgs.Empty)
                                 CType(C(d, "btnOK"), Button).PerformClick()
                             End Sub)
        Press(f, "PEmail")
        o.Stop()
        StringAssert.Contains("请选择分类", o.sMsgs)
        StringAssert.Contains("修改分类成功", o.sMsgs)
        ' 88001 was moved into category 88003. 88002 was not listed under 88001, so it kept
        ' JClassID 0.
        Assert.AreEqual(88003, V("SELECT JClassID FROM TSupClient WHERE JID = 88001"))
        Assert.AreEqual(0, V("SELECT JClassID FROM TSupClient WHERE JID = 88002"))
        ' delete the current row
        SelectClass(f, 0)
        Pick(CType(C(f, "dtgSupCientBrowse"), DataGrid), "JID", 88002)
        Press(f, "PDelete")
        ' A default DataView also hides deleted rows, so only 88001 remains listed.
        Assert.AreEqual("88001", String.Join(",", New DataView(f.listDataset.Tables(0)).Cast(Of DataRowView).Where(Function(r) r("JID") >= 88000).Select(Function(r) r("JID"))))
        Assert.IsNull(V("SELECT JID FROM TSupClient WHERE JID = 88002"))
        f.Close()
    End Sub

    <Test>
    Public Sub EnterAfterAToolbarClickRunsNoButton()
        SeedPartners()
        Dim f = Open(New SupClientBrowseForm With {.iFunctionID = 30700})
        SelectClass(f, 0)
        Dim g = CType(C(f, "dtgSupCientBrowse"), DataGrid)
        Pick(g, "JID", 88001)
        g.Select()
        ' Focus and a click on the grid first, as a user's would be before reaching for the
        ' toolbar.
        Run(g, "OnClick", EventArgs.Empty)
        Dim b = CType(C(f, "tlbUISupport"), ToolBar)
        Dim r = b.Buttons.Cast(Of ToolBarButton).First(Function(x) CStr(x.Tag) = "PDelete").Rectangle
        ' These are the standard mouse-move, left-button-down (wParam 1 means the left button is
        ' held) and left-button-up messages, aimed 5 pixels inside the delete button. lParam holds
        ' x in the low word and y in the high word. For a button at X 23, Y 2, that is 28 Or (7 <<
        ' 16) = 458780.
        For Each iMsg In {&H200, &H201, &H202}
            Run(b, "WndProc", Message.Create(b.Handle, iMsg, New IntPtr(If(iMsg = &H201, 1, 0)), New IntPtr((r.X + 5) Or (r.Y + 5) << 16)))
        Next
        Assert.AreEqual("88002", Listed(f), "the click deletes the current row")
        ' Recursively finds the control that holds the focus, searching children depth-first.
        Dim Focused As Func(Of Control, Control) = Function(c) If(c.Focused, c, c.Controls.Cast(Of Control).Select(Function(x) Focused(x)).FirstOrDefault(Function(x) x IsNot Nothing))
        Dim k = Focused(f)
        ' Enter on the list opens the edit form, which only the program that loads this library hands in
        Dim o As New OnModal
        ' A key-down of Return goes through the same preprocessing the message loop applies. The
        ' OnModal closes any dialog this opens.
        k.PreProcessControlMessage(Message.Create(k.Handle, &H100, New IntPtr(Keys.Return), IntPtr.Zero))
        o.Stop()
        Assert.AreEqual(88002, V("SELECT JID FROM TSupClient WHERE JID = 88002"), "Enter deletes nothing more")
        f.Close()
    End Sub

    <Test>
    Public Sub SuppliersFreightAndPickModeThroughTheFilterPanel()
        SeedPartners()
        ' Each pair is a function id and the one seeded partner it should list.
        For Each a In {({30800, 88004}), ({30701, 88005})}
            Dim f = Open(New SupClientBrowseForm With {.iFunctionID = a(0)})
            SelectClass(f, 0)
            Assert.AreEqual(a(1).ToString, Listed(f))
            f.Close()
        Next
        ' Pick mode: a double-click returns the chosen row instead of editing it.
        Dim p = Open(New SupClientBrowseForm With {.iFunctionID = 30700, .iChooseID = 1, .iDoubleClickID = 1})
        C(p, "txtJGoodsName").Text = "客户"
        CType(C(p, "btnSeek"), Button).PerformClick()
        ' 88003's name also contains the filter text, but its department is not the user's.
        Assert.AreEqual("88001,88002", Listed(p), "name filter, user's departments only")
        Pick(CType(C(p, "dtgSupCientBrowse"), DataGrid), "JID", 88002)
        Run(p, "dtgSupCientBrowse_DoubleClick", p, EventArgs.Empty)
        Assert.AreEqual("BR02", p.oReturnRow("JSupClientCode"))
        ' The form is hidden rather than closed, so oReturnRow stays readable by its caller.
        Assert.IsFalse(p.Visible)
    End Sub

    <Test>
    Public Sub BanksOfTheUsersDepartmentsDeleteRefusedWhenInUse()
        X("DELETE FROM TBank WHERE JID BETWEEN 88000 AND 88999",
          "INSERT INTO TBank (JID, JDeptID, JBankCode, JBankName, JIsUsed) VALUES (88001, 1, 'BR1', '工行', 0), (88002, 1, 'BR2', '农行', 1), (88003, 88002, 'BR3', '外行', 0)")
        Dim f = Open(New BankBrowseForm)
        ' 88003 belongs to department 88002 and is not listed.
        Assert.AreEqual("88001,88002", Listed(f))
        Dim g = CType(C(f, "dtgBankBrowse"), DataGrid)
        Dim o As New OnModal
        Pick(g, "JID", 88002)
        Press(f, "PDelete")
        o.Stop()
        ' 88002 has JIsUsed 1, so its delete is refused with this message.
        StringAssert.Contains("已经使用", o.sMsgs)
        Pick(g, "JID", 88001)
        Press(f, "PDelete")
        ' Only 88001 went; 88002, which is in use, and 88003, from the other department, stay.
        Assert.AreEqual("88002,88003", V("SELECT GROUP_CONCAT(JID ORDER BY JID) FROM TBank WHERE JID BETWEEN 88000 AND 88999"))
        f.Close()
    End Sub

    <Test>
    Public Sub AccountingItemsListedByTheQueryAndDeleted()
        X("DELETE FROM TInOneAccount WHERE JID BETWEEN 88000 AND 88999",
          "INSERT INTO TInOneAccount (JID, JClassID, JDeptID, JAccCode, JAccName) VALUES (88001, 1501, 1, 'BR1', '设备'), (88002, 1501, 1, 'BR2', '车辆'), (88003, 1301, 1, 'BR3', '房租')")
        ' The query dialog opens during the form's load. Setting bIsCarryOut and the first
        ' condition makes the load run with this filter, which leaves out 88003 (class 1301).
        Dim o As New OnModal(Sub(d)
                                 CType(d, TSBillQueryConditionForm).bIsCarryOut = True
                                 CType(d, TSBillQueryConditionForm).sSelectCondition(0) = " where JID>0 and JClassID = 1501"
                             End Sub)
        Dim f = Open(New InOneAccItemBrowseForm With {.iFunctionID = 30720}, o)
        Assert.AreEqual("88001,88002", Listed(f))
        Pick(CType(C(f, "dtgInOneAccItemBrowse"), DataGrid), "JID", 88001)
        Press(f, "PDelete")
        Assert.AreEqual("88002,88003", V("SELECT GROUP_CONCAT(JID ORDER BY JID) FROM TInOneAccount WHERE JID BETWEEN 88000 AND 88999"))
        f.Close()
    End Sub

    <Test>
    Public Sub StructuresShowTheirPartsAndDelete()
        X("DELETE FROM TConstruction WHERE JMainGoodsID = 88001", "DELETE FROM TGoodsRelation WHERE JGroup = 88009",
          "INSERT INTO TConstruction (JMainGoodsID, JGoodsID, JGridQty) VALUES (88001, 88002, 2), (88001, 88003, 1)",
          "INSERT INTO TGoodsRelation (JGroup, JGoodsID) VALUES (88009, 88002), (88009, 88003)")
        Dim f = Open(New ConstructionBrowForm With {.iFunctionID = 31220})
        ' The seek dialog gets a condition on goods code BR1 (goods 88001). The answer Yes accepts
        ' the delete confirmation.
        Dim o As New OnModal(Sub(d)
                                 CType(d, BasicDataSeekForm).bSure = True
                                 CType(d, BasicDataSeekForm).sVSelectCondition = " Where JGoodsCode = 'BR1'"
                             End Sub, DialogResult.Yes)
        Press(f, "PSeek")
        Dim g = CType(C(f, "dtgMainBrowse"), DataGrid)
        Pick(g, "JMainGoodsID", 88001)
        ' The click handler fills the detail grid with the chosen main goods' parts.
        Run(f, "dtgMainBrowse_Click", g, EventArgs.Empty)
        Dim oDetail = CType(C(f, "dtgDetailBrowse"), DataGrid)
        ' The parts are goods 88002 and 88003, whose codes are BR2 and BR3.
        Assert.AreEqual("BR2,BR3", String.Join(",", CType(oDetail.DataSource, DataSet).Tables(0).Select("", "JGoodsCode").Select(Function(r) r("JGoodsCode"))))
        Press(f, "PDelete")
        o.Stop()
        Assert.AreEqual(0L, V("SELECT COUNT(*) FROM TConstruction WHERE JMainGoodsID = 88001"))
        f.Close()
        ' The same form with function 30909 lists goods relation groups on load, so group 88009
        ' can be picked without a seek.
        f = Open(New ConstructionBrowForm With {.iFunctionID = 30909})
        o = New OnModal(Nothing, DialogResult.Yes)
        Pick(CType(C(f, "dtgMainBrowse"), DataGrid), "JGroup", 88009)
        Press(f, "PDelete")
        o.Stop()
        Assert.AreEqual(0L, V("SELECT COUNT(*) FROM TGoodsRelation WHERE JGroup = 88009"))
        f.Close()
    End Sub

    <Test>
    Public Sub PromotionPlansShowPeriodsApproveAndVoid()
        X("DELETE FROM TPromoSaleBill WHERE JID BETWEEN 88000 AND 88999",
          "INSERT INTO TPromoSaleBill (JID, JBillType, JDeptID, JPeriodDay, JChkrID, JUseID, JMemo) VALUES (88001, 31206, 1, 'W135', 0, 0, 'BRT'), " &
          "(88002, 31206, 1, 'M10AU', 1, 0, 'BRT'), (88003, 31206, 1, 'E', 0, -1, 'BRT'), (88004, 31202, 1, 'N', 0, 0, 'BRT')")
        Dim o As New OnModal(Sub(d)
                                 CType(d, TSReportQueryConditionForm).bIsCarryOut = True
                                 CType(d, TSReportQueryConditionForm).sSelectCondition(0) = " Where JMemo = 'BRT'"
                             End Sub)
        Dim oEdit As New EditForm
        Dim f = Open(New PromoSaleBrowseForm With {.iFunctionID = 31206, .oPromoSaleBrowseForm = oEdit}, o)
        ' 88003 has JUseID -1 and 88004 has another JBillType.
        Assert.AreEqual("88001,88002", Listed(f), "void and other types left out")
        ' Period texts are derived per row. For 'W135', each digit 1, 3 and 5 adds one weekday
        ' name after the weekly word.
        Assert.AreEqual("每周,星期一,星期三,星期五|每月,1日,10日,11日,31日", String.Join("|", f.listDataset.Tables(0).Select("", "JID").Select(Function(r) r("JPeriodDayDisp"))))
        Dim g = CType(C(f, "dtgPromoSaleBrowse"), DataGrid)
        Dim oStyles = g.TableStyles(0).GridColumnStyles
        Assert.Less(oStyles.IndexOf(oStyles("JPeriodDayDisp")), oStyles.IndexOf(oStyles("JGoodsCode")), "the period text drawn before the columns the list lacks")
        Pick(g, "JID", 88001)
        Press(f, "PChkBill")
        ' iJVID is the row's JID, iFunctionID is the form's 31206, and iUseTypeID is 1. AreEqual
        ' compares the arrays element by element.
        Assert.AreEqual({88001, 31206, 1}, {oEdit.iJVID, oEdit.iFunctionID, oEdit.iUseTypeID})
        o = New OnModal
        Pick(g, "JID", 88002)
        Press(f, "PCancel")
        o.Stop()
        ' 88002 has JChkrID 1, so voiding it is refused with this message.
        StringAssert.Contains("已审核", o.sMsgs)
        Pick(g, "JID", 88001)
        Press(f, "PCancel")
        ' 88001 was voided to JUseID -1 and dropped from the list; 88002 is unchanged.
        Assert.AreEqual("-1,0", V("SELECT GROUP_CONCAT(JUseID ORDER BY JID) FROM TPromoSaleBill WHERE JID IN (88001, 88002)"))
        Assert.AreEqual("88002", Listed(f))
        f.Close()
    End Sub

    <Test>
    Public Sub GoodsListShowsItsToolbarInFrontOfItsPanel()
        Dim f = Open(New GoodsBrowseForm With {.iFunctionID = 30600, .iChooseID = 2, .iDoubleClickID = 1})
        Dim b = CType(C(f, "tlbUISupport"), ToolBar)
        ' The child found at the toolbar's own centre is the toolbar itself, so nothing covers it.
        Assert.AreSame(b, f.GetChildAtPoint(New Point(b.Width \ 2, b.Height \ 2)))
        f.Close()
    End Sub

    <Test>
    Public Sub EmptyClientListTakesAClick()
        SeedPartners()
        Dim f = Open(New SupClientBrowseForm With {.iFunctionID = 30700})
        ' Category 88003 has no partners, so the grid is empty.
        SelectClass(f, 88003)
        Dim g = CType(C(f, "dtgSupCientBrowse"), DataGrid)
        Assert.AreEqual(0, g.BindingContext(g.DataSource, g.DataMember).Count)
        ' The test passes only if a mouse-up on the empty grid raises no exception.
        Run(g, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 60, 60, 0))
        f.Close()
    End Sub

    <Test>
    Public Sub StructuresSoughtWhenTheirEmptyListHadTheFocus()
        X("DELETE FROM TConstruction WHERE JMainGoodsID = 88001", "INSERT INTO TConstruction (JMainGoodsID, JGoodsID, JGridQty) VALUES (88001, 88002, 2)")
        Dim f = Open(New ConstructionBrowForm With {.iFunctionID = 31220})
        Dim g = CType(C(f, "dtgMainBrowse"), DataGrid)
        ' The grid holds the focus while still empty; the toolbar then takes it, as a click would,
        ' before the seek loads rows.
        g.Select()
        Dim o As New OnModal(Sub(d)
                                 CType(d, BasicDataSeekForm).bSure = True
                                 CType(d, BasicDataSeekForm).sVSelectCondition = " Where JGoodsCode = 'BR1'"
                             End Sub)
        CType(C(f, "tlbUISupport"), Control).Select()
        Press(f, "PSeek")
        o.Stop()
        ' After the seek, the grid's current row is the found structure.
        Assert.AreEqual(88001, CType(g.BindingContext(g.DataSource, g.DataMember).Current, DataRowView)("JMainGoodsID"))
        f.Close()
        X("DELETE FROM TConstruction WHERE JMainGoodsID = 88001")
    End Sub

    <Test>
    Public Sub AccountingItemsDeletedFromTheEndOfTheList()
        X("DELETE FROM TInOneAccount WHERE JID BETWEEN 88000 AND 88999",
          "INSERT INTO TInOneAccount (JID, JClassID, JDeptID, JAccCode, JAccName) VALUES (88011, 1501, 1, 'BR11', '设备'), (88012, 1501, 1, 'BR12', '车辆')")
        Dim o As New OnModal(Sub(d)
                                 CType(d, TSBillQueryConditionForm).bIsCarryOut = True
                                 CType(d, TSBillQueryConditionForm).sSelectCondition(0) = " where JID in (88011, 88012) and JClassID = 1501"
                             End Sub)
        Dim f = Open(New InOneAccItemBrowseForm With {.iFunctionID = 30720}, o)
        Dim g = CType(C(f, "dtgInOneAccItemBrowse"), DataGrid)
        ' The last row is made current before the first delete.
        Pick(g, "JID", 88012)
        CType(C(f, "tlbUISupport"), Control).Select()
        Press(f, "PDelete")
        g.Select()
        CType(C(f, "tlbUISupport"), Control).Select()
        Press(f, "PDelete")
        ' After 88012 is deleted, 88011 is current and goes with the second delete, so no test row
        ' remains and V returns Nothing.
        Assert.IsNull(V("SELECT JID FROM TInOneAccount WHERE JID BETWEEN 88000 AND 88999"), "the row left current after the first delete is deleted next")
        f.Close()
    End Sub

    <Test>
    Public Sub LogListTakesKeysWhileEmpty()
        X("DELETE FROM TUserLog WHERE JLoginIP = 'BR21'", "INSERT INTO TUserLog (JUserID, JDeptID, JLoginTime, JLoginIP) VALUES (1, 1, '2026-03-02 08:00', 'BR21')")
        Dim f = Open(New DailyBookForm With {.iFunctionID = 80010})
        Dim g = CType(C(f, "dtgDailyBook"), DataGrid)
        Dim Key = Sub() g.PreProcessControlMessage(Message.Create(g.Handle, &H100, New IntPtr(Keys.Right), IntPtr.Zero))
        g.Select()
        ' Right is pressed before any query, while the grid is empty, and must not throw.
        Key()
        Dim o As New OnModal(Sub(d)
                                 CType(d, TSReportQueryConditionForm).bIsCarryOut = True
                                 CType(d, TSReportQueryConditionForm).sSelectCondition(0) = " Where JLoginIP = 'BR21'"
                             End Sub)
        Press(f, "PSeek")
        o.Stop()
        g.Select()
        Key()
        ' After the seek lists one row, Right moves from column 0 to column 1.
        Assert.AreEqual(1, g.CurrentCell.ColumnNumber, "Right moves along a listed row")
        f.Close()
        X("DELETE FROM TUserLog WHERE JLoginIP = 'BR21'")
    End Sub

End Class
