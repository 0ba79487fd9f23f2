''' <summary>Settings of the data layer itself: iDALPara(2) the machine code, iDALPara(3) the
''' authority code (TSysPara rows iDALPara2, iDALPara3 ...); sHttpAdress the database server's address.</summary>
Public Class BasicClientData
    Public Shared iDALPara(9) As Integer
    Public Shared sHttpAdress As String = ""
End Class
