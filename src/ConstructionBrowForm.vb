Imports ClientDataManage.ClientPara
Imports SystemShare
Public Class ConstructionBrowForm
    Inherits UIBrowseForm

    ''' <summary>
    ''' Dialog used for adding and, through PUseModifyForm, for editing. It is typed as Object, so
    ''' iOperationID, iFunID, ShowDialog and bRef are bound late and are resolved only when they are
    ''' called.
    ''' </summary>
    Public oConstructionForm As Object
    ''' <summary>
    ''' View over table 0 of objDataSet, rebuilt by each PGetMainData. Because it shows only current
    ''' rows, rows deleted in PDelete drop out of it, and grid row indexes are used to read keys
    ''' from it.
    ''' </summary>
    Private oStrucView As DataView
    ''' <summary>
    ''' Key of the last clicked main row, either JMainGoodsID or JGroup. It stays 0 until a row is
    ''' clicked, and PGetDetailData reads that 0 to decide whether to clear the detail filter.
    ''' </summary>
    Private iSelectID As Integer
    ''' <summary>
    ''' Holds the detail rows of the selected main row. It is rebuilt on each click, so the detail
    ''' grid shows only that key's rows.
    ''' </summary>
    Dim oDetailsDSCopy As DataSet

    ''' <summary>
    ''' Sets up the grids according to iFunctionID. For 31220 the main list is loaded with the
    ''' condition JMainGoodsID = -66. For 30909 the whole relation table is loaded, the headers
    ''' change, and the key column is remapped to JGroup. Any other id loads nothing.
    ''' </summary>
    Private Sub ConstructionBrowForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case iFunctionID
            Case 31220
                sVSelectCondition = " Where JMainGoodsID =-66"
                PGetMainData(sVSelectCondition)
                PGetDetailData()
                gbcJGridQty.Format = sQtyDecBit
                ' Integer division keeps the tens of iVerID. For example, 93 \ 10 = 9 selects the
                ' first header, while 85 \ 10 = 8 selects the second.
                If SystemPara.iVerID \ 10 = 9 Then
                    gbcJModel.HeaderText = "配件"
                Else
                    gbcJModel.HeaderText = "规格"
                End If
            Case 30909
                Me.Text = "货品关联"
                lblBillName.Text = "货品关联"
                gbcJGoodsCode.HeaderText = "货品编码"
                gbcJGoodsName.HeaderText = "货品名称"
                gbcJMainGoodsCode.HeaderText = "关联组"
                gbcJMainGoodsCode.MappingName = "JGroup"
                sVSelectCondition = ""
                PGetMainData(sVSelectCondition)
                PGetDetailData()
                gbcJGridQty.Format = sQtyDecBit
        End Select

    End Sub
    ''' <summary>
    ''' Dispatches toolbar buttons by their Tag string. Add, delete and seek each check a permission
    ''' with PChkPower first and show message 60091 when it is refused.
    ''' </summary>
    Protected Overrides Sub tlbUISupport_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        Dim sKey As String
        sKey = e.Button.Tag.ToString
        Select Case sKey
            Case "PAdding"
                If objClientData.PChkPower(iFunctionID, 35010) Then
                    oConstructionForm.iOperationID = 35010  '添加权限
                    oConstructionForm.iFunID = iFunctionID
                    oConstructionForm.ShowDialog()
                    ' Only for 30909 does a confirmed dialog reload both grids with an empty
                    ' condition. For 31220 the grids keep their current contents.
                    If oConstructionForm.bRef And (iFunctionID = 30909) Then
                        PGetMainData("")
                        PGetDetailData()
                    End If
                Else
                    objMsg.PMsgIDFromXml(60091) 'Chinese  你没有增加权限    English You have no power to add"
                End If
            Case "PModify"
                ' Modify takes the same path as a double-click, so its permission check lives in
                ' PModify.
                dtgMainBrowse_DoubleClick(sender, e)

            Case "PDelete"
                If objClientData.PChkPower(iFunctionID, 35030) Then
                    Select Case iFunctionID
                        Case 31220
                            ' Reads the key of the current grid row through the view. A result of
                            ' -1 means no row could be read, so nothing is asked or deleted.
                            iDeleID = SystemLogic.PGetClickGridRowID(oStrucView, dtgMainBrowse, "JMainGoodsID")
                            If iDeleID <> -1 Then
                                If objMsg.PMsgAskIDFromXmlBybtn2(60241) Then '确定删除关系吗
                                    ' The stored rows are removed by key first, and the view row
                                    ' is deleted only when that call succeeds, keeping the grid in
                                    ' step with the data.
                                    If objClientData.PDelByCondition("TConstruction", " Where JMainGoodsID =" & iDeleID) Then
                                        oStrucView.Item(dtgMainBrowse.CurrentRowIndex).Delete()
                                    End If
                                End If
                            End If
                        Case 30909
                            iDeleID = SystemLogic.PGetClickGridRowID(oStrucView, dtgMainBrowse, "JGroup")
                            If iDeleID <> -1 Then
                                If objMsg.PMsgAskIDFromXmlBybtn2(60241) Then '确定删除关系吗
                                    ' The condition removes every TGoodsRelation row of the group,
                                    ' matching the one-row-per-group list that PGetMainData loads
                                    ' for 30909.
                                    If objClientData.PDelByCondition("TGoodsRelation", " Where JGroup =" & iDeleID) Then
                                        oStrucView.Item(dtgMainBrowse.CurrentRowIndex).Delete()
                                    End If
                                End If
                            End If
                    End Select
                Else
                    objMsg.PMsgIDFromXml(60091) 'You have no power to delete
                End If
            Case "PSeek"

                If objClientData.PChkPower(iFunctionID, 35060) Then
                    oBasicDataSeekForm = New BasicDataSeekForm
                    oBasicDataSeekForm.StartPosition = FormStartPosition.CenterScreen
                    oBasicDataSeekForm.iOperationID = iFunctionID
                    oBasicDataSeekForm.ShowDialog()
                    ' Only a confirmed search reloads the grids; the seek form is disposed whether
                    ' or not it was confirmed. For 31220, an ordering by goods code is appended to
                    ' the returned condition.
                    If oBasicDataSeekForm.bSure Then
                        If iFunctionID = 31220 Then
                            sVSelectCondition = oBasicDataSeekForm.sVSelectCondition & " Order By JGoodsCode"
                        Else
                            sVSelectCondition = oBasicDataSeekForm.sVSelectCondition
                        End If
                        PGetMainData(sVSelectCondition)
                        PGetDetailData()
                    End If
                    oBasicDataSeekForm.Dispose()
                Else
                    objMsg.PMsgIDFromXml(60091) 'You have no query power!!!"
                End If
            Case "PExit"
                Me.Close()
        End Select
    End Sub

    Private Sub ConstructionBrowForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Drops the instance registered under iFunctionID when the form closes.
        UISupportForm.DelInstance(iFunctionID)
    End Sub

    ''' <summary>
    ''' Loads the main list into objDataSet and rebinds dtgMainBrowse. sCon is appended unchanged,
    ''' so it is either empty or a clause such as Where or Order By. Errors are shown in a message
    ''' box and leave the earlier binding in place.
    ''' </summary>
    Private Sub PGetMainData(ByVal sCon As String)
        Try
            Dim s As String
            Select Case iFunctionID
                Case 31220
                    sVTableName = "VMainConstruction"
                    objDataSet = objClientData.PSelect(sVTableName, sCon, False)
                    Me.dtgMainBrowse.TableStyles(0).MappingName = "VMainConstruction"
                Case 30909
                    sVTableName = "TGoodsRelation"
                    If sCon = "" Then
                        ' For 30909 the main list holds only distinct JGroup values, one row per
                        ' group.
                        s = "SELECT DISTINCT JGroup  FROM TGoodsRelation "
                    Else
                        s = "SELECT DISTINCT JGroup  FROM TGoodsRelation " & sCon
                    End If
                    objDataSet = objClientData.PRunSelectCmd(s, False)
                    ' Renaming the table lets it match the TGoodsRelation table style mapping and
                    ' the member name given to SetDataBinding.
                    If objDataSet IsNot Nothing Then objDataSet.Tables(0).TableName = sVTableName
                    Me.dtgMainBrowse.TableStyles(0).MappingName = "TGoodsRelation"
            End Select
            ' When nothing comes back, oStrucView and the grid keep their previous data.
            If objDataSet Is Nothing Then Exit Sub '返回空表或空时返回               
            oStrucView = New DataView(objDataSet.Tables(0), vbNullString, vbNullString, DataViewRowState.CurrentRows)
            dtgMainBrowse.SetDataBinding(objDataSet, sVTableName)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fetches every detail row for the current main list into listDataset but binds only an empty
    ''' clone. The detail grid therefore shows its columns with no rows until a main row is clicked.
    ''' </summary>
    Private Sub PGetDetailData()
        Dim oDataSet As DataSet
        Select Case iFunctionID
            Case 31220
                If objDataSet IsNot Nothing Then
                    If objDataSet.Tables(0).Rows.Count > 0 Then
                        ' Builds an In condition from all JMainGoodsID values in the main table,
                        ' so one query fetches the detail rows that later clicks filter in memory.
                        sVSelectCondition = " Where JMainGoodsID in " & objSystemLogic.PConDataColValToArray(objDataSet.Tables(0), "JMainGoodsID")
                        sVTableName = "VConstruction"
                        listDataset = objClientData.PSelect(sVTableName, sVSelectCondition, False)
                        If listDataset Is Nothing Then Exit Sub '返回空表或空时返回   
                        oDataSet = listDataset.Clone
                        Me.dtgDetailBrowse.TableStyles(0).MappingName = oDataSet.Tables(0).TableName
                        Me.dtgDetailBrowse.SetDataBinding(oDataSet, oDataSet.Tables(0).TableName)
                    End If
                End If
            Case 30909
                If objDataSet IsNot Nothing Then
                    If objDataSet.Tables(0).Rows.Count > 0 Then '当前主单据匹配明细单据
                        ' Before any row click, the filter is cleared so every relation row is
                        ' fetched. After a click, whatever sVSelectCondition holds, such as a
                        ' search condition, is used.
                        If iSelectID = 0 Then
                            sVSelectCondition = ""
                        End If
                        sVTableName = "VGoodsRelation"
                        listDataset = objClientData.PSelect(sVTableName, sVSelectCondition, False)
                        If listDataset Is Nothing Then Exit Sub '返回空表或空时返回
                        oDataSet = listDataset.Clone
                        Me.dtgDetailBrowse.TableStyles(0).MappingName = oDataSet.Tables(0).TableName
                        Me.dtgDetailBrowse.SetDataBinding(oDataSet, oDataSet.Tables(0).TableName)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Maps the clicked main row to its key through oStrucView and displays that key's details. An
    ''' unloaded or empty view makes it exit early.
    ''' </summary>
    Private Sub dtgMainBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgMainBrowse.Click
        If oStrucView Is Nothing Then Exit Sub
        If oStrucView.Count = 0 Then Exit Sub
        If dtgDetailBrowse.CurrentCell.RowNumber < 0 Then Exit Sub
        Select Case iFunctionID
            Case 31220
                iSelectID = oStrucView.Item(dtgMainBrowse.CurrentCell.RowNumber).Item("JMainGoodsID")
            Case 30909
                iSelectID = oStrucView.Item(dtgMainBrowse.CurrentCell.RowNumber).Item("JGroup")
        End Select
        PDisPlayBillDetail(iSelectID)
    End Sub

    ''' <summary>
    ''' Filters the cached listDataset in memory instead of querying again. A key with no matching
    ''' rows leaves the previous detail binding unchanged.
    ''' </summary>
    Private Sub PDisPlayBillDetail(ByVal iID As Integer)
        Dim rowCurrentsArray() As System.Data.DataRow = Nothing
        If listDataset Is Nothing Then Exit Sub
        If listDataset.Tables.Count <= 0 Then Exit Sub
        Select Case iFunctionID
            Case 31220
                rowCurrentsArray = listDataset.Tables(0).Select("JMainGoodsID =" & iID)
            Case 30909
                rowCurrentsArray = listDataset.Tables(0).Select("JGroup =" & iID)
        End Select
        If rowCurrentsArray Is Nothing Then Exit Sub
        If rowCurrentsArray.Length <= 0 Then Exit Sub
        ' Cloning copies the schema only, and the merge then adds just the matching rows. For
        ' example, JGroup = 4 shows only group 4's rows.
        oDetailsDSCopy = listDataset.Clone
        oDetailsDSCopy.Merge(rowCurrentsArray)
        Me.dtgDetailBrowse.TableStyles(0).MappingName = oDetailsDSCopy.Tables(0).TableName
        Me.dtgDetailBrowse.SetDataBinding(oDetailsDSCopy, oDetailsDSCopy.Tables(0).TableName)
    End Sub

    ''' <summary>
    ''' Highlights the whole current row and then runs the click logic, so the detail grid follows
    ''' mouse selection.
    ''' </summary>
    Private Sub dtgMainBrowse_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtgMainBrowse.MouseUp
        If dtgMainBrowse.CurrentRowIndex <= -1 Then Exit Sub
        dtgMainBrowse.Select(dtgMainBrowse.CurrentRowIndex)
        dtgMainBrowse_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Only highlights the full current row of the detail grid; nothing else is reloaded.
    ''' </summary>
    Private Sub dtgDetailBrowse_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtgDetailBrowse.MouseUp
        If dtgDetailBrowse.CurrentRowIndex <= -1 Then Exit Sub
        dtgDetailBrowse.Select(dtgDetailBrowse.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Checks the modify permission, reads the key of the current main row, and opens
    ''' oConstructionForm with that key through PUseModifyForm. A key of -1 skips the dialog.
    ''' </summary>
    Private Sub PModify()
        If objClientData.PChkPower(iFunctionID, 35020) Then
            Select Case iFunctionID
                Case 31220
                    iMOdifyID = SystemLogic.PGetClickGridRowID(oStrucView, dtgMainBrowse, "JMainGoodsID")
                Case 30909
                    iMOdifyID = SystemLogic.PGetClickGridRowID(oStrucView, dtgMainBrowse, "JGroup")
            End Select
            If iMOdifyID <> -1 Then
                PUseModifyForm(oConstructionForm, iFunctionID, iMOdifyID, 0)
            End If
        Else
            objMsg.PMsgIDFromXml(60091) 'You have no power to you can't to modify this data
        End If
    End Sub

    Private Sub dtgMainBrowse_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgMainBrowse.DoubleClick
        PModify()
    End Sub
End Class
