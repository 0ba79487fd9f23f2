#Region "命名空间"

Imports ClientDataManage.ClientData
Imports System.Data.SqlClient

#End Region

Public Class DailyBookForm
    Inherits UIBrowseForm

#Region "全局变量"

#End Region

#Region "窗体事件"

    '**********************************************************
    '窗体事件
    '**********************************************************

    Private Sub DailyBookForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The first load uses the fixed filter JID = -66 instead of any user criteria, so the grid
        ' is bound to VUserLog before the user runs a query.
        sVSelectCondition = " Where JID = -66"
        listDataset = objClientData.PSelect("VUserLog", sVSelectCondition, True)

        If listDataset IsNot Nothing Then
            ' The table style's MappingName must equal the member name given to SetDataBinding, or
            ' TableStyles(0) would not be applied to the bound table.
            dtgDailyBook.TableStyles(0).MappingName = "VUserLog"
            dtgDailyBook.SetDataBinding(listDataset, "VUserLog")
        End If

    End Sub

    Protected Overrides Sub tlbUISupport_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        '************************************************************
        '窗体上工具栏事件
        '************************************************************
        'IN:   sender,e
        'OUT:  NUL

        Dim sButtonTag As String
        Dim tsfQueryForm As TSReportQueryConditionForm
        ' The array holds three Control slots (indexes 0 to 2), but only slot 0 is filled, with
        ' this form, before the export.
        Dim ctlControlSend(2) As Control

        ' The button's Tag picks the action, so every toolbar button this handler serves needs a
        ' Tag set.
        sButtonTag = e.Button.Tag.ToString
        Select Case sButtonTag
            Case "PExcel"
                '************
                ctlControlSend.SetValue(Me, 0)
                ' The Excel export only runs when PGetMappingColumn returns True for the current
                ' dataset and grid.
                If PGetMappingColumn(listDataset, dtgDailyBook) Then
                    oPrint = New Print()
                    oPrint.PLoadToExcel(listDataset, ctlControlSend, Me.Text)
                End If
                '************

            Case "PSeek"

                tsfQueryForm = New TSReportQueryConditionForm
                ' 80010 is the same number this form passes to DelInstance when it closes.
                tsfQueryForm.iReportJID = 80010
                tsfQueryForm.Text = Me.Text & "查询"
                tsfQueryForm.ShowDialog()
                If tsfQueryForm.bIsCarryOut Then

                    ' Only the first condition from the query form is used, and JInputrID is
                    ' renamed to JUserID so the filter names a column of VUserLog.
                    sVSelectCondition = tsfQueryForm.sSelectCondition(0)
                    sVSelectCondition = sVSelectCondition.Replace("JInputrID", "JUserID")
                    listDataset = objClientData.PSelect("VUserLog", sVSelectCondition, True)
                    If listDataset IsNot Nothing Then
                        ' An empty result shows message 60119 but is still bound, so the grid is
                        ' cleared instead of keeping the old rows.
                        If listDataset.Tables(0).Rows.Count = 0 Then
                            objMsg.PMsgIDFromXml(60119) '没有要查询的结果!
                        End If
                        dtgDailyBook.TableStyles(0).MappingName = "VUserLog"
                        dtgDailyBook.SetDataBinding(listDataset, "VUserLog")

                    End If
                End If
                ' The dialog is disposed here because a form shown with ShowDialog is not disposed
                ' when it closes.
                tsfQueryForm.Dispose()
            Case "PExit"
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Removes this form's entry, keyed by 80010, from the shared window registry when the form
    ''' closes.
    ''' </summary>
    Private Sub DailyBookForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        '************************************************************
        'Del   窗体幕字典的该窗体(窗体名,窗体)
        '************************************************************
        DelInstance(80010)

    End Sub

    '   窗体显示样式,处理父窗体变化时所带来的影响
    Private Sub DailyBookForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Each time the form is activated it is put back into the normal window state.
        WindowState = FormWindowState.Normal
    End Sub

#End Region

End Class
