''' <summary>The system settings the start puts in place for the whole program.</summary>
Public Class SystemPara
    ''' <summary>The edition: 10 food stall, 50 batch-managed goods, 60-69 garment (colour/size), 90-99 parts ...</summary>
    Public Shared iVerID As Integer
    ''' <summary>True for a local trial installation: the program then fetches nothing from the maker's site.</summary>
    Public Shared bLocalTry As Boolean
End Class

''' <summary>The editions that SystemPara.iVerID is compared with.</summary>
Public Enum ED_Ver
    Ver_Garment = 60
End Enum

''' <summary>The key types a form's PMyInvokeMethod handles.</summary>
Public Class KT
    ''' <summary>Send (Ctrl+S).</summary>
    Public Const S As Integer = 1
End Class

''' <summary>The registration of this installation: the user's registration code, 0 while unregistered.</summary>
Public Class AboutSoftWare
    Public Shared iUserRegCode As Integer
End Class

''' <summary>The reseller (OEM) edition's settings: the maker's own news panel shows only outside a local trial.</summary>
Public Class GetOEMInfo
    Public Shared Function PIsVisible() As Boolean
        Return Not SystemPara.bLocalTry
    End Function
End Class
