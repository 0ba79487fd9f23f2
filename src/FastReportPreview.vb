Imports System.Drawing.Printing
''' <summary>
''' Preview window of a label report (TagPrint): shows the report's pages with the buttons the
''' report environment's PreviewSettings name (print, zoom, page navigation, close).
''' </summary>
Public Class FastReportPreview
    Inherits System.Windows.Forms.Form

    Private ppcPreview As New PrintPreviewControl With {.Dock = DockStyle.Fill, .Zoom = 1, .UseAntiAlias = True}
    Private tlbPreview As New ToolStrip
    Private oDocument As PrintDocument

    Public Sub New()
        Dim oSet As FastReport.PreviewSettings = New FastReport.EnvironmentSettings().PreviewSettings
        Me.Text = If(oSet.Text = "", "打印预览", oSet.Text)
        If oSet.Icon IsNot Nothing Then Me.Icon = oSet.Icon
        Me.ShowInTaskbar = oSet.ShowInTaskbar
        Me.TopMost = oSet.TopMost
        Me.Size = New Size(900, 700)
        Me.StartPosition = FormStartPosition.CenterScreen
        If oSet.Buttons And FastReport.PreviewButtons.Print Then tlbPreview.Items.Add("打印", Nothing, AddressOf PPrint)
        If oSet.Buttons And FastReport.PreviewButtons.Zoom Then
            tlbPreview.Items.Add("放大", Nothing, Sub() ppcPreview.Zoom *= 1.25)
            tlbPreview.Items.Add("缩小", Nothing, Sub() ppcPreview.Zoom /= 1.25)
        End If
        If oSet.Buttons And FastReport.PreviewButtons.Navigator Then
            tlbPreview.Items.Add("上一页", Nothing, Sub() ppcPreview.StartPage = Math.Max(0, ppcPreview.StartPage - 1))
            tlbPreview.Items.Add("下一页", Nothing, Sub() ppcPreview.StartPage += 1)
        End If
        If oSet.Buttons And FastReport.PreviewButtons.Close Then tlbPreview.Items.Add("关闭", Nothing, Sub() Me.Close())
        Me.Controls.Add(ppcPreview)
        Me.Controls.Add(tlbPreview)
    End Sub

    ''' <summary>
    ''' Shows the labels of oReport, a loaded FastReport.Report with its data registered.
    ''' </summary>
    Public Sub PSetPreviewControl(ByVal oReport As FastReport.Report)
        oDocument = oReport.PrintDocument
        ppcPreview.Document = oDocument
    End Sub

    ''' <summary>
    ''' Prints the labels on the printer chosen in the print dialog, through a printer's controller
    ''' (the preview control leaves its own on the document).
    ''' </summary>
    Private Sub PPrint(ByVal sender As Object, ByVal e As EventArgs)
        If oDocument Is Nothing Then Return
        Using dlgPrint As New PrintDialog With {.Document = oDocument, .UseEXDialog = True}
            If dlgPrint.ShowDialog(Me) = DialogResult.OK Then
                oDocument.PrintController = New StandardPrintController
                oDocument.Print()
            End If
        End Using
    End Sub
End Class
