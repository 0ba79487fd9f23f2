' Lists units from the VSupClient view in a grid, either as a browse window with add, edit,
' delete, export, category change and batch department tools, or as a picker (iChooseID 1 to 3)
' with a search panel that hands a row back through oReturnRow. Load maps iFunctionID to the
' category function iFuncClass and the filter values iFuncID and iPropertiesID, then adds grid
' columns. In browse mode it opens the seek dialog at once and then fills the category tree. The
' seek dialog, a tree node and the panel's btnSeek each write sVSelectCondition and query into
' listDataset; each then rebuilds oSupClientBrowDataView and rebinds the grid, so these three
' pieces of state change together. bFromLoad keeps tree selection from querying until Load ends.
Imports ClientDataManage

Public Class SupClientBrowseForm
    Inherits UIBrowseForm
    ''' <summary>
    ''' View over listDataset.Tables(0) with current rows; every reload builds a new one, and the
    ''' row-ID lookups, record counts and double-click check all read it, so it has to be rebuilt
    ''' whenever listDataset is replaced.
    ''' </summary>
    Private oSupClientBrowDataView As DataView
    ''' <summary>
    ''' Edit form used for adding and modifying; being typed Object, its iOperationID, iFunctionID
    ''' and ShowDialog are bound late and fail at run time if the form lacks them. When it is
    ''' Nothing, Load hides the add button.
    ''' </summary>
    Public oSupClientForm As Object
    ''' <summary>
    ''' Department ID from the caller. Above 0, queries limit rows to units linked to this one
    ''' department in tsupplydept; otherwise they use every active department the current user has
    ''' in VUserDeptFunc. Choose mode 3 also passes it to the seek dialog.
    ''' </summary>
    Public iTempID As Integer
    ''' <summary>
    ''' Report number from the caller; certain values make the tree and panel queries also take rows
    ''' with JFunctionID 30700 and JPropertiesID 1, and change where the function filter comes from.
    ''' 0 keeps the default filters.
    ''' </summary>
    Public iReportID As Integer = 0
    Private gbcJPropertiesName As System.Windows.Forms.DataGridTextBoxColumn
    Private gbcJMobileNumber As System.Windows.Forms.DataGridTextBoxColumn
    Private gbcJContact As System.Windows.Forms.DataGridTextBoxColumn
    Private gbcJEmail As System.Windows.Forms.DataGridTextBoxColumn
    Private gbcJAreaName As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' Contract type matched in TContractBill; applied only in the seek dialog path, when
    ''' iFunctionID is 30800 and iHandleID is 1515.
    ''' </summary>
    Public iSettleType As Integer

    ''' <summary>
    ''' Tested only for the value 1515 in the PSeek branch, together with iFunctionID 30800.
    ''' </summary>
    Public iHandleID As Integer
    ''' <summary>
    ''' Filled by PSetTree with TBasicSort category rows (JID, JClassName, JParentID) for
    ''' iFuncClass; PFillTree walks it and AfterSelect reads it again to build the class list for a
    ''' chosen node.
    ''' </summary>
    Private oSupClientDS As DataSet '当前功能所有供应商或客户（潜在客户）
    ''' <summary>
    ''' Stays 0 when Load meets an iFunctionID outside its four cases, so the tree then loads
    ''' categories for function 0.
    ''' </summary>
    Private iFuncClass As Integer  '供应商、客户为30500，30400
    ''' <summary>
    ''' True until the end of Load; trvClass_AfterSelect returns at once while it is set, so
    ''' building the tree runs no query.
    ''' </summary>
    Private bFromLoad As Boolean = True
    ''' <summary>
    ''' For 30701 Load sets it to 30700 while iPropertiesID becomes 1, so those queries read
    ''' function 30700 rows with property 1.
    ''' </summary>
    Private iFuncID As Integer  '真正的功能编号，如用在关联导入下级供应商时，iFunctionID等于原单功能编号
    ''' <summary>
    ''' Added as JPropertiesID = value to the default tree and panel queries; it is 0 unless the
    ''' form opens as 30701.
    ''' </summary>
    Private iPropertiesID As Integer = 0

#Region " Windows 窗体设计器生成的代码 "

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化
    End Sub

#End Region
    ''' <summary>
    ''' Search-panel state: the class and area IDs are set by the pick buttons and Leave handlers,
    ''' with 0 meaning no filter, and btnSeek resets both after each search; the code and name texts
    ''' are read from the panel boxes at each search.
    ''' </summary>
    Private iSeekClassID As Integer
    Private iSeekDeptID As Integer
    Private iSeekAreaID As Integer
    Private sSeekCode As String
    Private sSeekName As String

    ''' <summary>
    ''' Order matters here: iFuncClass, iFuncID and iPropertiesID must be set before any query, the
    ''' extra columns are added before the first binding, and the opening search runs before
    ''' PSetTree fills the tree.
    ''' </summary>
    Private Sub SupClientBrowse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim oButtonArgs As ToolBarButtonClickEventArgs

        sVTableName = "VSupClient"
        ' Copied before the Select so that only the 30701 case overrides it.
        iFuncID = iFunctionID

        Select Case iFunctionID
            Case 30800
                iFuncClass = 30500
            Case 30701
                iFuncClass = 30400
                iPropertiesID = 1
                iFuncID = 30700
            Case 30700
                iFuncClass = 30400
            Case 30750
                iFuncClass = 30400
        End Select

        If iChooseID = 1 Or iChooseID = 2 Or iChooseID = 3 Then       '根据（0.不区分,1:只显示未停用的,2:只需显示停用的,3:根据部门ID和职别ID）来标识
            pnlCondition.Visible = True
            lblBillName.Text = "往来单位查找"
            Me.Text = lblBillName.Text
            ' Centres the window on the primary screen, then shifts it 30 pixels right; a 1024x768
            ' screen and a 600x400 form give (242, 184).
            Me.Location = New System.Drawing.Point(((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Size.Width) / 2) + 30, (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Size.Height) / 2)
            Me.FormBorderStyle = FormBorderStyle.Sizable
            '不显示控制框
            Me.ControlBox = False
            ' In choose mode only these two keys are passed to PCtlToolBarOper, with the Visible
            ' status.
            sTlbArray = New String() {"PAdding", "PSeek"}
            PCtlToolBarOper(tlbUISupport, sTlbArray, 4, UISupportForm.ToolBarButtonStatus.Visible)
            If oSupClientForm Is Nothing Then
                tlbUISupport.Buttons(tlbUISupport.Buttons.IndexOf(tbbPAdding)).Visible = False
            End If
            ' With fuzzy seek on and the form not opened through the F8 quick key, a dataset
            ' already in listDataset is bound as it is and Load jumps to LoadDone, so the column
            ' adjustment, the fixed query and PSetTree are all skipped on that path.
            If ClientPara.bGoodsClientFuzzySeek And Not bPressQuickKey Then
                If Not listDataset Is Nothing Then
                    oSupClientBrowDataView = New DataView(listDataset.Tables(0), Nothing, Nothing, DataViewRowState.CurrentRows)
                    dtgSupCientBrowse.TableStyles(0).MappingName = sVTableName
                    dtgSupCientBrowse.SetDataBinding(listDataset, sVTableName)
                    GoTo LoadDone
                End If
            End If
        Else
            Select Case iFunctionID
                Case 30800
                    Me.Text = "供应商资料浏览"
                    lblBillName.Text = "供应商资料浏览"
                Case 30701
                    Me.Text = "货运公司资料"
                    lblBillName.Text = "货运公司资料"
                Case 30700
                    Me.Text = "客户资料浏览"
                    lblBillName.Text = "客户资料浏览"
                Case 30750
                    Me.Text = "潜在客户资料浏览"
                    lblBillName.Text = "潜在客户资料浏览"
            End Select
            ' Only function 30700 gets the print-setting button and columns read from TBodyCol, so
            ' its key list carries PSet as well.
            If iFunctionID = 30700 Then
                tbbPSet.Visible = True
                PSetDTGColumnWithBodyCol()
                sTlbArray = New String() {"PAdding", "PExcel", "PSeek", "PEmail", "PSeleAll", "PSet"}
            Else
                sTlbArray = New String() {"PAdding", "PExcel", "PSeek", "PEmail", "PSeleAll"}
            End If
            ' Batch department setting shows only when iPropertiesID is 0 and the function is
            ' 30700 or 30800; the PSeleAll handler passes function and class under the same test.
            If iPropertiesID = 0 And (iFunctionID = 30700 Or iFunctionID = 30800) Then
                tbbPSeleAll.Visible = True
            Else
                tbbPSeleAll.Visible = False
            End If
            ' The PEmail button is relabelled; its click handler opens the category-change dialog.
            tlbUISupport.Buttons(tlbUISupport.Buttons.IndexOf(tbbEmail)).Text = "转分类"
            PCtlToolBarOper(tlbUISupport, sTlbArray, 4, UISupportForm.ToolBarButtonStatus.Enable)
            If oSupClientForm Is Nothing Then
                tlbUISupport.Buttons(tlbUISupport.Buttons.IndexOf(tbbPAdding)).Visible = False
            End If
        End If
        ' Adds the function's extra columns to TableStyles(0) before the grid is first bound.
        PAdjustGridColumnByFunction()

        '设置传入的where条件
        sVSelectCondition = " Where JID = -66"


        ' Binds the grid to the result of this fixed condition, so the data view and the style's
        ' mapping name exist before any search; PSelect gets True as its last argument here, while
        ' searches pass iChooseID <> 0.
        listDataset = objClientData.PSelect(sVTableName, sVSelectCondition, True)
        If Not listDataset Is Nothing Then
            oSupClientBrowDataView = New DataView(listDataset.Tables(0), Nothing, Nothing, DataViewRowState.CurrentRows)
            dtgSupCientBrowse.TableStyles(0).MappingName = sVTableName
            dtgSupCientBrowse.SetDataBinding(listDataset, sVTableName)
        End If
        '将基类中定义的操作 放于窗体激活时进行
        Me.Activate()

        ' Browse mode opens the seek dialog straight away by calling the toolbar handler directly
        ' with a PSeek button event.
        If iChooseID <> 1 And iChooseID <> 2 And iChooseID <> 3 Then
            bFisrtEnter = True
            oButtonArgs = New System.Windows.Forms.ToolBarButtonClickEventArgs(tbbPSeek)
            tlbUISupport_ButtonClick(Me, oButtonArgs)

        End If
        ' The tree is filled after the first search and while bFromLoad is still True, so any
        ' selection raised while filling it is ignored.
        PSetTree()
LoadDone:
        ' The flag is True only for the opening search, which exits without a message when the
        ' 35060 right is missing. It is cleared here so later PSeek clicks show the warning.
        bFisrtEnter = False

        ' Starts as Nothing, so a caller reading it after Close sees a row only when a mode-1
        ' double-click picked one.
        oReturnRow = Nothing
        bFromLoad = False
    End Sub
    ''' <summary>
    ''' Rebuilds the category tree: a root tagged 0, the categories of iFuncClass below it, then a
    ''' node tagged -1 as the root's last child. AfterSelect reads these tags: 0 means no class
    ''' filter, -1 means JClassID = 0, and any other value is a category JID. If the category query
    ''' returns nothing, only the root and the -1 node appear.
    ''' </summary>
    Private Sub PSetTree()
        trvClass.BeginUpdate()
        trvClass.Nodes.Clear()

        ' Kept in a field, because AfterSelect builds the class list for a chosen node from these
        ' same rows.
        oSupClientDS = objClientData.PSelectByFields("TBasicSort", "JID,JClassName,JParentID", " where JFunctionID = " & iFuncClass, True)

        Dim oRootNode As System.Windows.Forms.TreeNode = trvClass.Nodes.Add("全部")
        oRootNode.Tag = 0
        If Not IsNothing(oSupClientDS) AndAlso oSupClientDS.Tables.Count > 0 Then
            PFillTree(0, oRootNode)
        End If
        ' Added after the categories so it is always the last child of the root.
        trvClass.Nodes(0).Nodes.Add("无分类").Tag = -1
        ' Collapses everything, then opens only the root, so just the top-level categories show.
        trvClass.CollapseAll()
        trvClass.Nodes(0).Expand()
        trvClass.EndUpdate()
    End Sub
    ''' <summary>
    ''' Recursively adds the children of iParentID. Rows with JParentID 0 go straight under the
    ''' root, and each row then recurses with its own JID as parent; rows (1,A,0), (2,B,1), (3,C,2)
    ''' yield root &gt; A &gt; B &gt; C. The recursion expects JParentID links to form a tree; a
    ''' cycle would keep recursing.
    ''' </summary>
    Private Sub PFillTree(ByVal iParentID As Integer, ByVal oParent As System.Windows.Forms.TreeNode)
        Dim oRows As DataRow() = oSupClientDS.Tables(0).Select("JParentID=" & iParentID)
        If oRows.Length > 0 Then
            Dim oNode As TreeNode
            For Each oRow As System.Data.DataRow In oRows
                ' Top-level rows attach to the root node directly; oParent is reassigned to the
                ' new node only for that node's own recursive call.
                If oRow("JParentID") = 0 Then
                    oParent = trvClass.Nodes(0).Nodes.Add(oRow("JClassName"))
                    oParent.Tag = oRow("JID")
                    PFillTree(oRow("JID"), oParent)
                Else
                    oNode = oParent.Nodes.Add(oRow("JClassName"))
                    oNode.Tag = oRow("JID")
                    PFillTree(oRow("JID"), oNode)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds sVSelectCondition from the chosen node and reloads the grid. Each condition joins a
    ''' department part (one department when iTempID &gt; 0, else the user's active departments), a
    ''' function part and a class part from the node tag; then the user restriction, the JNoUse
    ''' filter in choose mode and Order By are appended in that order, since Order By must come
    ''' last.
    ''' </summary>
    Private Sub trvClass_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvClass.AfterSelect
        If bFromLoad Then Exit Sub
        Dim iClassID As Integer = e.Node.Tag
        Dim sClassSqlText As String
        Dim sChildClassSqlText As String

        ' The listed report numbers admit rows with JFunctionID 30700 and JPropertiesID 1
        ' alongside iFuncID and do not test iPropertiesID.
        Select Case iReportID
            '客户欠款统计表、账龄统计表、客户对帐单
            Case 61507, 61506, 61517, 61516, 61601, 61602, 1501, 1502
                If iClassID = 0 Then
                    If iTempID > 0 Then
                        sVSelectCondition = " Where JID in (Select JSupplyID from tsupplydept where jdeptid =" & iTempID & ") and ( JFunctionID = " & iFuncID & "  or (JFunctionID=30700 and JPropertiesID = 1))"
                    Else
                        sVSelectCondition = " Where JID in (Select JSupplyID from tsupplydept where jdeptid in (Select JDeptID From VUserDeptFunc Where JNoUse = 0 and JUserID = " & ClientPara.iUserID & ")) and (JFunctionID = " & iFuncID & "  or (JFunctionID=30700 and JPropertiesID =1)) "
                    End If
                ElseIf iClassID = -1 Then  '无分类
                    If iTempID > 0 Then
                        sVSelectCondition = " Where JID in (Select JSupplyID from tsupplydept where jdeptid = " & iTempID & ") and (JFunctionID = " & iFuncID & "   or (JFunctionID=30700 and JPropertiesID = 1)) and JClassID = 0 "
                    Else
                        sVSelectCondition = " Where JID in (Select JSupplyID from tsupplydept where jdeptid in (Select JDeptID From VUserDeptFunc Where JNoUse = 0 and JUserID = " & ClientPara.iUserID & ")) and (JFunctionID = " & iFuncID & "  or (JFunctionID=30700 and JPropertiesID =1)) and JClassID = 0 "

                    End If
                Else
                    ' PGetChildClassSqlText builds the ID list for the chosen class from the
                    ' category rows in oSupClientDS; Right then cuts its first character before
                    ' the list goes inside in( ). An empty text would make Right raise an error,
                    ' since its length argument would be -1.
                    sChildClassSqlText = PGetChildClassSqlText(oSupClientDS.Tables(0), iClassID)
                    If iTempID > 0 Then
                        sVSelectCondition = " Where JID in (Select JSupplyID from tsupplydept where jdeptid = " & iTempID & ") and (JFunctionID = " & iFuncID & "  or (JFunctionID=30700 and JPropertiesID =1))  and JClassID in( " & Microsoft.VisualBasic.Right(sChildClassSqlText, Len(sChildClassSqlText) - 1) & ") "
                    Else
                        sVSelectCondition = " Where JID in (Select JSupplyID from tsupplydept where jdeptid in (Select JDeptID From VUserDeptFunc Where JNoUse = 0 and JUserID = " & ClientPara.iUserID & ")) and (JFunctionID = " & iFuncID & "  or (JFunctionID=30700 and JPropertiesID =1))  and JClassID in( " & Microsoft.VisualBasic.Right(sChildClassSqlText, Len(sChildClassSqlText) - 1) & ") "
                    End If

                End If
            ' 1413 ignores the node entirely: only department iTempID, and either iFuncID or
            ' property 1.
            Case 1413
                sVSelectCondition = " Where JID in (Select JSupplyID from tsupplydept where jdeptid = " & iTempID & ") and (JFunctionID = " & iFuncID & " or JPropertiesID = 1)"
            Case Else
                If iClassID = 0 Then
                    If iTempID > 0 Then
                        sVSelectCondition = " Where JID in (Select JSupplyID from tsupplydept where jdeptid =" & iTempID & ") and JFunctionID = " & iFuncID & " and JPropertiesID = " & iPropertiesID
                    Else
                        sVSelectCondition = " Where JID in (Select JSupplyID from tsupplydept where jdeptid in (Select JDeptID From VUserDeptFunc Where JNoUse = 0 and JUserID = " & ClientPara.iUserID & ")) and JFunctionID = " & iFuncID & " and JPropertiesID = " & iPropertiesID
                    End If
                ElseIf iClassID = -1 Then  '无分类
                    If iTempID > 0 Then
                        sVSelectCondition = " Where JID in (Select JSupplyID from tsupplydept where jdeptid = " & iTempID & ") and JFunctionID = " & iFuncID & " and JPropertiesID =  " & iPropertiesID & " and JClassID = 0 "
                    Else
                        sVSelectCondition = " Where JID in (Select JSupplyID from tsupplydept where jdeptid in (Select JDeptID From VUserDeptFunc Where JNoUse = 0 and JUserID = " & ClientPara.iUserID & ")) and JFunctionID = " & iFuncID & " and JPropertiesID =  " & iPropertiesID & " and JClassID = 0 "
                    End If
                Else
                    sChildClassSqlText = PGetChildClassSqlText(oSupClientDS.Tables(0), iClassID)
                    If iTempID > 0 Then
                        sVSelectCondition = " Where JID in (Select JSupplyID from tsupplydept where jdeptid = " & iTempID & ") and JFunctionID = " & iFuncID & " and JPropertiesID =  " & iPropertiesID & " and JClassID in( " & Microsoft.VisualBasic.Right(sChildClassSqlText, Len(sChildClassSqlText) - 1) & ") "
                    Else
                        sVSelectCondition = " Where JID in (Select JSupplyID from tsupplydept where jdeptid in (Select JDeptID From VUserDeptFunc Where JNoUse = 0 and JUserID = " & ClientPara.iUserID & ")) and JFunctionID = " & iFuncID & " and JPropertiesID =  " & iPropertiesID & " and JClassID in( " & Microsoft.VisualBasic.Right(sChildClassSqlText, Len(sChildClassSqlText) - 1) & ") "
                    End If

                End If

        End Select

        ' Appended after the class part, so it applies to every branch above.
        If ClientPara.bLimitSupClient Then
            sVSelectCondition = sVSelectCondition + " and JID in (Select JSupClientID from TUserSupClient where JUserID = " & ClientPara.iUserID & ")"
        End If

        ' Choose modes list only rows with JNoUse = 0; browse mode lists all rows.
        If iChooseID > 0 Then
            sVSelectCondition = sVSelectCondition + " and JNoUse=0 Order By JSupClientCode"
        Else
            sVSelectCondition = sVSelectCondition + "  Order By JSupClientCode"
        End If

        ' Reads all columns; the last argument is True in any choose mode.
        listDataset = objClientData.PSelectByFields(sVTableName, "* ", sVSelectCondition, (iChooseID <> 0))

        If Not listDataset Is Nothing Then
            oSupClientBrowDataView = New DataView(listDataset.Tables(0), Nothing, Nothing, DataViewRowState.CurrentRows)
            dtgSupCientBrowse.TableStyles(0).MappingName = sVTableName
            dtgSupCientBrowse.SetDataBinding(listDataset, sVTableName)
            lblTotal.Text = "共 " & CStr(oSupClientBrowDataView.Count) & " 条记录"
        End If
        dtgSupCientBrowse.Focus()
    End Sub
#Region " Tool Bar Button Click Item Code "
    ''' <summary>
    ''' Dispatches on the button's Tag text, so every button's Tag must hold one of these keys; a
    ''' button with no Tag makes ToString raise an error. Load also calls this directly with a PSeek
    ''' event.
    ''' </summary>
    Protected Overrides Sub tlbUISupport_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        Dim sToolBarKey As String
        sToolBarKey = e.Button.Tag.ToString
        Select Case sToolBarKey
            Case "PAdding" '增加
                ' Needs right 35010 on this function. Load hides this button when oSupClientForm
                ' is Nothing, because these late-bound calls need a form.
                If objClientData.PChkPower(Me.iFunctionID, 35010) Then
                    oSupClientForm.iOperationID = 35010
                    oSupClientForm.iFunctionID = iFunctionID
                    oSupClientForm.ShowDialog()
                Else
                    objMsg.PMsgIDFromXml(60091)
                End If
            Case "PModify" '修改
                If objClientData.PChkPower(Me.iFunctionID, 35020) Then
                    ' PGetClickGridRowID gives -1 when no row can be read, and then no form opens.
                    iMOdifyID = SystemShare.SystemLogic.PGetClickGridRowID(oSupClientBrowDataView, dtgSupCientBrowse, "JID")
                    If iMOdifyID <> -1 Then
                        PUseModifyForm(oSupClientForm, iFunctionID, iMOdifyID, 0)
                    End If
                Else
                    objMsg.PMsgIDFromXml(60091)
                End If
                '打开ModifyForm后才有pnlAttachButton
                If iFunctionID = 30700 Then
                    ' After the edit form the toolbar is reset with a list lacking PModify and
                    ' PDelete; a later grid click passes them again.
                    sTlbArray = New String() {"PAdding", "PExcel", "PSeek", "PEmail", "PSeleAll", "PSet"}
                Else
                    sTlbArray = New String() {"PAdding", "PExcel", "PSeek", "PEmail", "PSeleAll"}
                End If

                PCtlToolBarOper(tlbUISupport, sTlbArray, 4, UISupportForm.ToolBarButtonStatus.Enable)

            Case "PDelete" '删除
                If objClientData.PChkPower(Me.iFunctionID, 35050) Then
                    iDeleID = SystemShare.SystemLogic.PGetClickGridRowID(oSupClientBrowDataView, dtgSupCientBrowse, "JID")
                    If iDeleID <> -1 Then
                        ' Only when the delete succeeds are the rows with that JID marked deleted
                        ' in the view's table and the count refreshed, without reloading the list.
                        If objClientData.PDelete(Me.iFunctionID, "JID", "TSupClient", iDeleID) = True Then
                            objSystemLogic.PSetArrayRowToDel(oSupClientBrowDataView.Table.Select("JID =" & iDeleID))
                            lblTotal.Text = "共 " & CStr(oSupClientBrowDataView.Count) & " 条记录"
                        End If
                    End If
                Else
                    objMsg.PMsgIDFromXml(60091)
                End If
                If iFunctionID = 30700 Then
                    sTlbArray = New String() {"PAdding", "PExcel", "PSeek", "PEmail", "PSeleAll", "PSet"}
                Else
                    sTlbArray = New String() {"PAdding", "PExcel", "PSeek", "PEmail", "PSeleAll"}
                End If

                PCtlToolBarOper(tlbUISupport, sTlbArray, 4, UISupportForm.ToolBarButtonStatus.Enable)

            Case "PExcel" '输出到excel
                ' Export checks right 35050.
                If objClientData.PChkPower(Me.iFunctionID, 35050) Then
                    ' A three-slot control array with only slot 0 set, to the title label; export
                    ' runs only when PGetMappingColumn returns True for this dataset and grid.
                    Dim asRemark(2) As Windows.Forms.Control
                    asRemark.SetValue(lblBillName, 0)
                    If PGetMappingColumn(listDataset, Me.dtgSupCientBrowse) Then
                        oPrint = New Print
                        oPrint.PLoadToExcel(Me.listDataset, asRemark, Me.lblBillName.Text)
                    End If
                Else
                    objMsg.PMsgIDFromXml(60091)
                End If
            Case "PSeek" '查询
                ' The empty Then branch lets execution continue when the 35060 right is held.
                If objClientData.PChkPower(Me.iFunctionID, 35060) Then
                Else
                    If Not bFisrtEnter Then objMsg.PMsgIDFromXml(60091)
                    bFisrtEnter = False
                    Exit Sub
                End If
                oBasicDataSeekForm = New BasicDataSeekForm
                '在BasicDataSeekForm中若iOperationID为0时，则根据iNoUseID的值来设置sNoUseName
                If iFunctionID = 30700 Then
                    oBasicDataSeekForm.iOperationID = 30400
                ElseIf iFunctionID = 30701 Then
                    oBasicDataSeekForm.iOperationID = 30402
                ElseIf iFunctionID = 30800 Then
                    oBasicDataSeekForm.iOperationID = 30500
                    oBasicDataSeekForm.iReportID = iReportID
                ElseIf iFunctionID = 30750 Then
                    oBasicDataSeekForm.iOperationID = 30401
                End If

                ' Choose modes 1 to 3 set iNoUseID to 1, mode 3 also fixes the department to
                ' iTempID, mode 4 passes 31207 as a second function, and other modes set iNoUseID
                ' to 0.
                Select Case iChooseID
                    Case 1
                        oBasicDataSeekForm.iNoUseID = 1
                    Case 2
                        oBasicDataSeekForm.iNoUseID = 1
                    Case 3
                        oBasicDataSeekForm.iSeekDeptID = iTempID : oBasicDataSeekForm.iNoUseID = 1
                    Case 4
                        oBasicDataSeekForm.iFunctionID2 = 31207
                    Case Else
                        oBasicDataSeekForm.iNoUseID = 0
                End Select
                oBasicDataSeekForm.iSeleType = iChooseID
                oBasicDataSeekForm.ShowInTaskbar = False
                oBasicDataSeekForm.ShowDialog()

                ' The dialog's condition replaces sVSelectCondition entirely; the contract filter
                ' and user limit are appended to it before Order By.
                If oBasicDataSeekForm.bSure Then
                    sVSelectCondition = oBasicDataSeekForm.sVSelectCondition
                    If Me.iFunctionID = 30800 And Me.iHandleID = 1515 Then
                        sVSelectCondition = sVSelectCondition + " and JID in (select JSupclientID from TContractBill where JContractType =  " & Me.iSettleType & ") "
                    End If
                    If ClientPara.bLimitSupClient Then
                        sVSelectCondition = sVSelectCondition + " and JID in (Select JSupClientID from TUserSupClient where JUserID = " & ClientPara.iUserID & ")"
                    End If
                    sVSelectCondition = sVSelectCondition + " Order By JSupClientCode"
                    listDataset = objClientData.PSelect(sVTableName, sVSelectCondition, (iChooseID <> 0))
                    If Not listDataset Is Nothing Then
                        oSupClientBrowDataView = New DataView(listDataset.Tables(0), Nothing, Nothing, DataViewRowState.CurrentRows)
                        dtgSupCientBrowse.TableStyles(0).MappingName = sVTableName
                        dtgSupCientBrowse.SetDataBinding(listDataset, sVTableName)
                        lblTotal.Text = "共 " & CStr(oSupClientBrowDataView.Count) & " 条记录"
                    End If
                Else
                    ' Cancelling closes the whole form only in choose mode 1; other modes keep the
                    ' current list.
                    If iChooseID = 1 Then Me.Close()
                End If
                ' Disposed on both outcomes, after its condition has been copied.
                oBasicDataSeekForm.Dispose()
            ' Moves every listed unit to another category: the JIDs of all rows now in
            ' listDataset, not only the selected one, form the condition passed to
            ' ChangeClassForm.
            Case "PEmail"
                Dim oChangeClassForm As ChangeClassForm
                Dim iRowCount As Integer
                Dim sAlterCondition As String
                Try
                    oChangeClassForm = New ChangeClassForm
                    If Not listDataset Is Nothing Then
                        If listDataset.Tables.Count > 0 Then
                            If listDataset.Tables(0).Rows.Count > 0 Then
                                sAlterCondition = objSystemLogic.PConDataColValToArray(listDataset.Tables(0), "JID")
                                sAlterCondition = " where JID in " & sAlterCondition
                                oChangeClassForm.sAlterCondition = sAlterCondition
                                oChangeClassForm.sTableName = "TSupClient"

                                ' This mapping matches the seek dialog's except for 30750, which
                                ' uses 30400 here while the seek dialog gets 30401.
                                If iFunctionID = 30700 Then
                                    oChangeClassForm.iFunctionID = 30400
                                ElseIf iFunctionID = 30701 Then
                                    oChangeClassForm.iFunctionID = 30402
                                ElseIf iFunctionID = 30800 Then
                                    oChangeClassForm.iFunctionID = 30500
                                ElseIf iFunctionID = 30750 Then
                                    oChangeClassForm.iFunctionID = 30400
                                End If

                                oChangeClassForm.ShowDialog()
                                If oChangeClassForm.bFormRet = True Then
                                    ' Reloads by the same JID list, so the grid keeps the same
                                    ' units and shows their new categories; this condition has no
                                    ' Order By.
                                    listDataset = objClientData.PSelect(sVTableName, sAlterCondition, (iChooseID <> 0))
                                    If Not listDataset Is Nothing Then
                                        oSupClientBrowDataView = New DataView(listDataset.Tables(0), Nothing, Nothing, DataViewRowState.CurrentRows)
                                        dtgSupCientBrowse.TableStyles(0).MappingName = sVTableName
                                        dtgSupCientBrowse.SetDataBinding(listDataset, sVTableName)
                                        lblTotal.Text = "共 " & CStr(oSupClientBrowDataView.Count) & " 条记录"
                                    End If
                                End If

                            Else
                                iRowCount = -1
                            End If
                        Else
                            iRowCount = -1
                        End If
                    Else
                        iRowCount = -1
                    End If

                    ' -1 marks an empty list. Any exception in this branch is shown in a
                    ' message.
                    If iRowCount = -1 Then
                        MessageBox.Show("没有数据可修改！")
                    End If
                Catch ex As System.Exception
                    MsgBox(ex.ToString, MsgBoxStyle.Information, "提示")
                End Try
            Case "PSeleAll"
                Try
                    ' Right 35052. Function and class are passed only for 30700 or 30800 with
                    ' iPropertiesID 0; otherwise the dialog opens with its own values.
                    If objClientData.PChkPower(Me.iFunctionID, 35052) Then
                        Dim oBatchSetSupplyDept As BatchSetSupplyDept
                        oBatchSetSupplyDept = New BatchSetSupplyDept
                        Select Case iFunctionID
                            Case 30700, 30800
                                If iPropertiesID = 0 Then
                                    oBatchSetSupplyDept.iFunctionID = iFunctionID
                                    oBatchSetSupplyDept.iFuncClass = iFuncClass
                                End If
                        End Select
                        oBatchSetSupplyDept.ShowDialog()
                    Else
                        objMsg.PMsgIDFromXml(60091)
                    End If

                Catch ex As Exception
                    MsgBox(ex.ToString, MsgBoxStyle.Information, "提示")
                End Try
            Case "PCalculator"
                Try
                    ' A failure to start the calculator is ignored.
                    Process.Start("calc.exe")
                Catch ex As System.Exception

                End Try
            Case "PHelp"
                Try
                    ' The help file is looked for in the application's startup folder; a failure
                    ' to open it is ignored.
                    Process.Start(Application.StartupPath & "\StartNetHelp.CHM") '打开帮助文档
                Catch ex As System.Exception
                End Try
            Case "PSet"
                ' Runs PSetPrintPara, then re-reads TBodyCol so the grid follows any change.
                PSetPrintPara(iFunctionID)
                PSetDTGColumnWithBodyCol()
            Case "PExit"
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Replaces the grid's column styles with the TBodyCol rows marked JIsPrint = 1 for
    ''' iFunctionID, keeping JID first as a zero-width read-only column. With no such rows, the
    ''' existing columns stay as they are.
    ''' </summary>
    Private Sub PSetDTGColumnWithBodyCol()
        Dim oDS As DataSet = objClientData.PSelectByFields("TBodyCol", "JFieldName,JSystemName,JColumnWidth", " where JIsPrint=1 and JFunctionID=" + iFunctionID.ToString, True)
        If Not oDS Is Nothing AndAlso oDS.Tables(0).Rows.Count > 0 Then
            dtsSupClientBrowse.GridColumnStyles.Clear()
            Dim column As Windows.Forms.DataGridTextBoxColumn
            column = New Windows.Forms.DataGridTextBoxColumn
            dtsSupClientBrowse.GridColumnStyles.Add(column)
            column.Format = ""
            column.FormatInfo = Nothing
            column.MappingName = "JID"
            column.NullText = ""
            column.ReadOnly = True
            column.Width = 0
            For Each oRow As DataRow In oDS.Tables(0).Rows
                column = New Windows.Forms.DataGridTextBoxColumn
                ' Only JDefaultDisc gets a number format; '##,##0.00' shows 1234.5 as '1,234.50'.
                If oRow("JFieldName") = "JDefaultDisc" Then
                    column.Format = "##,##0.00"
                Else
                    column.Format = ""
                End If
                column.FormatInfo = Nothing
                column.HeaderText = oRow("JSystemName")
                column.MappingName = oRow("JFieldName")
                column.NullText = ""
                column.ReadOnly = True
                ' The width is taken straight from the row, so a null JColumnWidth would fail the
                ' conversion.
                column.Width = oRow("JColumnWidth")
                dtsSupClientBrowse.GridColumnStyles.Add(column)
            Next
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Mode 0 opens the record for editing. Mode 1 hands the row back through oReturnRow and
    ''' closes. Any error is shown in a message.
    ''' </summary>
    Private Sub dtgSupCientBrowse_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtgSupCientBrowse.DoubleClick
        Try
            If Not oSupClientBrowDataView Is Nothing Then
                If oSupClientBrowDataView.Count > 0 Then
                    ' Other iDoubleClickID values do nothing, and an empty or unbound view does
                    ' nothing either.
                    If iDoubleClickID = 0 Then
                        If objClientData.PChkPower(Me.iFunctionID, 35020) Then
                            '使用基类方法获取双击的行对应的主键值
                            iMOdifyID = SystemShare.SystemLogic.PGetClickGridRowID(oSupClientBrowDataView, dtgSupCientBrowse, "JID")
                            If iMOdifyID <> -1 Then
                                PUseModifyForm(oSupClientForm, iFunctionID, iMOdifyID, 0)
                            End If
                        Else
                            objMsg.PMsgIDFromXml(60091)
                        End If
                        '打开ModifyForm后才有pnlAttachButton
                        If iFunctionID = 30700 Then
                            sTlbArray = New String() {"PAdding", "PExcel", "PSeek", "PEmail", "PSeleAll", "PSet"}
                        Else
                            sTlbArray = New String() {"PAdding", "PExcel", "PSeek", "PEmail", "PSeleAll"}
                        End If
                        PCtlToolBarOper(tlbUISupport, sTlbArray, 4, UISupportForm.ToolBarButtonStatus.Enable)
                    ElseIf iDoubleClickID = 1 Then
                        '使用基类方法获取双击的行
                        oReturnRow = PGetDoubleClickRow(oSupClientBrowDataView, dtgSupCientBrowse, "JID")
                        Me.Close()
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Information, "提示")
        End Try

    End Sub

    ''' <summary>
    ''' A click on a non-empty list passes the full key list, PModify and PDelete included; with no
    ''' rows or no view, the toolbar is left as it is.
    ''' </summary>
    Private Sub dtgSupCientBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtgSupCientBrowse.Click
        If Not oSupClientBrowDataView Is Nothing Then
            If oSupClientBrowDataView.Count = 0 Then
                Exit Sub
            Else
                If iFunctionID = 30700 Then
                    sTlbArray = New String() {"PAdding", "PModify", "PDelete", "PExcel", "PSeek", "PEmail", "PSeleAll", "PSet"}
                Else
                    sTlbArray = New String() {"PAdding", "PModify", "PDelete", "PExcel", "PSeek", "PEmail", "PSeleAll"}
                End If
                PCtlToolBarOper(tlbUISupport, sTlbArray, 4, UISupportForm.ToolBarButtonStatus.Enable)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close path: Escape, PExit, choose-mode cancel and the double-click pick.
    ''' </summary>
    Private Sub SupClientBrowseForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        UISupportForm.DelInstance(Me.iFunctionID)
    End Sub
    ''' <summary>
    ''' Selects the whole current row after each mouse release; skipped when CurrentRowIndex is -1.
    ''' </summary>
    Private Sub dtgSupCientBrowse_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtgSupCientBrowse.MouseUp
        If dtgSupCientBrowse.CurrentRowIndex <> -1 Then
            dtgSupCientBrowse.Select(dtgSupCientBrowse.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Each activation restores a minimized or maximized window to normal size and gives the grid
    ''' focus.
    ''' </summary>
    Private Sub SupClientBrowseForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.WindowState = FormWindowState.Normal
        dtgSupCientBrowse.Focus()
    End Sub
    ''' <summary>
    ''' Adds read-only columns per function to TableStyles(0): none for 30800, five (mobile,
    ''' contact, mail, area, property) for 30700, and only the property column for 30701 and 30750.
    ''' Each add is skipped when a column with that mapping name already exists, so a second call
    ''' adds no duplicates.
    ''' </summary>
    Private Sub PAdjustGridColumnByFunction()
        '因为设计上的一些问题，目前的客户信息中的所有数据在客户资料录入界面上没有，故增加列
        Select Case iFunctionID
            Case 30800

            Case 30700
                gbcJMobileNumber = New DataGridTextBoxColumn
                gbcJMobileNumber.FormatInfo = Nothing
                gbcJMobileNumber.HeaderText = "手机号码"
                gbcJMobileNumber.MappingName = "JMobileNumber"
                gbcJMobileNumber.NullText = ""
                gbcJMobileNumber.ReadOnly = True
                gbcJMobileNumber.Width = 90
                gbcJMobileNumber.Alignment = HorizontalAlignment.Left
                gbcJContact = New DataGridTextBoxColumn
                gbcJContact.FormatInfo = Nothing
                gbcJContact.HeaderText = "联系人"
                gbcJContact.MappingName = "JContact"
                gbcJContact.NullText = ""
                gbcJContact.ReadOnly = True
                gbcJContact.Width = 90
                gbcJContact.Alignment = HorizontalAlignment.Left
                gbcJEmail = New DataGridTextBoxColumn
                gbcJEmail.FormatInfo = Nothing
                gbcJEmail.HeaderText = "E-Mail"
                gbcJEmail.MappingName = "JEmail"
                gbcJEmail.NullText = ""
                gbcJEmail.ReadOnly = True
                gbcJEmail.Width = 90
                gbcJEmail.Alignment = HorizontalAlignment.Left
                gbcJAreaName = New DataGridTextBoxColumn
                gbcJAreaName.FormatInfo = Nothing
                gbcJAreaName.HeaderText = "所属地区"
                gbcJAreaName.MappingName = "JAreaName"
                gbcJAreaName.NullText = ""
                gbcJAreaName.ReadOnly = True
                gbcJAreaName.Width = 90
                gbcJAreaName.Alignment = HorizontalAlignment.Left
                gbcJPropertiesName = New DataGridTextBoxColumn
                gbcJPropertiesName.FormatInfo = Nothing
                gbcJPropertiesName.HeaderText = "客户属性"
                gbcJPropertiesName.MappingName = "JPropertiesName"
                gbcJPropertiesName.NullText = ""
                gbcJPropertiesName.ReadOnly = True
                gbcJPropertiesName.Width = 90
                gbcJPropertiesName.Alignment = HorizontalAlignment.Left
                If Not Me.dtgSupCientBrowse.TableStyles(0).GridColumnStyles.Contains("JMobileNumber") Then
                    Me.dtgSupCientBrowse.TableStyles(0).GridColumnStyles.Add(Me.gbcJMobileNumber)
                End If
                If Not Me.dtgSupCientBrowse.TableStyles(0).GridColumnStyles.Contains("JContact") Then
                    Me.dtgSupCientBrowse.TableStyles(0).GridColumnStyles.Add(Me.gbcJContact)
                End If
                If Not Me.dtgSupCientBrowse.TableStyles(0).GridColumnStyles.Contains("JEmail") Then
                    Me.dtgSupCientBrowse.TableStyles(0).GridColumnStyles.Add(Me.gbcJEmail)
                End If
                If Not Me.dtgSupCientBrowse.TableStyles(0).GridColumnStyles.Contains("JAreaName") Then
                    Me.dtgSupCientBrowse.TableStyles(0).GridColumnStyles.Add(Me.gbcJAreaName)
                End If
                If Not Me.dtgSupCientBrowse.TableStyles(0).GridColumnStyles.Contains("JPropertiesName") Then
                    Me.dtgSupCientBrowse.TableStyles(0).GridColumnStyles.Add(Me.gbcJPropertiesName)
                End If
            Case 30701, 30750
                gbcJPropertiesName = New DataGridTextBoxColumn
                gbcJPropertiesName.FormatInfo = Nothing
                gbcJPropertiesName.HeaderText = "客户属性"
                gbcJPropertiesName.MappingName = "JPropertiesName"
                gbcJPropertiesName.NullText = ""
                gbcJPropertiesName.ReadOnly = True
                gbcJPropertiesName.Width = 90
                gbcJPropertiesName.Alignment = HorizontalAlignment.Left
                If Not Me.dtgSupCientBrowse.TableStyles(0).GridColumnStyles.Contains("JPropertiesName") Then
                    Me.dtgSupCientBrowse.TableStyles(0).GridColumnStyles.Add(Me.gbcJPropertiesName)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Builds the search-panel part of a Where clause from sSeekCode, sSeekName, iSeekClassID and
    ''' iSeekAreaID; sCode and sName are only the column names to match. Every clause is written
    ''' with a leading ' and ', and the last step cuts the first one. The result is also left in
    ''' sVSelectCondition.
    ''' </summary>
    Private Function PSeekCondition(ByVal sCode As String, ByVal sName As String) As String
        sVSelectCondition = " Where "

        If sSeekCode <> "" Then
            ' Single quotes are doubled so input like ab'c stays inside the literal; '%' and '_'
            ' typed by the user still act as LIKE wildcards.
            sVSelectCondition &= " and " & sCode & " LIKE '%" & sSeekCode.Replace("'", "''") & "%'"
        End If
        If sSeekName <> "" Then
            sVSelectCondition &= " and " & sName & " LIKE '%" & sSeekName.Replace("'", "''") & "%'"
        End If

        If iSeekClassID > 0 Then
            sVSelectCondition &= " and JClassID = " & iSeekClassID
        End If

        If iSeekAreaID > 0 Then
            sVSelectCondition &= " and JAreaID = " & iSeekAreaID
        End If

        ' These report numbers skip the function filter here because btnSeek adds its own function
        ' test for them.
        Select Case iReportID
            Case 61507, 61506, 61601, 1501
            Case Else
                sVSelectCondition &= " and JFunctionID = " & iFuncID
        End Select

        ' Left keeps ' Where ' (7 characters) and Right drops the first 12, which are ' Where '
        ' plus ' and '. Code 'A1' with function 30700 turns ' Where  and JSupClientCode LIKE
        ' '%A1%' and JFunctionID = 30700' into ' Where JSupClientCode LIKE '%A1%' and JFunctionID
        ' = 30700'. With no clause the text is only 7 characters and the result is empty.
        If Len(sVSelectCondition) >= 8 Then
            sVSelectCondition = Microsoft.VisualBasic.Strings.Left(sVSelectCondition, 7) + Microsoft.VisualBasic.Right(sVSelectCondition, Len(sVSelectCondition) - 12)
        Else
            sVSelectCondition = ""
        End If
        Return sVSelectCondition
    End Function
    ''' <summary>
    ''' Opens ChooseForm in mode 30000 on the categories of iFuncClass; a picked row sets
    ''' iSeekClassID and the shown name, then a queued Tab moves focus on. sIdxTxChange is set to
    ''' the same trimmed text GotFocus records, before that Tab fires Leave.
    ''' </summary>
    Private Sub btnJClassID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJClassID.Click
        oChooseForm = New ChooseForm
        oChooseForm.iChooseID = 30000
        oChooseForm.iFuncID = iFuncClass
        oChooseForm.ShowDialog()
        oRecRow = oChooseForm.oReturnRow
        If Not oRecRow Is Nothing Then
            iSeekClassID = oRecRow("JID")
            idxJClassID.Text = oRecRow("JClassName")
            SendKeys.Send("{TAB}")
            sIdxTxChange = Trim(idxJClassID.Text)
        End If
    End Sub

    ''' <summary>
    ''' Stores the text as it was on entry; Leave clears it again when it finishes.
    ''' </summary>
    Private Sub idxJClassID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJClassID.GotFocus
        sIdxTxChange = Trim(idxJClassID.Text)
    End Sub

    ''' <summary>
    ''' When PChkIdxText returns True for the text, it is taken as a category code of iFuncClass and
    ''' turned into its ID and name; an unknown code empties the box and keeps focus here. An empty
    ''' box resets iSeekClassID to 0.
    ''' </summary>
    Private Sub idxJClassID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJClassID.Leave
        If PChkIdxText(idxJClassID.Text) Then
            ' Accepts only leaf categories, meaning rows that are no other row's parent.
            sVSelectCondition = " Where JClassCode = '" & Trim(idxJClassID.Text).Replace("'", "''") & "' and JFunctionID = " & iFuncClass & " and JID NOT IN (Select JParentID From TBasicSort)"
            oIDName = PCodetoIDName(sVSelectCondition, "TBasicsort", "JClassName", "JID")
            ' ID 0 from PCodetoIDName means no matching leaf; emptying the box lets the test below
            ' reset iSeekClassID as well.
            If oIDName.iID = 0 Then
                idxJClassID.Focus()
                idxJClassID.Text = ""
            Else
                idxJClassID.Text = oIDName.sName
                iSeekClassID = oIDName.iID
            End If
        End If
        If idxJClassID.Text = "" Then
            iSeekClassID = 0
        End If
        sIdxTxChange = ""
    End Sub
    ''' <summary>
    ''' Same as the class button, but lists function 30300 and fills iSeekAreaID.
    ''' </summary>
    Private Sub btnJAreaID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJAreaID.Click
        oChooseForm = New ChooseForm
        oChooseForm.iChooseID = 30000
        oChooseForm.iFuncID = 30300
        oChooseForm.ShowDialog()
        oRecRow = oChooseForm.oReturnRow
        If Not oRecRow Is Nothing Then
            iSeekAreaID = oRecRow("JID")
            idxJAreaID.Text = oRecRow("JClassName")
            SendKeys.Send("{TAB}")
            sIdxTxChange = Trim(idxJAreaID.Text)
        End If
    End Sub

    Private Sub idxJAreaID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJAreaID.GotFocus
        sIdxTxChange = Trim(idxJAreaID.Text)
    End Sub

    ''' <summary>
    ''' Same code-to-ID lookup as idxJClassID_Leave, over function 30300 leaf rows, filling
    ''' iSeekAreaID.
    ''' </summary>
    Private Sub idxJAreaID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJAreaID.Leave
        If PChkIdxText(idxJAreaID.Text) Then
            sVSelectCondition = " Where JClassCode = '" & Trim(idxJAreaID.Text).Replace("'", "''") & "' and JFunctionID =  30300  and JID NOT IN (Select JParentID From TBasicSort)"
            oIDName = PCodetoIDName(sVSelectCondition, "TBasicsort", "JClassName", "JID")
            If oIDName.iID = 0 Then
                idxJAreaID.Focus()
                idxJAreaID.Text = ""
            Else
                idxJAreaID.Text = oIDName.sName
                iSeekAreaID = oIDName.iID
            End If
        End If
        If idxJAreaID.Text = "" Then
            iSeekAreaID = 0
        End If
        sIdxTxChange = ""
    End Sub

    ''' <summary>
    ''' Runs the panel search: PSeekCondition gives the text, class and area parts, this method adds
    ''' the department, function or property and JNoUse = 0 parts, then the user restriction and
    ''' ordering, and finally clears the panel and its IDs so the next search starts empty.
    ''' </summary>
    Private Sub btnSeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeek.Click
        sSeekCode = txtJGoodsCode.Text.Trim
        sSeekName = txtJGoodsName.Text.Trim
        sVSelectCondition = PSeekCondition("JSupClientCode", "JSupClientName")
        ' PSeekCondition returns '' only when it added nothing, so a fresh ' Where ' is needed
        ' then; otherwise the department part is joined with ' and '.
        If sVSelectCondition = "" Then
            sVSelectCondition = " Where "
        Else
            sVSelectCondition &= " and "
        End If

        Select Case iReportID
            '客户欠款统计表、账龄统计表、客户对帐单、客户机构分布
            Case 61507, 61506, 61601, 1501
                ' These reports add a test for function 30800 or function 30700 with property 1 in
                ' place of iFuncID.
                If iTempID > 0 Then
                    sVSelectCondition += " JID in (Select JSupplyID from tsupplydept where jdeptid = " & iTempID & ") and (JFunctionID =30800 or (JFunctionID=30700 and JPropertiesID = 1)) and  JNoUse = 0 "
                Else
                    sVSelectCondition += " JID in (Select JSupplyID from tsupplydept where jdeptid in (Select JDeptID From VUserDeptFunc Where JNoUse = 0 and JUserID = " & ClientPara.iUserID & ") and (JFunctionID =30800 or (JFunctionID=30700 and JPropertiesID = 1)))  and  JNoUse = 0 "
                End If
            ' No function test is added here for these reports, since PSeekCondition has already
            ' added JFunctionID = iFuncID.
            Case 61517, 61516, 61602, 1502
                If iTempID > 0 Then
                    sVSelectCondition += " JID in (Select JSupplyID from tsupplydept where jdeptid = " & iTempID & ")and  JNoUse = 0 "
                Else
                    sVSelectCondition += " JID in (Select JSupplyID from tsupplydept where jdeptid in (Select JDeptID From VUserDeptFunc Where JNoUse = 0 and JUserID = " & ClientPara.iUserID & "))  and  JNoUse = 0 "
                End If
            ' Default case: iPropertiesID filters the property, and the function test comes from
            ' PSeekCondition.
            Case Else
                If iTempID > 0 Then
                    sVSelectCondition += " JID in (Select JSupplyID from tsupplydept where jdeptid = " & iTempID & ") and JPropertiesID =  " & iPropertiesID & " and  JNoUse = 0 "
                Else
                    sVSelectCondition += " JID in (Select JSupplyID from tsupplydept where jdeptid in (Select JDeptID From VUserDeptFunc Where JNoUse = 0 and JUserID = " & ClientPara.iUserID & ") and JPropertiesID =  " & iPropertiesID & ")  and  JNoUse = 0 "
                End If
        End Select
        If ClientPara.bLimitSupClient Then
            sVSelectCondition = sVSelectCondition + " and JID in (Select JSupClientID from TUserSupClient where JUserID = " & ClientPara.iUserID & ")"
        End If
        sVSelectCondition = sVSelectCondition + " Order By JSupClientCode"
        listDataset = objClientData.PSelect(sVTableName, sVSelectCondition, (iChooseID <> 0))
        If Not listDataset Is Nothing Then
            oSupClientBrowDataView = New DataView(listDataset.Tables(0), Nothing, Nothing, DataViewRowState.CurrentRows)
            dtgSupCientBrowse.TableStyles(0).MappingName = sVTableName
            dtgSupCientBrowse.SetDataBinding(listDataset, sVTableName)
            lblTotal.Text = "共 " & CStr(oSupClientBrowDataView.Count) & " 条记录"
        End If
        ' Setting Text does not run the Leave handlers, so the class and area IDs are reset here
        ' directly.
        txtJGoodsCode.Text = ""
        txtJGoodsName.Text = ""
        idxJAreaID.Text = ""
        idxJClassID.Text = ""
        iSeekClassID = 0
        iSeekAreaID = 0
    End Sub

    ''' <summary>
    ''' Enter runs the search when btnSeek has focus, runs the double-click logic when the split
    ''' container has it, and otherwise moves to the next control. F8 on an idx or idp box opens the
    ''' matching picker and sets bPressQuickKey. Escape closes the form.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim sControlName As String
        Select Case keyData
            Case Keys.Enter
                If Me.ActiveControl.Name = "btnSeek" Then
                    btnSeek_Click(Nothing, Nothing)
                    Return True
                ElseIf Me.ActiveControl.Name = "SplitContainer1" Then
                    dtgSupCientBrowse_DoubleClick(Nothing, Nothing)
                    ' Returns False so the key still goes on to normal handling after the
                    ' double-click logic.
                    Return False
                Else
                    SendKeys.Send("{Tab}")
                    Return True
                End If
            Case Keys.F8
                sControlName = Me.ActiveControl.Name
                ' Maps the box to its button handler by replacing the first three letters;
                ' idxJClassID calls btnJClassID_Click through PInvokeMethod.
                If Microsoft.VisualBasic.Left(sControlName, 3) = "idx" Or Microsoft.VisualBasic.Left(sControlName, 3) = "idp" Then
                    sControlName = "btn" + Mid(sControlName, 4)
                    PInvokeMethod(Me, sControlName + "_Click")
                    ' bPressQuickKey is the flag Load tests before binding a dataset already in
                    ' listDataset.
                    bPressQuickKey = True
                End If
            ' Escape, like F8, falls out of the Select without a Return, so the function returns
            ' False.
            Case Keys.Escape
                Me.Close()
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function
End Class
