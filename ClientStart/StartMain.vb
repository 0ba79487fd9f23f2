''' <summary>
''' The start: does the host program's part. Reads SAdminCon.xml beside the program, connects,
''' logs in the configured user and shows a main window listing every job; choosing one creates
''' the real form, sets the fields its callers set and shows it.
''' </summary>
Public Module StartMain

    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New MainForm())
    End Sub

End Module
