Imports System.Reflection
Imports NUnit.Framework
Imports ClientDataManage
Imports ClientShare

''' <summary>The pickers and small dialogs (B1 to B5), driven as a user would, on rows of the tests' own.</summary>
<TestFixture>
Public Class PickerTests
    Inherits DbFixture

    ''' <summary>Closes the windows the tests opened, so that no later test finds them.</summary>
    <TearDown>
    Public Sub CloseForms()
        CloseMine()
    End Sub

    ''' <summary>
    ''' ToList copies the matching forms first, because disposing a form removes it from OpenForms
    ''' during the loop.
    ''' </summary>
    Friend Shared Sub CloseMine()
        Dim oTypes() As Type = {GetType(BasicDataListForm), GetType(DBGridForm), GetType(BasicDataSeekForm), GetType(InputInfo), GetType(PriceRange),
            GetType(BatchSetSupplyDept), GetType(ClearCardIntegral), GetType(ImportCard), GetType(SupClientBrowseForm)}
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) oTypes.Contains(x.GetType)).ToList
            f.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Find searches nested controls. Indexing (0) throws when no control has that name, so a
    ''' renamed control fails the test at once.
    ''' </summary>
    Friend Shared Function C(ByVal f As Control, ByVal sName As String) As Control
        Return f.Controls.Find(sName, True)(0)
    End Function

    ''' <summary>Raises the control's event sOn ("OnLeave", "OnDoubleClick" ...).</summary>
    Friend Shared Sub Raise(ByVal o As Control, ByVal sOn As String)
        ' The protected OnXxx method is called by reflection, so the control's handlers run as if
        ' the user had acted, without focus or real input.
        GetType(Control).GetMethod(sOn, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, {EventArgs.Empty})
    End Sub

    Friend Shared Sub Click(ByVal f As Form, ByVal sName As String)
        CType(C(f, sName), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' The three sorts of function 30650 give two top-level nodes, P1 and P2, with P101 under P1.
    ''' </summary>
    <Test>
    Public Sub CategoryTreeReturnsAPickedLeafOrParent()
        X("delete from TBasicSort where JFunctionID=30650", "insert into TBasicSort (JID,JClassCode,JClassName,JParentID,JFunctionID) values " &
          "(97001,'P1','鞋类',0,30650),(97002,'P101','男鞋',97001,30650),(97003,'P2','包类',0,30650)")
        Dim f As New BasicDataListForm With {.iFunctionID = 30650}
        f.Show()
        Dim t = CType(C(f, "trvbasicsort"), TreeView)
        Dim oParent = t.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "[P1]鞋类")
        Assert.AreEqual({"[P101]男鞋"}, oParent.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray)
        Assert.AreEqual(2, t.Nodes(0).Nodes.Count)
        ' a parent may not be picked unless iAllowChinldClass is 1
        t.SelectedNode = oParent : Raise(t, "OnDoubleClick")
        Assert.IsNull(f.oReturnRow)
        t.SelectedNode = oParent.Nodes(0) : Raise(t, "OnDoubleClick")
        Assert.AreEqual(97002, f.oReturnRow("JID"))
        ' bBarCodePrintForm puts a [无分类] node first, so P1 moves to index 1. iAllowChinldClass 1
        ' lets that parent be returned.
        f = New BasicDataListForm With {.iFunctionID = 30650, .iAllowChinldClass = 1, .bBarCodePrintForm = True}
        f.Show()
        t = CType(C(f, "trvbasicsort"), TreeView)
        Assert.AreEqual("[无分类]", t.Nodes(0).Nodes(0).Text)
        t.SelectedNode = t.Nodes(0).Nodes(1) : Raise(t, "OnDoubleClick")
        Assert.AreEqual("P1", f.oReturnRow("JClassCode"))
    End Sub

    <Test>
    Public Sub CardPickerListsCardsInUseAndReturnsTheOneDoubleClicked()
        X("delete from TMemberCard where JEmpCode like 'PK%'", "insert into TMemberCard (JEmpCode,JEmpName,JMobileNumber,JStateID) values " &
          "('PK1','甲','139001',3),('PK2','乙','139002',4),('PK3','丙','139003',3)")
        ' Card PK2 has state 4 and is missing from the grid, while PK1 and PK3 with state 3 are
        ' listed.
        Dim f As New DBGridForm With {.iChID = 30680}
        f.Show()
        Dim g = CType(C(f, "tdbgSeleData"), C1.Win.C1TrueDBGrid.C1TrueDBGrid)
        Dim t = CType(g.DataSource, DataTable)
        Assert.AreEqual(0, t.Select("JEmpCode = 'PK2'").Length)
        ' The grid row is taken from the DataTable index, which matches only while the grid shows
        ' the table unsorted.
        g.Row = t.Rows.IndexOf(t.Select("JEmpCode = 'PK3'")(0))
        Raise(g, "OnDoubleClick")
        Assert.AreEqual("丙", f.oReturnRow("JEmpName"))
        Assert.AreEqual("139003", f.oReturnRow("JMobileNumber"))
    End Sub

    <Test>
    Public Sub SeekConditionListsThePartnersByCodeNameAndDepartment()
        X("delete from TSupClient where JID between 97001 and 97004", "delete from TSupplyDept where JSupplyID between 97001 and 97004",
          "insert into TSupClient (JID,JSupClientCode,JSupClientName,JFunctionID) values (97001,'PKC1','北方商店',30700),(97002,'PKC2','北方超市',30700)," &
          "(97003,'PKC3','北方市场',30800),(97004,'PKC4','南方商店',30700)",
          "insert into TSupplyDept (JSupplyID,JDeptID) values (97001,1),(97003,1),(97004,1)")
        ' Of the four partners, only PKC1 meets every condition. PKC2 has no TSupplyDept row, PKC3
        ' belongs to function 30800, and PKC4's name does not contain 北方.
        Dim f As New BasicDataSeekForm With {.iOperationID = 30400}
        f.Show()
        C(f, "txtJCode").Text = "PKC"
        C(f, "txtJName").Text = "北方"
        ' an unknown department code is refused and clears the box
        Dim o As New ModalAnswer
        C(f, "idxJDeptID").Text = "nosuch" : Raise(C(f, "idxJDeptID"), "OnLeave")
        StringAssert.Contains("查询不到", o.sText)
        Assert.AreEqual("", C(f, "idxJDeptID").Text)
        ' Leaving the box after a valid code 01 replaces the code with the department's name.
        C(f, "idxJDeptID").Text = "01" : Raise(C(f, "idxJDeptID"), "OnLeave")
        Assert.AreEqual("总部", C(f, "idxJDeptID").Text)
        Click(f, "btnPSure")
        Assert.IsTrue(f.bSure)
        ' The condition is a where clause placed before Order By. A Nothing result means the SQL
        ' failed, so the assertion message shows the condition.
        Dim ds = cd.PSelect("TSupClient", f.sVSelectCondition & " Order By JSupClientCode", True)
        Assert.IsNotNull(ds, f.sVSelectCondition)
        Assert.AreEqual({"PKC1"}, ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("JSupClientCode"))).ToArray)
        f = New BasicDataSeekForm With {.iOperationID = 30500}
        f.Show()
        ' Cancel leaves bSure False.
        Click(f, "btnPCancel")
        Assert.IsFalse(f.bSure)
        X("delete from TSupClient where JID between 97001 and 97004", "delete from TSupplyDept where JSupplyID between 97001 and 97004")
    End Sub

    <Test>
    Public Sub SeekWrongCodeLeavesTheNextBoxAsItWas()
        Dim f As New BasicDataSeekForm With {.iOperationID = 30400}
        f.Show()
        C(f, "idxJDeptID").Text = "01" : Raise(C(f, "idxJDeptID"), "OnLeave")
        ' a wrong area code, then on to the department box, as a user does
        C(f, "idxJAreaID").Focus()
        C(f, "idxJAreaID").Text = "nosuch"
        ' BatchTests.Answered runs the action and returns the text of any message shown, which
        ' serves as the failure message. After the bad area code is refused, the department box
        ' must still hold 总部.
        Dim s = BatchTests.Answered(Sub()
                                        C(f, "idxJDeptID").Focus()
                                        ' DoEvents lets the focus change raise Leave and
                                        ' validation on the area box before the checks.
                                        Application.DoEvents()
                                    End Sub)
        Assert.AreEqual("总部", C(f, "idxJDeptID").Text, s)
        Click(f, "btnPSure")
        StringAssert.Contains("where JDeptID = 1)", f.sVSelectCondition)
    End Sub

    <Test>
    Public Sub SeekWithoutConditionsKeepsTheClientListsScope()
        ' PKS1 is listed. PKS2 has JPropertiesID 1, and PKS3 is supplied to department 97021
        ' rather than 1. The filter on PKS ignores rows other tests leave in the view.
        X("delete from TSupClient where JID between 97021 and 97023", "delete from TSupplyDept where JSupplyID between 97021 and 97023",
          "insert into TSupClient (JID,JSupClientCode,JSupClientName,JFunctionID,JPropertiesID) values (97021,'PKS1','本店客户',30700,0),(97022,'PKS2','本店货运',30700,1),(97023,'PKS3','外店客户',30700,0)",
          "insert into TSupplyDept (JSupplyID,JDeptID) values (97021,1),(97022,1),(97023,97021)")
        Try
            Dim f As New BasicDataSeekForm With {.iOperationID = 30400}
            f.Show()
            Click(f, "btnPSure")
            ' the client list (A1, 30700) lists VSupClient by the condition: its clients, not freight companies, of the user's departments
            Dim ds = cd.PSelect("VSupClient", f.sVSelectCondition & " Order By JSupClientCode", True)
            Assert.IsNotNull(ds, f.sVSelectCondition)
            Assert.AreEqual({"PKS1"}, ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("JSupClientCode"))).Where(Function(x) x.StartsWith("PKS")).ToArray)
        Finally
            X("delete from TSupClient where JID between 97021 and 97023", "delete from TSupplyDept where JSupplyID between 97021 and 97023")
        End Try
    End Sub

    <Test>
    Public Sub RelationSeekListsTheGroupsHoldingTheGoods()
        ' Group 97031 holds both goods and group 97032 only PKG2, so a search on PKG1 finds group
        ' 97031 alone.
        X("delete from TGoodsRelation where JGroup in (97031,97032)", "delete from TGoods where JID in (97031,97032)",
          "insert into TGoods (JID,JGoodsCode,JGoodsName) values (97031,'PKG1','关联甲'),(97032,'PKG2','关联乙')",
          "insert into TGoodsRelation (JGroup,JGoodsID) values (97031,97031),(97031,97032),(97032,97032)")
        Try
            Dim f As New BasicDataSeekForm With {.iOperationID = 30909}
            f.Show()
            C(f, "txtJGoodsCode").Text = "PKG1"
            Click(f, "btnPSure")
            ' the goods relation list (A5, 30909) lists its groups by the condition
            Dim ds = cd.PRunSelectCmd("SELECT DISTINCT JGroup  FROM TGoodsRelation " & f.sVSelectCondition, True)
            Assert.IsNotNull(ds, f.sVSelectCondition)
            Assert.AreEqual({97031}, ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CInt(r("JGroup"))).ToArray)
        Finally
            X("delete from TGoodsRelation where JGroup in (97031,97032)", "delete from TGoods where JID in (97031,97032)")
        End Try
    End Sub

    <Test>
    Public Sub PickModeFilterTakesATypedCategoryCode()
        X("delete from TBasicSort where JID=97041", "delete from TSupClient where JID in (97041,97042)", "delete from TSupplyDept where JSupplyID in (97041,97042)",
          "insert into TBasicSort (JID,JClassCode,JClassName,JFunctionID) values (97041,'PKK1','零售类',30400)",
          "insert into TSupClient (JID,JSupClientCode,JSupClientName,JClassID,JFunctionID) values (97041,'PKF1','筛选甲',97041,30700),(97042,'PKF2','筛选乙',0,30700)",
          "insert into TSupplyDept (JSupplyID,JDeptID) values (97041,1),(97042,1)")
        Try
            Dim f As New SupClientBrowseForm With {.iFunctionID = 30700, .iChooseID = 1, .iDoubleClickID = 1}
            f.Show()
            C(f, "txtJGoodsCode").Text = "PKF"
            ' Typing class code PKK1 and leaving replaces it with the class name. The seek then
            ' lists PKF1, the only PKF partner in that class.
            Dim s = BatchTests.Answered(Sub()
                                            C(f, "idxJClassID").Text = "PKK1"
                                            Raise(C(f, "idxJClassID"), "OnLeave")
                                        End Sub)
            Assert.AreEqual("零售类", C(f, "idxJClassID").Text, s)
            Click(f, "btnSeek")
            Assert.AreEqual({"PKF1"}, f.listDataset.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("JSupClientCode"))).ToArray)
        Finally
            X("delete from TBasicSort where JID=97041", "delete from TSupClient where JID in (97041,97042)", "delete from TSupplyDept where JSupplyID in (97041,97042)")
        End Try
    End Sub

    <Test>
    Public Sub ReportTypeAndNameNeedAName()
        Dim f As New InputInfo
        f.Show()
        ' Index 1 of the report type box gives iReportType 1.
        CType(C(f, "cmbReportType"), ComboBox).SelectedIndex = 1
        Dim o As New ModalAnswer
        Click(f, "btnOK")
        StringAssert.Contains("请输入名称", o.sText)
        Assert.AreEqual(DialogResult.None, f.DialogResult)
        ' The surrounding spaces are trimmed, so sReportName is 月销售.
        C(f, "txtReportName").Text = " 月销售 "
        Click(f, "btnOK")
        Assert.AreEqual({1, DialogResult.OK}, {f.iReportType, f.DialogResult})
        Assert.AreEqual("月销售", f.sReportName)
        ' A type preset to 2 and left untouched in the combo box is kept after OK.
        f = New InputInfo With {.iReportType = 2}
        f.Show()
        C(f, "txtReportName").Text = "集团"
        Click(f, "btnOK")
        Assert.AreEqual(2, f.iReportType)
    End Sub

    <Test>
    Public Sub PriceBandsMustAdjoinAndRise()
        ' Bands 1–100 and 101–300 are accepted; the third band, left empty, reads as 0.
        Dim f = Bands("1", "100", "101", "300")
        Click(f, "btnOk")
        Assert.AreEqual(DialogResult.OK, f.DialogResult)
        Assert.AreEqual({1, 100, 101, 300, 0}, {f.Prices(0, 0), f.Prices(0, 1), f.Prices(1, 0), f.Prices(1, 1), f.Prices(2, 0)})
        ' Each case is refused: 90 begins below the previous end of 100, 50 ends below its begin
        ' of 101, and 5–5 begins and ends on the same price.
        For Each a In {({"1", "100", "90", "300"}), ({"1", "100", "101", "50"}), ({"5", "5", "", ""})}
            f = Bands(a)
            Dim o As New ModalAnswer
            Click(f, "btnOk")
            StringAssert.Contains("价位设置错误", o.sText)
            Assert.AreEqual(DialogResult.None, f.DialogResult)
        Next
    End Sub

    Private Shared Function Bands(ByVal ParamArray s() As String) As PriceRange
        Dim f As New PriceRange
        f.Show()
        ' Values are read in pairs, so i = 2 fills txtBeginPrice2 and txtEndPrice2. An odd count
        ' would index past the array on its last pair.
        For i = 0 To s.Length - 1 Step 2
            C(f, "txtBeginPrice" & (i \ 2 + 1)).Text = s(i)
            C(f, "txtEndPrice" & (i \ 2 + 1)).Text = s(i + 1)
        Next
        Return f
    End Function

End Class
