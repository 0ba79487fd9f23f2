''' <summary>
''' Prints barcode labels for each goods row on a Godex label printer (EZ1000/EZ2000): as TSCPrint,
''' with the settings of row 1 of GodexPrintSetting.xml, in EZPL, the printer's command language.
''' Godex has no printer choice on the settings form, so the row's JPrintName names the printer or file.
''' </summary>
Public Class GodexPrint
    Inherits TSCPrint

    Public Sub New()
        iSettingRow = 1
    End Sub

    Protected Overrides Function PHeader() As String
        Return ""
    End Function

    ''' <summary>One goods: label length, gap, width, darkness and quantity, then the row of labels.</summary>
    Protected Overrides Function PLabel(ByVal sName As String, ByVal sPrice As String, ByVal sCode As String, ByVal sColorText As String, ByVal sSizeText As String, ByVal iRows As Integer) As String
        Dim sOut As New System.Text.StringBuilder
        Dim x, yColor, yBarcode, yPrice, yName As Integer
        Dim iFont As Integer = oPrnParaRow("JFontHeight") * 8
        Dim sFont As String = "," & iFont & "," & iFont & ",0,0,0,0,"
        sOut.AppendLine("^Q" & oPrnParaRow("JLabelHeight") & "," & oPrnParaRow("JLabelSpace"))
        sOut.AppendLine("^W" & oPrnParaRow("JLabelWidth"))
        sOut.AppendLine("^H" & oPrnParaRow("JLight"))
        sOut.AppendLine("^P" & iRows)
        sOut.AppendLine("^L")
        For i As Integer = 0 To oPrnParaRow("JLevelCount") - 1
            PLayout(i, x, yColor, yBarcode, yPrice, yName)
            If iVerID = SystemShare.ED_Ver.Ver_Garment Then
                sOut.AppendLine("AT," & x & "," & yColor & sFont & sColorText)
                sOut.AppendLine("AT," & x + PHalfPitch() & "," & yColor & sFont & sSizeText)
            End If
            sOut.AppendLine("BQ," & x & "," & yBarcode & ",2,5," & oPrnParaRow("JBarcodeHeight") * 8 & ",0,1," & sCode)
            sOut.AppendLine("AT," & x & "," & yPrice & sFont & sPrice)
            sOut.AppendLine("AT," & x & "," & yName & sFont & sName)
        Next
        sOut.AppendLine("E")
        Return sOut.ToString
    End Function
End Class
