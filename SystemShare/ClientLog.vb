Imports System.IO

''' <summary>The client's login information.</summary>
Public Class ClientLog
    ''' <summary>
    ''' The news shown after login, from ClientLoginMsg.xml beside the program (a DataSet file: table 0
    ''' the messages, table 1 the links with JTitle, JDescription, JLinkAddress); empty when there is none.
    ''' </summary>
    Public ReadOnly Property PGetClientLoginMsg() As DataSet
        Get
            Dim oDS As New DataSet
            Dim sFile As String = Path.Combine(Application.StartupPath, "ClientLoginMsg.xml")
            If File.Exists(sFile) Then oDS.ReadXml(sFile)
            Return oDS
        End Get
    End Property
End Class
