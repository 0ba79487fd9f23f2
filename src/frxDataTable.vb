''' <summary>
''' 此类的存在是为了类型转换时方法的调用声明等等，不能删除
''' </summary>
Public Class FrxDataTable
    Inherits DataTable
End Class
