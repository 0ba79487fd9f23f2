Imports SystemShare.SystemLogic
Imports ClientDataManage.ClientPara
Imports ClientDataManage.ClientFunc.ClientDataLayer

''' <summary>
''' Lists bank records for the departments the current user may access, and routes toolbar buttons
''' to add, modify, delete, search, calculator, help and exit. Load sets the function ID, the
''' department filter and the field list, then PGetListBrowse fills listDataset from the VBank view
''' and binds it to the grid. Add and modify open the detail form held in oBankBrowseForm, so that
''' form must be assigned before those buttons are used. Search replaces sVSelectCondition and
''' reloads the list, and double-clicking a row runs the modify path.
''' </summary>
Public Class BankBrowseForm
    ''' <summary>
    ''' 通用浏览窗体
    ''' </summary>
    ''' <remarks></remarks>

    Public oBankBrowseForm As Object '窗体对象变量
    Public sFields As String         '查询字段
    Private sJID As String           '记录信息标识

#Region "变量定义"
    Private oTSReportQueryConditionForm As ClientShare.TSReportQueryConditionForm
#End Region

    Private Sub BankBrowseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        iFunctionID = 30710
        ' Limits rows to departments linked to iUserID in VUserDeptFunc; a confirmed search
        ' assigns a new condition in its place.
        sVSelectCondition = " Where JDeptID in (Select JDeptID from VUserDeptFunc Where JUserID =" & iUserID & ")" 'Where条件部分
        ' JID and JIsUsed must stay in this list, because the modify and delete branches read them
        ' from the loaded rows.
        sFields = " JID,JDeptID,JBankType,JBankTypeName,JDeptCode,JDeptName,JBankCode,JBankName,JSimpName,JAccID,JClassName,JIsUsed "
        PGetListBrowse()

    End Sub
    Private Sub PGetListBrowse()
        sVTableName = "VBank"
        listDataset = objClientData.PSelectByOrderFieldsWithCut(sVTableName, sFields, sVSelectCondition, " order by JBankCode ", False)
        ' The grid's first table style is pointed at the table name so its column layout applies
        ' to the bound table.
        dtgBankBrowse.TableStyles(0).MappingName = sVTableName
        dtgBankBrowse.SetDataBinding(listDataset, sVTableName)
    End Sub
    Protected Overrides Sub tlbUISupport_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        ' Each toolbar button's Tag names its action.
        Dim sBarTag As String = e.Button.Tag.ToString
        Dim arrDelete() As DataRow          '删除行
        Dim arrUModify() As DataRow         '是否被使用的标识
        Select Case sBarTag
            Case "PAdding"
                '实现新增信息功能
                If objClientData.PChkPower(iFunctionID, 35010) Then  '典型权限检查
                    ' The add operation code is set on the detail form itself before it opens
                    ' modally.
                    oBankBrowseForm.iOperationID = 35010
                    oBankBrowseForm.ShowDialog()
                Else
                    objMsg.PMsgIDFromXml(60091)
                End If
            Case "PModify"
                '实现修改信息功能
                If objClientData.PChkPower(iFunctionID, 35020) Then  '典型权限检查
                    iOperationID = 35020
                    ' The clicked row's JID is read through a view of current rows; -1 means no
                    ' row, and nothing opens.
                    iMOdifyID = PGetClickGridRowID(New DataView(listDataset.Tables(0), "", "", DataViewRowState.CurrentRows), dtgBankBrowse, "JID")
                    If iMOdifyID <> -1 Then
                        ' If no row matches, bIsUsed is not set and keeps whatever value the
                        ' detail form already had.
                        arrUModify = listDataset.Tables(0).Select("JID = " & iMOdifyID)
                        If arrUModify IsNot Nothing AndAlso arrUModify.Length > 0 Then
                            If arrUModify(0).Item("JIsUsed") = 1 Then
                                oBankBrowseForm.bIsUsed = True
                            Else
                                oBankBrowseForm.bIsUsed = False
                            End If
                        End If
                        PUseModifyForm(oBankBrowseForm, iFunctionID, iMOdifyID, 0)   '通用修改窗口方法
                    End If
                Else
                    objMsg.PMsgIDFromXml(60091)
                End If
            Case "PDelete"
                If objClientData.PChkPower(iFunctionID, 35030) Then  '典型权限检查
                    iOperationID = 35030
                    iDeleID = PGetClickGridRowID(New DataView(listDataset.Tables(0), "", "", DataViewRowState.CurrentRows), dtgBankBrowse, "JID")
                    ' The row is fetched first so that a bank with JIsUsed = 1 is refused with
                    ' message 60180 and never reaches the database delete.
                    arrDelete = listDataset.Tables(0).Select("JID = " & iDeleID)
                    If arrDelete IsNot Nothing AndAlso arrDelete.Length > 0 Then
                        If arrDelete(0).Item("JIsUsed") = 1 Then  '如何银行已经使用
                            objMsg.PMsgIDFromXml(60180)
                            Exit Select
                        End If

                    End If
                    If iDeleID <> -1 Then
                        ' The TBank row is deleted in the database first; only on success is the
                        ' local grid row marked deleted, so a failed delete leaves the grid
                        ' unchanged.
                        If objClientData.PDelete(iFunctionID, "JID", "TBank", iDeleID) Then
                            objSystemLogic.PSetArrayRowToDel(arrDelete)
                        End If
                    End If
                Else
                    objMsg.PMsgIDFromXml(60091)
                End If
            Case "PSeek"      '查询
                If objClientData.PChkPower(iFunctionID, 35060) Then
                    ' Any earlier condition form is disposed so each search starts from a fresh
                    ' dialog.
                    If oTSReportQueryConditionForm IsNot Nothing Then oTSReportQueryConditionForm.Dispose()
                    oTSReportQueryConditionForm = New TSReportQueryConditionForm
                    oTSReportQueryConditionForm.iReportJID = 30710
                    oTSReportQueryConditionForm.ShowDialog()
                    Try
                        ' Only a confirmed dialog changes the filter: the first returned condition
                        ' becomes the Where clause and the list reloads.
                        If oTSReportQueryConditionForm.bIsCarryOut Then
                            sVSelectCondition = oTSReportQueryConditionForm.sSelectCondition(0)
                            '获取当前数据集
                            PGetListBrowse()
                        End If
                    Catch ex As Exception
                        objMsg.PMsgIDFromXml(60114)
                    End Try
                Else
                    ' On a failed check, message 60091 is skipped while bFisrtEnter is set; the
                    ' flag is then cleared, so later denied searches show it.
                    If Not bFisrtEnter Then
                        objMsg.PMsgIDFromXml(60091)
                    End If
                    bFisrtEnter = False
                End If
            Case "PCalculator"
                Try
                    ' A failure to start the program is ignored.
                    Process.Start("calc.exe")
                Catch ex As Exception

                End Try
            Case "PHelp"
                Try
                    Process.Start(Application.StartupPath & "\TallaZoHelp.CHM")
                Catch ex As Exception

                End Try
            Case "PExit"
                Me.Close()
        End Select


    End Sub

    Private Sub dtgBankBrowse_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtgBankBrowse.MouseUp
        If dtgBankBrowse.CurrentRowIndex <> -1 Then
            ' Selects the whole current row after a click, so the highlighted row is the one
            ' modify and delete act on.
            dtgBankBrowse.Select(dtgBankBrowse.CurrentRowIndex)
        End If
    End Sub

    Private Sub dtgBankBrowse_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgBankBrowse.DoubleClick
        '双击事件
        Try
            '激活修改事件;
            Dim evMe As New System.Windows.Forms.ToolBarButtonClickEventArgs(Me.tbbPModify)
            ' Reuses the toolbar handler with the modify button, so a double-click follows the
            ' same permission check and in-use handling.
            Call Me.tlbUISupport_ButtonClick(Me, evMe)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub PromoSaleBrowseForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub BankBrowseForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes the instance tracked under iFunctionID when the form closes.
        DelInstance(iFunctionID)
    End Sub
End Class
