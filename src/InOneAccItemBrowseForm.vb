' Shows a grid of account items read from the VInOneAccount view, with title and column list
' picked by iFunctionID (30720 or 30730). Loading builds the query from sVSelectCondition and
' sFields, binds it to the grid, then fakes a click on the seek button so the query dialog opens
' at once. One toolbar handler dispatches on the button tag, checks the operation permission
' first, and works on the shared listDataset. Add and modify open the late-bound
' oInOneAccItemForm. A confirmed query replaces sVSelectCondition and reloads the grid.
Imports SystemShare.SystemLogic
Imports SystemShare.SystemData
Public Class InOneAccItemBrowseForm

  '设置复合浏览窗体的相关设置变量
  Public oInOneAccItemForm As Object
  ''' <summary>
  ''' Column list read by PGetListBrowse; it stays empty for any function ID other than the two
  ''' cases, so it must be set before the first load.
  ''' </summary>
  Public sFields As String

  Private Sub InOneAccItemBrowse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    '设置自定义条件的变量
    Select Case iFunctionID
      Case 30720
        Me.Text = "固定资产浏览"
        sVSelectCondition = " Where JID =-66"
        sFields = " JID,JDeptID,JAccCode,JAccName,JParentID,JDCID,JClassID,JNoUse, JDeptName,JIsUsed "  '需要传入的字段
      Case 30730
        Me.Text = "待摊费用浏览"
        sVSelectCondition = " Where JID =-66"
        sFields = " JID,JDeptID,JAccCode,JAccName,JParentID,JDCID,JClassID,JNoUse,JDeptName,JIsUsed "  '需要传入的字段
    End Select

    '载入浏览窗体
    PGetListBrowse()

    ' Set before the simulated seek click so that, if seek permission is denied, the PSeek branch
    ' skips the denial message once and then clears this flag.
    bFisrtEnter = True '检查是否第一次加载窗口
    lblBillName.Text = Me.Text
    '激活窗体
    Me.Activate()

    '按模糊条件查询TB单据数据
    Dim oToolBarButtonClickEventArgs As New System.Windows.Forms.ToolBarButtonClickEventArgs(Me.tbbPSeek)
    tlbUISupport_ButtonClick(Me, oToolBarButtonClickEventArgs)

  End Sub

  '向DataTable加载填充浏览数据
  Private Sub PGetListBrowse()

    sVTableName = "VInOneAccount"

    ' Each call replaces listDataset with rows sorted by JAccCode, so grid selection and pending
    ' row states are dropped.
    listDataset = UISupportForm.objClientData.PSelectByOrderFieldsWithCut(sVTableName, sFields, _
            sVSelectCondition, " order by JAccCode ", True)

    '绑定数据集,给相应的表付标识符，给DataGrid1数据源,以useras表为数据源，给DataGriD对象  
    dtgInOneAccItemBrowse.TableStyles(0).MappingName = sVTableName
    ' MappingName must equal the bound table name, or the first table style would not apply to the
    ' grid.
    dtgInOneAccItemBrowse.SetDataBinding(listDataset, sVTableName)

  End Sub

  '自定义功能条函数

  Protected Overrides Sub tlbUISupport_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)

    Dim sBtnTag As String
    ' Dispatch relies on every toolbar button having a non-null Tag string.
    sBtnTag = e.Button.Tag.ToString()

    Select Case sBtnTag
      Case "PAdding" '添加浏览

        '先设置该窗口的操作权限
        If UISupportForm.objClientData.PChkPower(iFunctionID, 35010) Then
          '添加功能不传递任何参数
          oInOneAccItemForm.iOperationID = 35010
          oInOneAccItemForm.ifunctionid = iFunctionID
          oInOneAccItemForm.ShowDialog()
        Else
          objMsg.PMsgIDFromXml(60091)
        End If

      Case "PModify" '修改浏览

        '先设置该窗口的操作权限
        '报表修改功能只传递修改的ID号，其他没有传递任何参数
        If UISupportForm.objClientData.PChkPower(iFunctionID, 35020) Then
          iOperationID = 35020

          '取得复合浏览窗体相同名称的弹出窗体
          iMOdifyID = PGetClickGridRowID(New DataView(listDataset.Tables(0), "", "", DataViewRowState.CurrentRows), Me.dtgInOneAccItemBrowse, sPriKey)

          If iMOdifyID <> -1 Then

            Dim listRows() As DataRow = listDataset.Tables(0).Select(sPriKey & _
                    "=" & iMOdifyID)
            If Not listRows Is Nothing AndAlso listRows.Length > 0 Then

              ' bIsUsed is set only when the row is found; otherwise the form keeps its previous
              ' value.
              If listRows(0).Item("JIsUsed") = 1 Then
                oInOneAccItemForm.bIsUsed = True
              Else
                oInOneAccItemForm.bIsUsed = False
              End If
            End If

            '调用基类中的PUseModifyForm方法根据所传参数调入相应的窗口
            PUseModifyForm(oInOneAccItemForm, iFunctionID, iMOdifyID, 0)

          End If
        Else
          objMsg.PMsgIDFromXml(60091)
        End If

      Case "PDelete" '删除浏览操作

        '先设置该窗口的操作权限
        If UISupportForm.objClientData.PChkPower(iFunctionID, 35030) Then

          iOperationID = 35030

          iDeleID = PGetClickGridRowID(New DataView(listDataset.Tables(0), "", "", DataViewRowState.CurrentRows), Me.dtgInOneAccItemBrowse, sPriKey)

          If iDeleID <> -1 Then
            ' Local rows are marked deleted only after the database delete on TInOneAccount by JID
            ' reports success, so a failed delete leaves the grid unchanged.
            If (UISupportForm.objClientData.PDelete(iFunctionID, "JID", "TInOneAccount", iDeleID)) Then
              objSystemLogic.PSetArrayRowToDel(listDataset.Tables(0).Select(sPriKey & "=" & iDeleID))
            End If
          End If
        Else
          objMsg.PMsgIDFromXml(60091)
        End If

      Case "PExcel" '导出功能 
        If UISupportForm.objClientData.PChkPower(iFunctionID, 35050) Then
          ' The array has three slots (0 to 2), but only slot 0, the title label, is filled for
          ' the export header.
          Dim listPrintHeaderCtl(2) As System.Windows.Forms.Control
          listPrintHeaderCtl(0) = Me.lblBillName
          If PGetMappingColumn(listDataset, Me.dtgInOneAccItemBrowse) Then
            oPrint = New Print()
            oPrint.PLoadToExcel(listDataset, listPrintHeaderCtl, Me.lblBillName.Text)
          End If
        Else
          objMsg.PMsgIDFromXml(60091)
        End If

      Case "PSeek" '模糊查询
        If UISupportForm.objClientData.PChkPower(iFunctionID, 35060) Then
          ' Any dialog from an earlier query is disposed before a new one is made.
          If oBillQueryConditionForm IsNot Nothing Then oBillQueryConditionForm.Dispose()
          oBillQueryConditionForm = New TSBillQueryConditionForm()
          oBillQueryConditionForm.iBillFunctionID = iFunctionID
          oBillQueryConditionForm.ShowDialog()
          Try
            If oBillQueryConditionForm.bIsCarryOut = True Then
              ' Only the first returned condition is used; a failure here or during the reload
              ' shows message 60114.
              sVSelectCondition = oBillQueryConditionForm.sSelectCondition(0)
              PGetListBrowse()
            End If
          Catch ex As Exception
            objMsg.PMsgIDFromXml(60114)
          End Try
        Else
          ' On the load-time simulated click the flag is True, so no message appears; later clicks
          ' without permission show it.
          If bFisrtEnter = False Then
            objMsg.PMsgIDFromXml(60091)
          End If
          bFisrtEnter = False  '直接点查询按钮，模拟第一次浏览加载窗口的功能条按钮事件调用所置的标识
        End If

      Case "PCalculator" '调用计算器
        Try
          ' A failure to start the calculator is ignored.
          System.Diagnostics.Process.Start("calc.exe")
        Catch ex As Exception
        End Try

      Case "PHelp" '调用关于帮助
        Try
          ' The help file is looked for in the application's startup folder; errors are ignored.
          System.Diagnostics.Process.Start(String.Concat(Application.StartupPath, "\StartNetHelp.CHM"))
        Catch ex As Exception
        End Try

      Case "PExit" '调用关于退出功能
        Me.Close()
    End Select

  End Sub

  '窗体关闭事件替换基类中的
  Private Sub InOneAccItemBrowseForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    '自定义自己要进行的相关操作

    '从名称为窗体实例缓冲中移走要删除的窗体对象
    UISupportForm.DelInstance(iFunctionID)

  End Sub

  ''' <summary>
  ''' Double-click runs the modify action, and any error from it is shown in a message.
  ''' </summary>
  Private Sub dtgInOneAccItemBrowse_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgInOneAccItemBrowse.DoubleClick

    '将双击事件转到单击"修改"键功能上
    Try
      Dim oToolBarButtonClickEventArgs As New System.Windows.Forms.ToolBarButtonClickEventArgs(Me.tbbPModify)
      ' Reuses the whole modify path, including its permission check.
      tlbUISupport_ButtonClick(Me, oToolBarButtonClickEventArgs)
    Catch ex As Exception
      MessageBox.Show(ex.Message)
    End Try

  End Sub

  Private Sub dtgInOneAccItemBrowse_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtgInOneAccItemBrowse.MouseUp

    ' After a mouse click the whole current row is highlighted; nothing happens when the index is
    ' -1.
    If Me.dtgInOneAccItemBrowse.CurrentRowIndex <> -1 Then
      Me.dtgInOneAccItemBrowse.Select(Me.dtgInOneAccItemBrowse.CurrentRowIndex)
    End If
  End Sub
End Class
