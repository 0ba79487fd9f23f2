''' <summary>
''' A dialog for choosing a report type and name. The caller sets iReportType before showing it, and
''' after OK reads back iReportType and the trimmed sReportName.
''' </summary>
Public Class InputInfo
    Public iReportType As Integer
    Public sReportName As String
    Private Sub InputInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When iReportType is 2, the combo is locked on its third item. Otherwise that item is
        ' removed, so btnOK_Click maps the choice by its text rather than its index.
        If iReportType = 2 Then
            Me.cmbReportType.SelectedIndex = 2
            Me.cmbReportType.Enabled = False
        Else
            Me.cmbReportType.SelectedIndex = 0
            Me.cmbReportType.Items.RemoveAt(2)
        End If
        Me.tlbUISupport.Visible = False
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Maps the selected item's text to a code from 0 to 3. Text that matches no case leaves
        ' iReportType unchanged.
        Select Case Me.cmbReportType.SelectedItem
            Case "统计报表"
                iReportType = 0
            Case "明细报表"
                iReportType = 1
            Case "集团报表"
                iReportType = 2
            Case "汇总报表"
                iReportType = 3
        End Select
        sReportName = Me.txtReportName.Text.Trim
        ' An empty name leaves DialogResult unset, so the form stays open after the message.
        If sReportName <> "" Then
            Me.DialogResult = DialogResult.OK
        Else
            objMsg.PMsgIDFromXml(CStr(60805))
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
