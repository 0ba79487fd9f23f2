' Lets the user pick a class row from a tree built from a parent-linked class table, with the
' chosen row handed back through oReturnRow. Load fetches the rows for the current function ID and
' can prepend a placeholder row, then PTreeViewFlash builds the tree. ScanNodes finds an existing
' node by its display text and leaves it in oNode. AfterSelect also writes oNode, and the
' double-click handler reads it to find the row to return.
Imports System.Windows.Forms

Public Class BasicDataListForm

    ''' <summary>
    ''' Serves as ScanNodes' result while the tree is built, and afterwards as the currently
    ''' selected node.
    ''' </summary>
    Dim oNode As TreeNode
    Dim sNodeText As String

    Public iAllowChinldClass As Integer
    Public bBarCodePrintForm As Boolean


    Private Sub BasicDataListForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Select Case iFunctionID

            Case 30600, 30400, 30500, 30650

                sVTableName = "TBasicSort"

        End Select

        sVSelectCondition = " where JFunctionID = " & iFunctionID
        sFieldStr = " JID,JClassCode,JClassName,JParentID "
        sOrderStr = " order by JClassCode "

        listDataset = UISupportForm.objClientData.PSelectByOrderFieldsWithCut(sVTableName, sFieldStr, sVSelectCondition, sOrderStr, True)


        If listDataset IsNot Nothing Then

            If bBarCodePrintForm Then

                Dim oRow As DataRow

                oRow = listDataset.Tables(0).NewRow
                ' JID 0 and JParentID 0 place this placeholder directly under the root, ahead of
                ' every loaded row.
                oRow.Item("JID") = 0
                oRow.Item("JClassCode") = "无分类"
                oRow.Item("JClassName") = ""
                oRow.Item("JParentID") = 0
                listDataset.Tables(0).Rows.InsertAt(oRow, 0)
            End If

            PTreeViewFlash()
        End If

    End Sub

    Private Sub PTreeViewFlash()
        Dim i As Integer
        Dim objClone As DataSet

        Dim intID As Integer

        Dim listDS() As DataRow
        ' Marks placed rows with -1 in a copy, so listDataset keeps the real parent IDs for the
        ' lookups here and in the double-click handler.
        objClone = listDataset.Copy()

        trvbasicsort.Nodes.Clear()

        Dim oTNode As TreeNode

        oTNode = trvbasicsort.Nodes.Add(Me.Text)

        trvbasicsort.BeginUpdate()

        ' Any positive value just forces the first pass; each pass then counts the rows it placed,
        ' and the loop stops after a pass that places none.
        i = 10
        Do While i > 0
            i = 0

            For Each oRow As DataRow In objClone.Tables(sVTableName).Rows

                If oRow.Item("JParentID") > -1 Then
                    intID = oRow.Item("JParentID")

                    If intID = 0 Then

                        oTNode.Nodes.Add("[" & oRow.Item("JClassCode") & "]" & oRow.Item("JClassName"))
                        oRow.Item("JParentID") = -1
                        i = i + 1
                    Else

                        ' Nodes are matched by text, so when two rows share a code and name,
                        ' ScanNodes keeps the last match found in its walk.
                        listDS = listDataset.Tables(0).Select("JID = " & intID)

                        oNode = Nothing
                        If listDS.Length >= 1 Then
                            listRow = listDS(0)

                            sNodeText = "[" & listRow.Item("JClassCode") & "]" & listRow.Item("JClassName")

                            ScanNodes(oTNode)
                        End If

                        If Not oNode Is Nothing Then
                            oNode.Nodes.Add("[" & oRow.Item("JClassCode") & "]" & oRow.Item("JClassName"))
                            oRow.Item("JParentID") = -1
                            i = i + 1
                        End If
                    End If
                End If
            Next
        Loop

        ' Rows whose parent never appeared in the tree are added under the root so none are
        ' dropped.
        For Each oRow As DataRow In objClone.Tables(sVTableName).Rows
            If oRow.Item("JParentID") > -1 Then
                oTNode.Nodes.Add("[" & oRow.Item("JClassCode") & "]" & oRow.Item("JClassName"))
            End If
        Next

        oTNode.Collapse()
        trvbasicsort.ExpandAll()

        trvbasicsort.EndUpdate()

        If trvbasicsort.Nodes.Count > 0 Then
            ' Setting SelectedNode raises AfterSelect, which resets oNode from the last scan
            ' result to the root.
            trvbasicsort.SelectedNode = trvbasicsort.Nodes(0)
        End If


    End Sub

    ''' <summary>
    ''' Depth-first search; Exit Sub skips only this node's children, while sibling loops keep going
    ''' and can overwrite oNode.
    ''' </summary>
    Private Sub ScanNodes(ByVal oInnode As TreeNode)
        If oInnode.Text = sNodeText Then
            oNode = oInnode
            Exit Sub
        End If

        For Each oTnode As TreeNode In oInnode.Nodes
            ScanNodes(oTnode)
        Next

    End Sub

    Private Sub trvbasicsort_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trvbasicsort.DoubleClick

        Dim i As Integer, sClassCode As String, sText As String, listDS() As DataRow
        Dim objClone As New DataSet()

        sText = oNode.Text

        i = 0

        i = InStr(sText, "]")

        If i Then

            ' For "[0101]Tools", InStr returns 6, so Mid takes 4 characters from position 2,
            ' giving "0101". The root's text usually has no "]", so double-clicking it does
            ' nothing.
            sClassCode = Mid(sText, 2, i - 2)

            listDS = listDataset.Tables(0).Select("JClassCode = '" & sClassCode & "'")

            If listDS.Length > 0 Then

                If iAllowChinldClass = 1 Then
                    oReturnRow = listDS(0)
                    Me.Close()
                Else
                    ' Only a row that no other row names as its parent, or the no-classification entry, can be picked here.
                    If (bBarCodePrintForm AndAlso listDS(0).Item("JID") = 0) OrElse listDataset.Tables(0).Select("JParentID = " & listDS(0).Item("JID")).Length <= 0 Then
                        oReturnRow = listDS(0)
                        Me.Close()
                    End If
                End If

            End If
        End If
    End Sub

    Private Sub trvbasicsort_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvbasicsort.AfterSelect
        oNode = e.Node
    End Sub
End Class
