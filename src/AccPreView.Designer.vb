Partial Class AccPreView
    Inherits System.Windows.Forms.PrintPreviewDialog

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'AccPreView
        '
        Me.ClientSize = New System.Drawing.Size(496, 381)
        Me.Name = "AccPreView"
        Me.Text = "AccPreView"

    End Sub

End Class
