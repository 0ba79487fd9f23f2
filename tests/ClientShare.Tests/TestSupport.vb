Imports System.Reflection

''' <summary>
''' Answers the next modal window (a message box) from a timer while it is shown, and keeps the
''' texts it holds, so code that shows one can run under a test.
''' </summary>
Public Class ModalAnswer
    Private WithEvents oTimer As New Timer With {.Interval = 50}
    Private oAnswer As DialogResult
    Public sText As String

    Public Sub New(Optional ByVal oAnswer As DialogResult = DialogResult.OK)
        Me.oAnswer = oAnswer
        oTimer.Start()
    End Sub

    Private Sub oTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles oTimer.Tick
        For Each oForm As Form In Application.OpenForms
            If oForm.Modal Then
                oTimer.Stop()
                sText = String.Join("|", oForm.GetType.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) f.GetValue(oForm)))
                oForm.DialogResult = oAnswer
                Return
            End If
        Next
    End Sub
End Class
