' Shows accounting subjects as trees, with one "all" tab plus one tab per account class from
' TAccountClass, built from the VAccount rows of the current department. On load it creates the
' class tabs, reads the code-level rule from TFinancePara row 41001, loads the rows into
' listDataset and builds trvAll, then optionally walks to sFindNodeText. Tree and data are linked
' only through node text of the form "[code]name": PGetSeleNodesCode cuts the code out of the
' selected node, and callers look that code up in listDataset. Double-click or Enter either opens
' the editor held in AccountEdit or, in chooser modes 1 to 3, stores oReturnRow and closes. The
' toolbar and menus drive add, modify, delete, print, preview and two imports, most of them behind
' PChkPower checks.
Imports ClientDataManage
Imports System.Data.SqlClient
Public Class AccBrowse
    Inherits UIBrowseForm
    ''' <summary>
    ''' Late-bound, so iJVID, iOperationID, iParaInfo, sLevelMessage and ShowDialog are resolved at
    ''' run time; it must be assigned before the edit paths of PShowFormByEvent run.
    ''' </summary>
    Public AccountEdit As Object '会计科目编辑指针,用于判断编辑窗体是否已打开
    ''' <summary>
    ''' PDispAccount shows rows whose JDeptID is 0 or this value.
    ''' </summary>
    Public iDeptID As Integer '机构ID
    ''' <summary>
    ''' Only the value 1 changes behaviour, restricting the load to rows with JParentID = 0.
    ''' </summary>
    Public iAccLevelID As Integer '会计科目浏览级别
    ''' <summary>
    ''' An empty string means no navigation on load; otherwise PSelectNodes walks to this code
    ''' segment by segment.
    ''' </summary>
    Public sFindNodeText As String '查找会计科目编码
    ''' <summary>
    ''' In chooser mode 1 this lets a row with children be returned as well.
    ''' </summary>
    Public bGetParentCode As Boolean '是否获取父节点编码（用于会计科目弹出模块）
    '-----私有变量----------
    Private sNodeText As String '节点名称（包括科目代码）
    Private sNodeCode As String '科目代码
    ''' <summary>
    ''' Result slot for ScanNodes; stays Nothing when no node matches.
    ''' </summary>
    Private oNode As TreeNode  '搜寻的节点
    ''' <summary>
    ''' Segment lengths joined by "-", for example "4-2-2".
    ''' </summary>
    Private sLevelMessage As String '符合浏览控制级别的编码
    ''' <summary>
    ''' Index 0 holds the number of levels; indices 1 to n hold each level's code length.
    ''' </summary>
    Private iParaInfo() As Integer '符合浏览控制级别的编码信息
    ''' <summary>
    ''' Read only on the double-click and Enter path of PShowFormByEvent.
    ''' </summary>
    Public iAccChooseID As Integer '选择的会计科目浏览级别0=明细科目编辑1=末级科目返回2=一级科目返回3=所有科目返回
    '-----------------
    Private oAccBillData As New AccBillData

    ''' <summary>
    ''' Order matters: the tabs exist before the tree is built, and PGetAccountLevel fills iParaInfo
    ''' before PSelectNodes reads it.
    ''' </summary>
    Private Sub AccBrowse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.sVTableName = "VAccount"
        Me.iFunctionID = 30770
        Me.idxJDeptID.Text = ClientPara.sDeptName
        Me.PDispAccountesType()
        Me.PGetAccountLevel()
        Me.PDispAccount()
        If Me.sFindNodeText = "" Then
            Me.trvAll.Select()
        Else
            Me.PSelectNodes()
        End If
    End Sub

    '将科目类型作为页面布局
    Private Sub PDispAccountesType()
        ' For each class row this adds a TabPage holding a TreeView sized like trvAll; these trees
        ' stay empty until their tab is selected.
        Dim iPageIndex As Integer = 0
        Dim iRow As DataRow
        Me.objDataSet2 = Me.objClientData.PSelectByOrderFields("TAccountClass", " * ", "", " order by JClassCode")
        If Me.objDataSet2 Is Nothing OrElse Me.objDataSet2.Tables(0).Rows.Count < 1 Then
            Exit Sub
        End If
        For Each iRow In Me.objDataSet2.Tables(0).Rows
            iPageIndex += 1
            Dim trvTmp As New TreeView
            trvTmp.Dock = DockStyle.None
            trvTmp.Anchor = AnchorStyles.Top + AnchorStyles.Bottom + AnchorStyles.Left + AnchorStyles.Right
            trvTmp.Location = Me.trvAll.Location
            trvTmp.Name = "trv" & iRow.Item("JClassCode")
            trvTmp.Size = Me.trvAll.Size
            ' Every class tree shares the trvAll handler, which casts the sender, so the clicked
            ' tree is the one acted on.
            AddHandler trvTmp.DoubleClick, AddressOf Me.trvall_DoubleClick
            Dim tbp As New TabPage
            tbp.SuspendLayout()
            tbp.Controls.Add(trvTmp)
            tbp.Location = New System.Drawing.Point(4, 21)
            tbp.Name = "tbp" & iRow.Item("JClassCode")
            tbp.Size = Me.tbpAll.Size
            tbp.TabIndex = iPageIndex
            ' The class JID is kept here and later passed to PSeleTrvByTabPage as the JClassID
            ' filter.
            tbp.AccessibleDescription = iRow.Item("JID")
            tbp.Text = iRow.Item("JClassName")
            tbp.ResumeLayout(False)
            tbp.PerformLayout()
            Me.tbcAccBrowse.Controls.Add(tbp)
        Next
    End Sub

    '显示会计科目
    Private Sub PDispAccount()
        ' With iDeptID 5 this gives " Where JDeptID in (0,5)".
        Me.sVSelectCondition = " Where JDeptID in (0," & Me.iDeptID & ")"
        If Me.iAccLevelID = 1 Then '一级科目
            Me.sVSelectCondition &= " and JParentID=0"
        End If
        Me.listDataset = Me.objClientData.PSelectByOrderFields(Me.sVTableName, " * ", Me.sVSelectCondition, " order by JAccCode")
        Me.oAccBillData.PSetColDefaultValue(Me.listDataset.Tables(0))
        Me.PTreeViewFlash(Me.trvAll, Me.listDataset)
    End Sub


    '----------根据Dataset刷新TreeView-----
    Public Sub PTreeViewFlash(ByVal myTrvCtrl As TreeView, ByVal myListDataSet As DataSet)
        Dim oDataSTmp As DataSet
        Dim oChildRow As DataRow
        Dim oParentRow() As DataRow
        Dim iParentID As Integer
        Dim iTmp As Integer
        Dim oRootNode As TreeNode
        ' Works on a copy because placed rows get JParentID set to -1, which must not reach the
        ' caller's dataset.
        oDataSTmp = myListDataSet.Copy
        myTrvCtrl.Nodes.Clear()
        oRootNode = myTrvCtrl.Nodes.Add(Me.tbcAccBrowse.TabPages(Me.tbcAccBrowse.SelectedIndex).Text)
        myTrvCtrl.BeginUpdate()
        ' The value 10 only forces the first pass; each later pass runs only if the previous one
        ' placed at least one row.
        iTmp = 10
        While iTmp > 0
            iTmp = 0
            ' Rows already placed carry -1 and are skipped by the check below, so every pass
            ' handles only rows still waiting for their parent node.
            For Each oChildRow In oDataSTmp.Tables(Me.sVTableName).Select("", "", DataViewRowState.CurrentRows)
                If oChildRow("JParentID") > -1 Then
                    iParentID = oChildRow("JParentID")
                    If iParentID = 0 Then
                        ' Top-level row: goes straight under the root node.
                        oRootNode.Nodes.Add("[" & oChildRow("JAccCode") & "]" & oChildRow("JAccName"))
                        oChildRow("JParentID") = -1
                        iTmp += 1
                    Else
                        ' The parent is found by JID within the dataset passed in only, so for a
                        ' class tab a parent from another class is never found.
                        oParentRow = myListDataSet.Tables(0).Select("JID = " & iParentID)
                        If oParentRow.Length >= 1 Then
                            Me.listRow = oParentRow(0)
                            Me.sNodeText = "[" & Me.listRow.Item("JAccCode") & "]" & Me.listRow.Item("JAccName")
                            Me.oNode = Nothing
                            ' Searches the whole tree for the parent's exact "[code]name" text; a
                            ' child whose parent node is not built yet waits for a later pass.
                            Me.ScanNodes(oRootNode)
                            If Me.oNode IsNot Nothing Then
                                Me.oNode.Nodes.Add("[" & oChildRow("JAccCode") & "]" & oChildRow("JAccName"))
                                oChildRow("JParentID") = -1
                                iTmp += 1
                            End If
                        End If
                    End If
                End If
            Next
        End While
        ' Rows whose parent never appeared are attached to the root so no row is lost.
        For Each oChildRow In oDataSTmp.Tables(Me.sVTableName).Select("", "", DataViewRowState.CurrentRows)
            If oChildRow("JParentID") > -1 Then oRootNode.Nodes.Add("[" & oChildRow("JAccCode") & "]" & oChildRow("JAccName"))
        Next
        oRootNode.Expand()
        myTrvCtrl.EndUpdate()
        ' Leaves the root, labelled with the tab text, as the selection.
        myTrvCtrl.SelectedNode = myTrvCtrl.Nodes(0)
    End Sub
    ''' <summary>
    ''' Depth-first search by full node text; scanning carries on after a match, so a later node
    ''' with the same text overwrites oNode.
    ''' </summary>
    Private Sub ScanNodes(ByVal oInnode As TreeNode)
        Dim oFoundNode As TreeNode
        If oInnode.Text = Me.sNodeText Then
            Me.oNode = oInnode
            Exit Sub
        End If
        For Each oFoundNode In oInnode.Nodes
            Me.ScanNodes(oFoundNode)
        Next
    End Sub
    ''' <summary>
    ''' Dispatches on the button Tag; modify and delete act on the first control of the selected
    ''' tab, which is its tree.
    ''' </summary>
    Protected Overrides Sub tlbUISupport_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        Dim objSet As TSParameterSetupForm
        Select Case e.Button.Tag.ToString
            Case "PAdding"
                ' No tree is passed for add, because it needs no selection; the permission check
                ' happens inside PShowFormByEvent.
                Me.PShowFormByEvent(Nothing, 35010, False)
            Case "PModify"
                Me.PShowFormByEvent(CType(Me.tbcAccBrowse.TabPages(Me.tbcAccBrowse.SelectedIndex).Controls(0), TreeView), 35020, False)
            Case "PDelete"
                If Me.objClientData.PChkPower(Me.iFunctionID, 35030) = True Then
                    Me.PDeleteNodes()
                Else : Me.objMsg.PMsgIDFromXml(60091)
                End If
            Case "PPrint"
                If Me.objClientData.PChkPower(Me.iFunctionID, 35050) = True Then
                    Me.PAccountPrint()
                Else : Me.objMsg.PMsgIDFromXml(60091)
                End If
            Case "PPreview"
                If Me.objClientData.PChkPower(Me.iFunctionID, 35050) = True Then
                    Me.PPreview()
                Else : Me.objMsg.PMsgIDFromXml(60091)
                End If
            Case "PSet"
                ' The setup form is created before the permission check and is only shown when the
                ' check passes.
                objSet = New TSParameterSetupForm
                If Me.objClientData.PChkPower(Me.iFunctionID, 35051) = True Then
                    objSet.iBillOrReportJID = Me.iFunctionID
                    objSet.ShowDialog()
                Else : Me.objMsg.PMsgIDFromXml(60091)
                End If
            Case "PSeleStock"
                Me.PImportAccount()
            Case "PExit"
                Me.Close()
        End Select
    End Sub
#Region "导入会计科目"

    '导入会计科目
    Private Sub PImportAccount()
        ' Permission 35055 and a confirmation are needed; afterwards the accounts are reloaded
        ' into trvAll.
        If Me.objClientData.PChkPower(Me.iFunctionID, 35055) = True Then
            If Me.objMsg.PMsgAskIDFromXmlBybtn2(60517) Then
                Me.PInputPreSetAccount()
                Me.PDispAccount()
            End If
        Else
            Me.objMsg.PMsgIDFromXml(60091)
        End If
    End Sub
#End Region
    '-----打印会计科目表----------------
    Private Sub PAccountPrint()
        Dim oAccRow() As DataRow
        ' Prints straight to the printer chosen in the setup dialog and stops if that dialog is
        ' not carried out.
        Dim objSet As New frmPrintSetup
        Dim objPreView As New AccPreView

        objSet.iFuncID = Me.iFunctionID
        objSet.ShowDialog()
        If objSet.bIsCarryOut = False Then Exit Sub

        '页面参数
        objPreView.iBeginPageNum = objSet.iBeginPageNum
        objPreView.iEndPageNum = objSet.iEndPageNum
        objPreView.iPageBoundMethod = objSet.iPageBoundMethod

        '准备要打印的数据
        oAccRow = Me.listDataset.Tables(0).Select("", "JAccCode")
        ' Clone copies only the schema, so Merge fills the print dataset with the rows already
        ' sorted by JAccCode, apart from listDataset.
        Dim oDataSTmp As DataSet = Me.listDataset.Clone
        oDataSTmp.Merge(oAccRow)
        objPreView.oPrintDS = oDataSTmp
        objPreView.sAccPara = Me.sLevelMessage
        objPreView.iFunctionID = Me.iFunctionID

        objPreView.Document = objPreView.oPrintDocument
        objPreView.oPrintDocument.PrinterSettings.PrinterName = objSet.sPrinterName
        objPreView.oPrintDocument.Print()
    End Sub

    ''' <summary>
    ''' Prepares the same sorted data as PAccountPrint but skips the setup dialog and shows the
    ''' preview modally.
    ''' </summary>
    Private Sub PPreview()
        Dim oAccRow() As DataRow
        Dim objPreView As New AccPreView

        '准备要打印的数据
        oAccRow = Me.listDataset.Tables(0).Select("", "JAccCode")
        Dim oDataSTmp As DataSet = Me.listDataset.Clone
        oDataSTmp.Merge(oAccRow)
        objPreView.oPrintDS = oDataSTmp
        objPreView.sAccPara = Me.sLevelMessage
        objPreView.iFunctionID = Me.iFunctionID

        objPreView.Document = objPreView.oPrintDocument
        objPreView.ShowDialog()
    End Sub
    '界面跳转
    Private Sub PShowFormByEvent(ByVal oTrvContrl As TreeView, ByVal myOperationID As Integer, ByVal bDoubleClick As Boolean)
        ' When bDoubleClick is True, iAccChooseID picks between editing (mode 0, permission
        ' checked) and returning a row (modes 1 to 3, no permission check, using the selected
        ' tab's tree rather than oTrvContrl). Otherwise only operations 35010 and 35020 reach the
        ' editor. Any exception raised inside ends the method without a message.
        Dim oRowAry() As DataRow
        Try
            If bDoubleClick = True Then
                Select Case Me.iAccChooseID
                    Case 0 'case显示普通的科目编辑窗口
                        If Not Me.objClientData.PChkPower(Me.iFunctionID, myOperationID) Then
                            Me.objMsg.PMsgIDFromXml(60091)
                            Exit Sub
                        End If
                        If Not Me.PGetSeleNodesCode(oTrvContrl) Then Exit Sub
                        oRowAry = Me.listDataset.Tables(0).Select("JAccCode = '" & Me.sNodeCode & "'")
                        If oRowAry.Length = 0 Then Exit Sub
                        If IsDBNull(oRowAry(0).Item("JID")) Then Exit Sub
                        Me.AccountEdit.iJVID = CInt(oRowAry(0).Item("JID"))
                        Me.AccountEdit.iOperationID = myOperationID
                        Me.AccountEdit.iParaInfo = Me.iParaInfo '将科目编码级次赋值给科目编辑指针，保证打开会计科目编辑时不在查询科目编码规则表
                        Me.AccountEdit.sLevelMessage = Me.sLevelMessage
                        Me.AccountEdit.ShowDialog()
                    Case 1 '末级科目(选择时要判断是否是末级科目)
                        If Me.PGetSeleNodesCode(CType(Me.tbcAccBrowse.TabPages(Me.tbcAccBrowse.SelectedIndex).Controls(0), TreeView)) Then
                            oRowAry = Me.listDataset.Tables(0).Select("JAccCode = '" & Me.sNodeCode & "'")
                            If oRowAry.Length > 0 Then
                                ' A leaf has no children; for selected JID 12, an empty result for
                                ' "JParentID = 12" means it can be returned.
                                Dim oRows() As DataRow = Me.listDataset.Tables(0).Select("JParentID = " & oRowAry(0).Item("JID"))
                                If oRows.Length = 0 OrElse Me.bGetParentCode Then '无子科目
                                    Me.oReturnRow = oRowAry(0)
                                    Me.Close()
                                End If
                            End If
                        End If
                    Case 2 '一级科目(选择时要判断是否是一级科目)
                        If Me.PGetSeleNodesCode(CType(Me.tbcAccBrowse.TabPages(Me.tbcAccBrowse.SelectedIndex).Controls(0), TreeView)) Then
                            oRowAry = Me.listDataset.Tables(0).Select("JAccCode = '" & Me.sNodeCode & "'")
                            If oRowAry.Length > 0 Then
                                ' Only a top-level row, with JParentID 0, is returned; other
                                ' double-clicks leave the form open.
                                If oRowAry(0).Item("JParentID") = 0 Then
                                    Me.oReturnRow = oRowAry(0)
                                    Me.Close()
                                End If
                            End If
                        End If
                    Case 3
                        If Me.PGetSeleNodesCode(CType(Me.tbcAccBrowse.TabPages(Me.tbcAccBrowse.SelectedIndex).Controls(0), TreeView)) Then
                            oRowAry = Me.listDataset.Tables(0).Select("JAccCode = '" & Me.sNodeCode & "'")
                            If oRowAry.Length > 0 Then
                                Me.oReturnRow = oRowAry(0)
                                Me.Close()
                            End If
                        End If
                End Select
            Else
                If Not Me.objClientData.PChkPower(Me.iFunctionID, myOperationID) Then
                    Me.objMsg.PMsgIDFromXml(60091)
                    Exit Sub
                End If
                Select Case myOperationID
                    ' Add sets nothing here and continues to the shared setup below, so iJVID
                    ' keeps whatever value it had before.
                    Case 35010
                    Case 35020
                        If Not Me.PGetSeleNodesCode(oTrvContrl) Then Exit Sub
                        oRowAry = Me.listDataset.Tables(0).Select("JAccCode = '" & Me.sNodeCode & "'")
                        ' When no row matches, iJVID also keeps its earlier value.
                        If oRowAry.Length > 0 Then Me.AccountEdit.iJVID = CInt(oRowAry(0).Item("JID"))
                    Case Else
                        Exit Sub
                End Select
                Me.AccountEdit.iOperationID = myOperationID
                Me.AccountEdit.iParaInfo = Me.iParaInfo '将科目编码级次赋值给科目编辑指针，保证打开会计科目编辑时不在查询科目编码规则表
                Me.AccountEdit.sLevelMessage = Me.sLevelMessage
                Me.AccountEdit.ShowDialog()
            End If
        Catch ex As Exception
        End Try
    End Sub
    '获取节点信息
    Private Function PGetSeleNodesCode(ByVal myTrvContrl As TreeView) As Boolean
        ' Returns False when nothing is selected or the text has no "]" (such as the root labelled
        ' with the tab name). For "[1001]Cash", InStr gives 6 and Mid(text, 2, 4) gives "1001". It
        ' also overwrites sNodeText.
        Dim iTmp As Integer
        PGetSeleNodesCode = True
        If myTrvContrl.SelectedNode Is Nothing Then
            PGetSeleNodesCode = False
            Exit Function
        End If
        Me.sNodeText = myTrvContrl.SelectedNode.Text
        iTmp = 0
        iTmp = InStr(Me.sNodeText, "]")
        If iTmp = 0 Then
            PGetSeleNodesCode = False
            Exit Function
        End If
        Me.sNodeCode = Mid(Me.sNodeText, 2, iTmp - 2)
    End Function
    '标签翻页时重新刷新
    Private Sub tbcAccBrowse_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcAccBrowse.SelectedIndexChanged
        ' Skips refreshing until the accounts have been loaded.
        If Me.listDataset Is Nothing Then Exit Sub
        Dim iTmp As Integer
        Dim trvTmp As TreeView
        Dim tbpSelectedTab As TabPage
        ' Index 0 is the "all" tab; other tabs pass their stored class JID, converted to Integer
        ' for the call.
        iTmp = Me.tbcAccBrowse.SelectedIndex
        Select Case iTmp
            Case 0
                Me.PSeleTrvByTabPage(Me.trvAll, Me.tbcAccBrowse.SelectedIndex)
            Case Else
                tbpSelectedTab = CType(Me.tbcAccBrowse.Controls(Me.tbcAccBrowse.SelectedIndex), TabPage)
                ' Only a tab holding exactly one control, its generated tree, is refreshed.
                If tbpSelectedTab.Controls.Count <> 1 Then Exit Sub
                trvTmp = CType(tbpSelectedTab.Controls(0), TreeView)
                Me.PSeleTrvByTabPage(trvTmp, tbpSelectedTab.AccessibleDescription)
        End Select
    End Sub
    ''' <summary>
    ''' The second argument is 0 or a class JID, not a tab position. Case 0 always rebuilds trvAll
    ''' from the full dataset; otherwise the tree stays cleared when the class has no rows.
    ''' </summary>
    Private Sub PSeleTrvByTabPage(ByVal myTreeView As TreeView, ByVal iTabPageIndex As Integer)
        Dim oRowAry() As DataRow
        Dim oDataSTmp As New DataSet
        myTreeView.Nodes.Clear()
        Select Case iTabPageIndex
            Case 0
                Me.PTreeViewFlash(Me.trvAll, Me.listDataset)
            Case Else
                oRowAry = Me.listDataset.Tables(0).Select(" JClassID = " & iTabPageIndex)
                If oRowAry.Length <= 0 Then Exit Sub
                ' Merge recreates the table under the source table's name, which lets
                ' PTreeViewFlash find it by sVTableName.
                oDataSTmp.Merge(oRowAry)
                Me.PTreeViewFlash(myTreeView, oDataSTmp)
        End Select
    End Sub
    '删除科目
    Private Sub PDeleteNodes()
        ' Only leaf accounts are deleted, after a selection, a confirmation and a usage check, in
        ' that order; the tree node and the row change only after the database delete succeeds.
        Dim iDeleteAccountID As Integer
        Dim oRowAry(), oNodeRowAry() As DataRow
        Dim oTreeView As TreeView
        oTreeView = CType(Me.tbcAccBrowse.TabPages(Me.tbcAccBrowse.SelectedIndex).Controls(0), TreeView)
        If Not Me.PGetSeleNodesCode(oTreeView) Then '获取树代码
            Me.objMsg.PMsgIDFromXml(60518) '不选择记录无法删除
            Exit Sub
        End If
        oRowAry = Me.listDataset.Tables(0).Select("JAccCode = '" & Me.sNodeCode & "'")
        If oRowAry.Length = 0 Then Exit Sub
        iDeleteAccountID = oRowAry(0).Item("JID")
        oNodeRowAry = Me.listDataset.Tables(0).Select("JParentID = " & iDeleteAccountID)
        ' Accounts with child rows are left untouched, and no message is shown.
        If oNodeRowAry.Length > 0 Then Exit Sub
        If Me.objMsg.PMsgAskIDFromXmlBybtn2(60519) = False Then '科目下面的所有对象都将被删除，是否删除？
            Exit Sub
        End If
        If Me.PChkAccountIsUse(iDeleteAccountID) > 0 Then
            Me.objMsg.PMsgIDFromXml(60520)
            Exit Sub
        End If
        If Me.objClientData.PDelByCondition("TAccount", " Where JID =" & iDeleteAccountID) = True Then
            oTreeView.SelectedNode.Remove()
            oRowAry(0).Delete()
        End If
        ' Runs whether or not the delete succeeded.
        Me.objClientData.PAfterUpdate(Me.listDataset, Me.objDataSet, 35030, True)
    End Sub
    '检测科目是否正在使用
    Private Function PChkAccountIsUse(ByVal iAccountID As Integer) As Integer
        ' Counts references to the account in TAccGrid, TAccountAcc and the TFinancePara rows
        ' 41006 and 41007; the caller blocks deletion on any positive count.
        Dim iCountRow As Integer
        Dim sTable() As String = {"TAccGrid", "TAccountAcc", "TFinancePara"}
        Dim sCondition() As String = {" Where JAccID=" & iAccountID, " Where JAccID=" & iAccountID, " Where (JID=41006 or JID=41007) and JPara=" & iAccountID}
        iCountRow = Me.objClientData.PFindRecord(sTable, sCondition)
        If iCountRow > 0 Then
            Return iCountRow
        End If
        Return iCountRow
    End Function
    ''' <summary>
    ''' Also attached to every class tree in PDispAccountesType.
    ''' </summary>
    Private Sub trvall_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trvAll.DoubleClick
        Me.PShowFormByEvent(CType(sender, TreeView), 35020, True)
    End Sub
    ''' <summary>
    ''' JParaText is read one digit at a time: the first digit is the level count n, the next n
    ''' digits the lengths. For "3422", iParaInfo becomes {3,4,2,2} and sLevelMessage goes from
    ''' "-4-2-2" to "4-2-2" after Substring(1). Each length is therefore a single digit, and the row
    ''' must exist.
    ''' </summary>
    Private Sub PGetAccountLevel()
        Dim objDataSet As DataSet
        Dim sParam As String
        Dim iRecNum As Integer
        Dim iTmp As Integer
        objDataSet = Me.objClientData.PSelect("TFinancePara", " Where JID = 41001", True)
        sParam = objDataSet.Tables(0).Rows(0).Item("JParaText")
        iRecNum = CInt(Microsoft.VisualBasic.Left(sParam, 1))
        ReDim Me.iParaInfo(iRecNum)
        For iTmp = 0 To iRecNum
            Me.iParaInfo(iTmp) = CInt(Mid(sParam, iTmp + 1, 1))
            If iTmp <> 0 Then
                Me.sLevelMessage &= "-" & Me.iParaInfo(iTmp)
            End If
        Next
        Me.sLevelMessage = Me.sLevelMessage.Substring(1)
        Me.lblMessage.Text = "编码规则：" & Me.sLevelMessage
    End Sub
    ''' <summary>
    ''' Enter and Escape return False, so the key still gets its normal handling; other keys go to
    ''' the base form.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.Enter
                SendKeys.Send("{TAB}")
                ' Tree names begin "trv", so splitting on "v" leaves "tr" first; Enter on a tree
                ' then acts like a double-click.
                Dim sTable() As String = Me.ActiveControl.Name.Split(CChar("v"))
                If sTable(0) = "tr" Then
                    Me.PShowFormByEvent(CType(Me.ActiveControl, TreeView), 35020, True)
                End If

            Case Keys.Escape
                Me.Close()
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function
    '录入科目预置
    Private Sub PInputPreSetAccount()
        Dim sCmd As String
        ' Copies only preset rows whose code is not yet in TAccount, so repeated imports add just
        ' the missing codes; jusedate is written as an empty string.
        sCmd = "insert into TAccount select JAccCode,JAccName,JDeptID,JParentID,JDCID,JClassID,JQtyMarkID,JQtyUnitName,JAuxMarkID,JAncestralID,jusedate='' from TPreSetAccount where JAccCode not in(select JAccCode from TAccount)"
        If Me.objClientData.PRunSelectCmdNoReturn(sCmd) Then
            Me.objMsg.PMsgIDFromXml(60521)
        Else
            Me.objMsg.PMsgIDFromXml(60522)
        End If
    End Sub
    ''' <summary>
    ''' Builds the target code one level at a time and descends from the root. With iParaInfo
    ''' {3,4,2,2} and "100201": pass 1 uses "1002", pass 2 uses "100201", and pass 3 stops because
    ''' the prefix equals the target. A level without a matching direct child keeps the current
    ''' node, so the selection ends at the deepest match.
    ''' </summary>
    Private Sub PSelectNodes()
        Dim oDataRow() As DataRow
        Dim oTmpNode As TreeNode
        Dim iTemp As String
        Dim iTmp As Integer
        iTemp = ""
        oTmpNode = Me.trvAll.Nodes(0)
        For iTmp = 1 To Me.iParaInfo(0)
            If iTemp = Me.sFindNodeText Then Exit For
            iTemp &= Mid(Me.sFindNodeText, iTemp.Length + 1, Me.iParaInfo(iTmp))
            oDataRow = Me.listDataset.Tables(0).Select("JAccCode like '" & iTemp & "%'", "JAccCode")
            If oDataRow.Length > 0 Then
                Me.PFindNode(oTmpNode, oDataRow(0).Item("JAccCode"))
            End If
        Next
        Me.trvAll.SelectedNode = oTmpNode
        Me.trvAll.SelectedNode.Checked = True
        Me.trvAll.SelectedNode.TreeView.Select()
    End Sub
    ''' <summary>
    ''' ByRef: replaces oNode with the direct child whose code equals sNodeText; only one level is
    ''' searched, and scanning ends at the first child whose text lacks "]".
    ''' </summary>
    Private Sub PFindNode(ByRef oNode As TreeNode, ByVal sNodeText As String)
        Dim iTmp As Integer
        Dim oFindNode As TreeNode
        Dim sTmpText As String
        For Each oFindNode In oNode.Nodes
            sTmpText = oFindNode.Text
            iTmp = InStr(sTmpText, "]")
            If iTmp = 0 Then Exit Sub
            sTmpText = Mid(sTmpText, 2, iTmp - 2)
            If sTmpText = sNodeText Then
                oNode = oFindNode
                Exit Sub
            End If
        Next
    End Sub
    Private Sub AccBrowse_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Removes this form's registration under its function ID.
        UISupportForm.DelInstance(Me.iFunctionID)

    End Sub

    Private Sub AccBrowse_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Each activation restores the normal window state.
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub mnuImportPreAcc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportPreAcc.Click
        Me.PImportAccount()
    End Sub

    Private Sub mnuImportUFAcc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportUFAcc.Click
        Me.PShowImportUFAcc()
    End Sub

    ''' <summary>
    ''' Passes the segment lengths as strings, for example {"4","2","2"}; after a submit the table
    ''' is renamed TAccount for PInsertDataFromExcel, and the tree is reloaded on success.
    ''' </summary>
    Private Sub PShowImportUFAcc()
        Dim frm As New ImportUFAcc
        Dim oDS As DataSet
        Dim aryLevel As String() = Split(Me.sLevelMessage, "-")
        frm.sLevelArray = aryLevel
        frm.ShowDialog()
        If frm.bSubmit Then '点击了保存按钮
            oDS = frm.oGoodDataSet
            oDS.Tables(0).TableName = "TAccount"
            If Me.objClientData.PInsertDataFromExcel(oDS, aryLevel) Then
                Me.PDispAccount()
            End If
        End If
    End Sub
End Class
