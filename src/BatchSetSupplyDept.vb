' Batch-assigns supply classes to departments by running the stored procedure CBatchSetSupplyDept.
' On load, PInitialize fills the tree with classes filtered by iFuncClass and fills the grid with
' the current user's departments, adding a Boolean selection column. On save, the ticked
' department IDs and the checked leaf class tags are each joined into comma lists and sent to the
' procedure. If the root tree node is checked, only the department list is sent.
Imports SystemShare
Imports C1.Win.C1FlexGrid
Imports ClientDataManage
Public Class BatchSetSupplyDept
    ''' <summary>
    ''' Read by PInitialize as the class filter, so it must be set before the form loads.
    ''' </summary>
    Public iFuncClass As Integer
    Protected Overrides Sub tlbUISupport_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        Select Case CStr(e.Button.Tag)
            Case "PSave"
                Dim strIDs As String = ""
                Dim strMunits As String = ""
                Dim row As Row

                For Each row In flgDept.Rows
                    ' Row 0 is the grid's fixed header row, so it is skipped.
                    If row.Index > 0 Then
                        If row("JSeleDept") Then
                            ' Each ID is prefixed with a comma, e.g. IDs 3 and 7 give ",3,7", and
                            ' the Remove below trims this to "3,7".
                            strIDs &= "," & row("JDeptID")
                        End If
                    End If
                Next
                ' Any appended ID yields at least two characters, so a shorter string means no
                ' department was ticked.
                If strIDs.Length < 2 Then
                    MsgBox("尚未选择机构。", MsgBoxStyle.Information, "提示")
                    Exit Sub
                Else
                    strIDs = strIDs.Remove(0, 1)
                    ' With the root checked, @SupClassID is omitted and only departments and the
                    ' function are passed.
                    If trvSupplyClass.Nodes.Item(0).Checked Then
                        If UISupportForm.objClientData.PRunSelectCmdNoReturn("CBatchSetSupplyDept @DeptID = '" & strIDs & "',@FunctionID = '" & Me.iFunctionID & "'") Then
                            MsgBox("操作成功！", MsgBoxStyle.Information, "提示")
                        Else
                            MsgBox("保存失败！", MsgBoxStyle.Information, "提示")
                        End If
                    Else
                        ' Collects the tags of checked leaf nodes into strMunits, which is passed
                        ' by reference.
                        PAddNode(trvSupplyClass.Nodes.Item(0), strMunits)
                        If strMunits.Length < 2 Then
                            MsgBox("尚未选择客户分类。", MsgBoxStyle.Information, "提示")
                            Exit Sub
                        Else
                            strMunits = strMunits.Remove(0, 1)
                            If UISupportForm.objClientData.PRunSelectCmdNoReturn("CBatchSetSupplyDept @SupClassID = '" & strMunits & "', @DeptID = '" & strIDs & "', @FunctionID = '" & Me.iFunctionID & "'") Then
                                MsgBox("操作成功！", MsgBoxStyle.Information, "提示")
                            Else
                                MsgBox("保存失败！", MsgBoxStyle.Information, "提示")
                            End If
                        End If
                    End If

                End If
            Case "PSeleBill"
                Dim row As Row
                ' The caption flips first, and the new caption sets the value: showing "全消" ticks
                ' every row (1), showing "全选" clears them (0).
                If e.Button.Text = "全选" Then
                    e.Button.Text = "全消"
                Else
                    e.Button.Text = "全选"
                End If
                For Each row In flgDept.Rows
                    If row.Index > 0 Then
                        row("JSeleDept") = IIf(e.Button.Text = "全选", 0, 1)
                    End If
                Next
            Case "PExit"
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Grid and tree must be filled before any toolbar action reads them.
    ''' </summary>
    Private Sub BatchSetSupplyDept_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PInitialize()
    End Sub

    ''' <summary>
    ''' Recurses to the leaves, so a parent node adds nothing itself; leaves use the same
    ''' comma-prefixed format as the department list.
    ''' </summary>
    Private Sub PAddNode(ByVal sender As System.Windows.Forms.TreeNode, ByRef IDs As String)
        Dim node As Windows.Forms.TreeNode

        If sender.Nodes.Count > 0 Then
            For Each node In sender.Nodes
                PAddNode(node, IDs)
            Next
        Else
            If sender.Checked Then
                IDs &= "," & sender.Tag
            End If
        End If
    End Sub

    Private Sub PInitialize()

        ' Only departments with JDeptType above zero are loaded for the current user.
        objDataSet = UISupportForm.objClientData.PSelectByFields("TBasicSort", "JID, JClassName,JParentID", " WHERE JFunctionID =" & Me.iFuncClass, True)
        objDataSet2 = UISupportForm.objClientData.PSelectByFields("VUserDeptFunc", "JDeptID, JClassName", " WHERE JUserID = " & ClientPara.iUserID & " AND JDeptType > 0", True)

        objDataSet.Tables(0).TableName = "TBasicSort"
        ' A copy is needed because a DataTable can belong to only one DataSet; it also lets
        ' objDataSet2 be disposed at once.
        objDataSet.Tables.Add(objDataSet2.Tables(0).Copy)
        objDataSet.Tables(1).TableName = "VUserDeptFunc"
        objDataSet2.Dispose()

        Dim objNodeParent As System.Windows.Forms.TreeNode
        Dim objNode As System.Windows.Forms.TreeNode
        objNodeParent = Me.trvSupplyClass.Nodes.Item(0)
        ' Each class becomes a direct child of the existing root node, and its Tag holds the JID
        ' that PAddNode later reads.
        For intIndex As Integer = 0 To objDataSet.Tables(0).Rows.Count - 1
            objNode = New System.Windows.Forms.TreeNode
            objNode.Tag = objDataSet.Tables(0).Rows(intIndex).Item("JID")
            objNode.Text = objDataSet.Tables(0).Rows(intIndex).Item("JClassName")
            objNodeParent.Nodes.Add(objNode)
        Next
        Me.trvSupplyClass.ExpandAll()

        Dim objds As Data.DataRow
        Dim objcl As Data.DataColumn
        ' Added before binding so the grid shows it as a checkbox column, and each row starts out
        ' unticked.
        objDataSet.Tables(1).Columns.Add("JSeleDept", Type.GetType("System.Boolean"))
        For Each objds In objDataSet.Tables(1).Rows
            objds("JSeleDept") = 0
        Next
        Me.flgDept.SetDataBinding(objDataSet, "VUserDeptFunc")
        ' Only the name and selection columns stay visible, and only the selection column can be
        ' edited.
        For Each objcl In objDataSet.Tables(1).Columns
            Select Case objcl.ColumnName
                Case "JClassName"
                    With Me.flgDept.Cols(objcl.ColumnName)
                        .Caption = "使用机构名称"
                        .Width = 300
                        .TextAlignFixed = TextAlignEnum.CenterCenter
                        .AllowEditing = False
                    End With
                Case "JSeleDept"
                    With Me.flgDept.Cols(objcl.ColumnName)
                        .Caption = "选择"
                        .Width = 70
                        .TextAlignFixed = TextAlignEnum.CenterCenter
                    End With
                Case Else
                    Me.flgDept.Cols(objcl.ColumnName).Visible = False
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Every check change is passed to the shared SystemShare routine with its event arguments.
    ''' </summary>
    Private Sub trvSupplyClass_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvSupplyClass.AfterCheck
        Call SystemShare.SystemLogic.PTreeViewCheckControl(e)
    End Sub
End Class
