Imports ClientDataManage

Partial Public Class GoodsBrowseForm
    Inherits UIBrowseForm

#Region " Tool Bar Button Click Item Code "
    ''' <summary>
    ''' 工具栏：新增、修改、复制打开调用者交来的货品编辑窗体 oGoodsEditForm（没有交来时什么也不打开），删除当前货品，
    ''' 导出列表，查询按条件面板筛选，转分类改列出的全部货品的分类，退出。修改、复制、删除之后要再点列表才能修改、删除。
    ''' </summary>
    Protected Overrides Sub tlbUISupport_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        ' The button's Tag string picks the action, and a Tag not listed here does nothing. Each
        ' action except ChangeClass and PExit first checks the user's right on iFuncID with its
        ' own operation code: 35010 for add and copy, 35020 modify, 35030 delete, 35050 export and
        ' 35060 seek. A refusal shows message 60091.
        Select Case e.Button.Tag.ToString
            Case "PAdding" '新增
                If objClientData.PChkPower(iFuncID, 35010) Then
                    ' If the caller supplied no edit form, add opens nothing and no message is
                    ' shown.
                    If Not oGoodsEditForm Is Nothing Then
                        oGoodsEditForm.iOperationID = 35010
                        oGoodsEditForm.iFunctionID = iFunctionID
                        oGoodsEditForm.ShowDialog()
                    End If
                Else
                    objMsg.PMsgIDFromXml(60091)
                End If
            Case "PModify" '修改：同双击编辑
                If objClientData.PChkPower(iFuncID, 35020) Then
                    ' iMOdifyID is passed to PGetFlgID with the JID column of the grid, and the
                    ' edit goes ahead only when that call returns 1.
                    If Not oGoodsEditForm Is Nothing AndAlso PGetFlgID("JID", Me.flgGoodsBrowse, iMOdifyID) = 1 Then
                        Dim sDeptID As String = ""
                        ' In the 客户新模式 department mode, PGetEditDeptID must succeed; on failure
                        ' the message names sDeptID as the only editor.
                        If ClientPara.iDeptGoods = UDeptGoods.客户新模式 AndAlso Not PGetEditDeptID(sDeptID) Then
                            objMsg.PMsgString("该货品只能由'" & sDeptID & "'编辑 ！")
                        Else
                            PUseModifyForm(Me.oGoodsEditForm, iFunctionID, iMOdifyID, 0)
                        End If
                    End If
                Else
                    objMsg.PMsgIDFromXml(60091)
                End If
                ' This list leaves out PModify, PCopy and PDelete, which the full list in
                ' flgGoodsBrowse_Click includes; that list is applied on the next grid click.
                sTlbArray = New String() {"PAdding", "PSet", "PExcel", "PExpense", "PSeek", "PSave", "PSeleBill"}
                PCtlToolBarOper(tlbUISupport, sTlbArray, 4, ToolBarButtonStatus.Enable)
            Case "PCopy" '复制：以当前货品新增
                If objClientData.PChkPower(iFuncID, 35010) Then
                    If Not oGoodsEditForm Is Nothing AndAlso PGetFlgID("JID", Me.flgGoodsBrowse, iMOdifyID) = 1 Then
                        ' Unlike PAdding, iJVID is set to the selected goods ID before the form is
                        ' shown with the add operation.
                        oGoodsEditForm.iJVID = iMOdifyID
                        oGoodsEditForm.iOperationID = 35010
                        oGoodsEditForm.iFunctionID = iFunctionID
                        oGoodsEditForm.ShowDialog()
                    End If
                Else
                    objMsg.PMsgIDFromXml(60091)
                End If
                sTlbArray = New String() {"PAdding", "PSet", "PExcel", "PExpense", "PSeek", "PSave", "PSeleBill"}
                PCtlToolBarOper(tlbUISupport, sTlbArray, 4, ToolBarButtonStatus.Enable)
            Case "PDelete" '删除
                If objClientData.PChkPower(iFuncID, 35030) Then
                    If PGetFlgID("JID", Me.flgGoodsBrowse, iDeleID) = 1 Then
                        ' The local rows change only after the database delete succeeds. Rows with
                        ' that JID in the view's table go to PSetArrayRowToDel, and the label is
                        ' rebuilt from the view's Count, e.g. "共 41 条记录".
                        If objClientData.PDelete(iFunctionID, "JID", "TGoods", iDeleID) Then
                            objSystemLogic.PSetArrayRowToDel(Me.oGoodsBrowDataView.Table.Select("JID =" & iDeleID))
                            Me.lblTotal.Text = "共 " & Me.oGoodsBrowDataView.Count & " 条记录"
                        End If
                    End If
                Else
                    objMsg.PMsgIDFromXml(60091)
                End If
                sTlbArray = New String() {"PAdding", "PSet", "PExcel", "PExpense", "PSeek", "PSave", "PSeleBill"}
                PCtlToolBarOper(tlbUISupport, sTlbArray, 4, ToolBarButtonStatus.Enable)
            Case "PExcel" '导出：列表所显示的
                If objClientData.PChkPower(iFuncID, 35050) Then
                    ' asRemark has three slots (upper bound 2), and only slot 0 is filled, with
                    ' the title label.
                    Dim asRemark(2) As Windows.Forms.Control
                    asRemark.SetValue(lblBillName, 0)
                    oPrint = New Print
                    oPrint.PExportExcelByReport(Me.flgGoodsBrowse, Me.lblBillName.Text, asRemark, 1)
                Else
                    objMsg.PMsgIDFromXml(60091)
                End If
            Case "PSeek" '查询：货品的查找就是条件面板的筛选
                If objClientData.PChkPower(iFuncID, 35060) Then
                    ' Seek runs the same handler as the seek button, so it reads the current text
                    ' boxes and then clears them.
                    btnSeek_Click(Nothing, Nothing)
                Else
                    objMsg.PMsgIDFromXml(60091)
                End If
            Case "ChangeClass" '转分类：列出的全部货品
                ' ChangeClass acts on every row loaded in listDataset, not only on the current or
                ' selected rows.
                If listDataset Is Nothing OrElse listDataset.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("没有数据可修改！")
                    Exit Select
                End If
                Dim sAlterCondition As String = " where JID in " & objSystemLogic.PConDataColValToArray(listDataset.Tables(0), "JID")
                Dim oChangeClassForm As New ChangeClassForm
                oChangeClassForm.sAlterCondition = sAlterCondition
                oChangeClassForm.sTableName = "TGoods"
                oChangeClassForm.iFunctionID = FunctionConst.SortFnID
                oChangeClassForm.ShowDialog()
                ' The list is reloaded only when the dialog sets bFormRet to True.
                If oChangeClassForm.bFormRet = True Then
                    ' 按同一组货品重新取列表，显示新的分类；仓库的库存列表仍只列该仓库。
                    If iStockID > 0 Then sAlterCondition = sAlterCondition & " and JStockID = " & iStockID
                    ' The reload keeps the JIsSelected=0 column that btnSeek_Click adds. It
                    ' filters only by the JID list and the stock, so the same goods come back with
                    ' their new class.
                    listDataset = objClientData.PSelectByFields(sVTableName, " JIsSelected=0,* ", sAlterCondition & " order by JGoodsCode", True)
                    PShowList()
                End If
            Case "PExit"
                Me.Close()
        End Select
    End Sub
#End Region

End Class
