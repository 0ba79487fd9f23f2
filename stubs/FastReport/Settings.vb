' Stand-in for FastReport's environment settings (FastReport, FastReport.Design, FastReport.Export.Email):
' what TagPrint's designer code sets. They are shared by every report, as the settings of one program.
Namespace FastReport

    <Flags> Public Enum PreviewButtons
        Print = 1
        Save = 2
        Find = 4
        Zoom = 8
        Outline = 16
        PageSetup = 32
        Edit = 64
        Watermark = 128
        Navigator = 256
        Close = 512
    End Enum

    ''' <summary>What the preview window shows: its buttons, icon, title and window behaviour.</summary>
    Public Class PreviewSettings
        Public Buttons As PreviewButtons = PreviewButtons.Print Or PreviewButtons.Zoom Or PreviewButtons.Navigator Or PreviewButtons.Close
        Public Icon As Icon
        Public ShowInTaskbar As Boolean
        Public Text As String = ""
        Public TopMost As Boolean
    End Class

    Public Class ReportSettings
    End Class

    Public Class EnvironmentSettings
        Private Shared oDesigner As New Design.DesignerSettings
        Private Shared oEmail As New Export.Email.EmailSettings
        Private Shared oPreview As New PreviewSettings
        Private Shared oReport As New ReportSettings

        Public Property DesignerSettings As Design.DesignerSettings
            Get
                Return oDesigner
            End Get
            Set(ByVal value As Design.DesignerSettings)
                oDesigner = value
            End Set
        End Property

        Public Property EmailSettings As Export.Email.EmailSettings
            Get
                Return oEmail
            End Get
            Set(ByVal value As Export.Email.EmailSettings)
                oEmail = value
            End Set
        End Property

        Public Property PreviewSettings As PreviewSettings
            Get
                Return oPreview
            End Get
            Set(ByVal value As PreviewSettings)
                oPreview = value
            End Set
        End Property

        Public Property ReportSettings As ReportSettings
            Get
                Return oReport
            End Get
            Set(ByVal value As ReportSettings)
                oReport = value
            End Set
        End Property
    End Class

End Namespace

Namespace FastReport.Design
    ''' <summary>Font and icon of the template editor that Report.Design opens.</summary>
    Public Class DesignerSettings
        Public DefaultFont As New Font("Arial", 10)
        Public Icon As Icon
    End Class
End Namespace

Namespace FastReport.Export.Email
    ''' <summary>The sender account for mailing a report; kept as set.</summary>
    Public Class EmailSettings
        Public Address, Host, MessageTemplate, Name, Password, UserName As String
    End Class
End Namespace
