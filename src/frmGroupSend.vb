' Lets the user tick entries in a checkbox tree and hands the ticked ones back to the caller. The
' caller sets iUseType, and iParentID for accounts, before the form loads. With 0 the tree lists
' users under their groups; otherwise it lists accounts nested from iParentID. Loading fills
' oBasicSortDS and builds nodes whose Tag is 0 for the root and grouping nodes, and a row JID for
' selectable leaves. OK reads the ticked leaves into UserID or oSelectedRow and then closes the
' form.
Imports ClientDataManage.ClientPara
Public Class frmGroupSend
#Region "定义一些常用变量"
    Private oBasicSortDS As DataSet
    Private bTree As Boolean = False
    ''' <summary>
    ''' The node the user is toggling. During BeforeCheck its Checked still holds the old value, so
    ''' the sibling scan skips it.
    ''' </summary>
    Private oParentNode As TreeNode
    ''' <summary>
    ''' Set once an unticked sibling is found while walking up, so every higher ancestor is also
    ''' unticked without another scan.
    ''' </summary>
    Private bSetCheck As Boolean = False
    Private sUserID As String() = Nothing
    Public oSelectedRow() As DataRow
    Public iParentID As Integer
    Public iUseType As Integer = 0

    ''' <summary>
    ''' Maps ticked account IDs (node Tag) to node text. A node reached twice is stored once.
    ''' </summary>
    Private htAcc As New Hashtable
#End Region

    Public ReadOnly Property UserID() As String()
        Get
            Return sUserID
        End Get
    End Property


    Private Sub frmGroupSend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tlbUISupport.Visible = False
        trvUserGroup.CheckBoxes = True

        PSetTree()
    End Sub

    Private Sub PSetTree()
        Dim sMySql() As String
        Dim sMyTable() As String
        Dim oBasicRow As DataRow()
        Dim oGroupRow As DataRow
        Dim oFatherNode As TreeNode
        Dim oChildNode As TreeNode
        Dim oModuleNode As TreeNode
        Dim oChildRow As DataRow

        trvUserGroup.BeginUpdate()
        trvUserGroup.Nodes.Clear()
        If iUseType = 0 Then
            ' Table 0 holds users linked to the current user through TUserInfoObject with
            ' JNoUse=0, each carrying its group ID as JParentID; table 1 lists every group.
            sMySql = New String() {"select s.JID as JID,s.JUserName as JClassName,TUserGroup.JID as JParentID from TUserInfoObject i " & _
                                    " left join TUser s ON s.JID=i.JInfoUserID " & _
                                    " left join TUserGroup ON TUserGroup.JID=s.JUserGroupID " & _
                                    "  where  s.JNoUse=0 and i.JUserID =" & iUserID, "select JID,JGroupName from TUserGroup order by JID"}

            sMyTable = New String() {"VUserGroup", "TUserGroup"}
            oBasicSortDS = objClientData.PGetDataToFillOneDSByCon(sMySql, sMyTable, True)
        Else
            Me.Text = "选择科目"
            Dim sMycmd As String

            ' Keeps accounts with a positive JParentID whose department is one of the user's in
            ' TUserDeptFunc, or is 0.
            sMycmd = "select JID,JAccCode,JAccName,JDCID,JParentID from TAccount where  TAccount.JParentID>0" & _
                " and (TAccount.JDeptID in (select JID from TUserDeptFunc where JUserID=" & iUserID & " ) or TAccount.JDeptID=0) "

            oBasicSortDS = objClientData.PRunSelectCmd(sMycmd, True)
        End If

        oFatherNode = trvUserGroup.Nodes.Add("全部")
        oFatherNode.Tag = 0

        If Not IsNothing(oBasicSortDS) AndAlso oBasicSortDS.Tables.Count > 0 Then
            If iUseType = 0 Then
                ' A group with no matching user rows gets no node.
                For Each oGroupRow In oBasicSortDS.Tables(1).Rows
                    oBasicRow = oBasicSortDS.Tables(0).Select("JParentID=" & oGroupRow.Item("JID"))
                    If oBasicRow.Length > 0 Then
                        oChildNode = oFatherNode.Nodes.Add(oGroupRow.Item("JGroupName"))
                        oChildNode.Tag = 0
                        For Each oChildRow In oBasicRow
                            oModuleNode = oChildNode.Nodes.Add(oChildRow.Item("JClassName"))
                            oModuleNode.Tag = oChildRow.Item("JID")
                        Next
                    End If
                Next
            Else
                PSetAccTree(iParentID, oFatherNode)

            End If

        End If

        trvUserGroup.CollapseAll()
        trvUserGroup.Nodes.Item(0).Expand()
        trvUserGroup.EndUpdate()
    End Sub

    ''' <summary>
    ''' Adds the accounts whose JParentID is iParID under oParent. A row with children becomes a
    ''' branch tagged 0 and is filled by recursion; a childless row becomes a leaf tagged with its
    ''' JID. For example, with iParID=5, row 7 under 5 and row 9 under 7, the result is branch 7
    ''' (tag 0) holding leaf 9 (tag 9).
    ''' </summary>
    Private Sub PSetAccTree(ByVal iParID As Integer, ByVal oParent As TreeNode)
        Dim oBasicRow As DataRow()
        Dim oParNode As TreeNode
        Dim oChildRow As DataRow
        Dim oChildNode As TreeNode
        oBasicRow = oBasicSortDS.Tables(0).Select("JParentID=" & iParID)
        For Each oChildRow In oBasicRow
            Dim drChildRow As DataRow() = oBasicSortDS.Tables(0).Select("JParentID=" & oChildRow.Item("JID"))

            If drChildRow.Length > 0 Then
                oParNode = oParent.Nodes.Add(oChildRow.Item("JAccName"))
                oParNode.Tag = 0
                PSetAccTree(oChildRow.Item("JID"), oParNode)

            Else
                oChildNode = oParent.Nodes.Add(oChildRow.Item("JAccName"))
                oChildNode.Tag = oChildRow.Item("JID")
            End If

        Next
    End Sub

    ''' <summary>
    ''' Setting Checked in code raises BeforeCheck again, so bTree blocks re-entry while the cascade
    ''' runs. Because e.Node.Checked is still the old state, Not gives the state being applied.
    ''' </summary>
    Private Sub TreeView1_BeforeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trvUserGroup.BeforeCheck
        If bTree = False Then
            bTree = True
            oParentNode = e.Node
            PCheckChildNode(e.Node, Not (e.Node.Checked))
            PCheckParentNode(e.Node, Not (e.Node.Checked))
            bTree = False
            bSetCheck = False
        End If
    End Sub
    Private Sub PCheckChildNode(ByVal oNode As TreeNode, ByVal bCheck As Boolean)
        Dim oTmpTreeNode As TreeNode

        For Each oTmpTreeNode In oNode.Nodes

            oTmpTreeNode.Checked = bCheck
            PCheckChildNode(oTmpTreeNode, bCheck)
        Next

    End Sub

    ''' <summary>
    ''' Sets each ancestor in turn. A parent is ticked only if every sibling apart from the clicked
    ''' node is already ticked. For example, with siblings A, B and C where B and C are ticked,
    ''' ticking A ticks the parent.
    ''' </summary>
    Private Sub PCheckParentNode(ByVal oNode As TreeNode, ByVal bCheck As Boolean)

        If oNode.Parent IsNot Nothing Then
            If Not bSetCheck Then
                For i As Integer = 0 To oNode.Parent.Nodes.Count - 1
                    If Not oNode.Parent.Nodes(i).Checked And oNode.Parent.Nodes(i) IsNot oParentNode Then
                        bSetCheck = True
                        bCheck = False
                        Exit For
                    End If
                Next
            End If
            oNode.Parent.Checked = bCheck
            PCheckParentNode(oNode.Parent, bCheck)
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If iUseType = 0 Then
            PGetSendUserID()
        Else
            PGetAccID(trvUserGroup.Nodes.Item(0))
            PGetAccRow()
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Joins the htAcc keys into a list such as "7,9" and selects the rows with JID in (7,9). With
    ''' no ticks, oSelectedRow is Nothing.
    ''' </summary>
    Private Sub PGetAccRow()
        If htAcc.Count = 0 Then

            oSelectedRow = Nothing
            Return
        End If

        Dim sAccIds As String = ""
        Dim iAccID As Integer
        For Each iAccID In htAcc.Keys
            sAccIds = sAccIds & iAccID & ","
        Next

        sAccIds = sAccIds.Substring(0, Len(sAccIds) - 1)

        oSelectedRow = oBasicSortDS.Tables(0).Select("JID in (" & sAccIds & ")")
    End Sub

    ''' <summary>
    ''' Walks the whole subtree and adds each ticked node with a positive Tag to htAcc. The 0 tags
    ''' on the root and branches keep those nodes out.
    ''' </summary>
    Private Sub PGetAccID(ByVal oTreeNodes As TreeNode)

        Dim oTempNode As TreeNode
        If oTreeNodes.Nodes.Count > 0 Then


            For Each oTempNode In oTreeNodes.Nodes
                If oTempNode.Tag > 0 AndAlso oTempNode.Checked = True AndAlso Not htAcc.Contains(oTempNode.Tag) Then

                    htAcc.Add(oTempNode.Tag, oTempNode.Text)
                End If
                PGetAccID(oTempNode)
            Next
        Else

            If oTreeNodes.Tag > 0 AndAlso oTreeNodes.Checked = True AndAlso Not htAcc.Contains(oTreeNodes.Tag) Then
                htAcc.Add(oTreeNodes.Tag, oTreeNodes.Text)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Reads only two levels below the root, groups and then users. sUserID grows by one per ticked
    ''' user and stays Nothing when none is ticked.
    ''' </summary>
    Private Sub PGetSendUserID()
        Dim iCount As Integer = 0
        Dim oGroupNode As TreeNode
        Dim oUserNode As TreeNode

        If trvUserGroup.Nodes(0).Nodes.Count > 0 AndAlso Not trvUserGroup.Nodes(0).Nodes(0) Is Nothing Then
            For Each oGroupNode In trvUserGroup.Nodes.Item(0).Nodes
                For Each oUserNode In oGroupNode.Nodes
                    If oUserNode.Checked Then
                        ReDim Preserve sUserID(iCount)
                        sUserID(iCount) = oUserNode.Tag
                        iCount += 1
                    End If

                Next
            Next

        End If
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
