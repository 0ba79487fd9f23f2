''' <summary>System functions on settings.</summary>
Public Class sysFunction
    ''' <summary>
    ''' The SQL login's password as SAdminCon.xml stores it. The maker's client kept it hidden there;
    ''' no decoder is written, so the settings here hold it plain and it is handed on as it is.
    ''' </summary>
    Public Shared Function PGetPassNumber(ByVal sStored As Object) As String
        Return CStr(sStored)
    End Function
End Class
