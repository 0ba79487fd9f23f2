''' <summary>The main window: one line for each job; a double-click or Enter opens it.</summary>
Public Class MainForm
    Inherits Form

    Private WithEvents lstJobs As New ListBox()
    Private oJobs As New List(Of KeyValuePair(Of String, Action))

    Public Sub New()
        Text = "ClientShare"
        Size = New Size(480, 600)
        lstJobs.Dock = DockStyle.Fill
        Controls.Add(lstJobs)
        For Each oJob In oJobs
            lstJobs.Items.Add(oJob.Key)
        Next
    End Sub

    Private Sub PRunJob() Handles lstJobs.DoubleClick
        If lstJobs.SelectedIndex >= 0 Then oJobs(lstJobs.SelectedIndex).Value.Invoke()
    End Sub

    Private Sub lstJobs_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lstJobs.KeyDown
        If e.KeyCode = Keys.Enter Then PRunJob()
    End Sub

End Class
