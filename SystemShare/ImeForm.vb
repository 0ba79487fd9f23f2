''' <summary>
''' The base Form of every window of the client.
''' </summary>
Public Class ImeForm
    Inherits Form
End Class
