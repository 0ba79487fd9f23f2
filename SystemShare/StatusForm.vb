''' <summary>A small window telling what the program is busy with; the caller closes it when done.</summary>
Public Class StatusForm
    Inherits Form
    Private lblStatus As New Label

    Public Sub New()
        lblStatus.Dock = DockStyle.Fill : lblStatus.TextAlign = ContentAlignment.MiddleCenter
        Controls.Add(lblStatus)
        FormBorderStyle = FormBorderStyle.FixedDialog : ControlBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen : Size = New Size(300, 90) : TopMost = True
    End Sub

    ''' <summary>Shows sStatus without waiting, over oOwner when it is a window.</summary>
    Public Overloads Sub Show(ByVal sStatus As String, ByVal oOwner As Object)
        lblStatus.Text = sStatus
        If TypeOf oOwner Is IWin32Window Then MyBase.Show(CType(oOwner, IWin32Window)) Else MyBase.Show()
        Refresh()
    End Sub
End Class
