''' <summary>
''' Prints barcode labels for each goods row on a TSC label printer. The labels are written in TSPL,
''' the printer's text command language (dots at 203 dpi, 8 to a mm), with the layout values of
''' GodexPrintSetting.xml (row 0), and sent as one raw job to the target the row's JPrintName
''' names, else to sPrintName: an installed printer, or else a file (beside the program when the
''' path is relative). Layout as in Argoxprint: a row of JLevelCount identical labels per goods,
''' printed as many times as quantity times (JCopyCount + 1) needs rows.
''' </summary>
Public Class TSCPrint
    Public oGoodsDS As DataSet '货品数据
    Public iVerID As Integer '版本
    Public sPrintName As String '打印机名
    ''' <summary>The settings row of this model, in the order of GodexPrintSettingForm's model list.</summary>
    Protected iSettingRow As Integer = 0
    Protected oPrnParaRow As DataRow

    Private Declare Unicode Function OpenPrinterW Lib "winspool.drv" (<Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPWStr)> ByVal sPrinter As String, ByRef hPrinter As IntPtr, ByVal pDefault As IntPtr) As Boolean
    Private Declare Unicode Function StartDocPrinterW Lib "winspool.drv" (ByVal hPrinter As IntPtr, ByVal iLevel As Integer, ByRef di As POSOperate.DOCINFOW) As Integer
    Private Declare Function WritePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr, ByVal bData As Byte(), ByVal iCount As Integer, ByRef iWritten As Integer) As Boolean
    Private Declare Function EndDocPrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Boolean
    Private Declare Function ClosePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Boolean

    ''' <summary>
    ''' Reads the settings and prints every row of the first goods table (JGoodsName, JPointSalePrice,
    ''' JBarCode, JAuxQty labels; colour and size JAuxAttName1/2 for edition 60). Errors are shown in a
    ''' message box.
    ''' </summary>
    Public Sub PGoodPrint()
        Try
            Dim oPrnParaDS As New DataSet
            oPrnParaDS.ReadXml(Application.StartupPath & "\GodexPrintSetting.xml")
            oPrnParaRow = oPrnParaDS.Tables(0).Rows(iSettingRow)
            Dim sJob As New System.Text.StringBuilder(PHeader())
            For Each oGoods As DataRow In oGoodsDS.Tables(0).Rows
                Dim dGoodPrice As Decimal = Replace(oGoods("JPointSalePrice"), "￥", "")
                Dim iLabels As Integer = oGoods("JAuxQty") * (oPrnParaRow("JCopyCount") + 1)
                Dim iRows As Integer = Math.Ceiling(iLabels / oPrnParaRow("JLevelCount"))
                If iRows <= 0 Then Continue For
                Dim sColorText As String = "", sSizeText As String = ""
                If iVerID = SystemShare.ED_Ver.Ver_Garment Then
                    sColorText = "颜色:" & oGoods("JAuxAttName1").ToString
                    sSizeText = "尺码:" & oGoods("JAuxAttName2").ToString
                End If
                sJob.Append(PLabel("品名:" & oGoods("JGoodsName").ToString, "单价:" & oPrnParaRow("JMoneySign") & dGoodPrice,
                                   oGoods("JBarCode").ToString, sColorText, sSizeText, iRows))
            Next
            Dim sTarget As String = sPrintName
            If oPrnParaRow.Table.Columns.Contains("JPrintName") AndAlso oPrnParaRow("JPrintName").ToString <> "" Then sTarget = oPrnParaRow("JPrintName")
            PSend(sTarget, System.Text.Encoding.GetEncoding(936).GetBytes(sJob.ToString))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>Positions in dots of the label lines, as Argoxprint places them; i is the label in the row.</summary>
    Protected Sub PLayout(ByVal i As Integer, ByRef x As Integer, ByRef yColor As Integer, ByRef yBarcode As Integer, ByRef yPrice As Integer, ByRef yName As Integer)
        Dim iTop As Integer = oPrnParaRow("JY") * 8
        Dim iStep As Integer = oPrnParaRow("JFontBetween") * 8
        Dim iHeight As Integer = oPrnParaRow("JBarcodeHeight") * 8
        x = oPrnParaRow("JX") * 8 + i * Int(oPrnParaRow("JLabelWidth") * 8 / oPrnParaRow("JLevelCount"))
        yColor = iTop
        ' Edition 60 puts the colour and size line first, so the rest moves down one text step.
        If iVerID = SystemShare.ED_Ver.Ver_Garment Then iTop += iStep
        yBarcode = iTop
        yPrice = iTop + iHeight + iStep
        yName = iTop + iHeight + 2 * iStep + iStep \ 5
    End Sub

    ''' <summary>Half the distance between label starts: where the size text begins.</summary>
    Protected Function PHalfPitch() As Integer
        Return Int(oPrnParaRow("JLabelWidth") * 4 / oPrnParaRow("JLevelCount"))
    End Function

    Protected Overridable Function PHeader() As String
        Return String.Format("SIZE {0} mm,{1} mm" & vbCrLf & "GAP {2} mm,0 mm" & vbCrLf & "DENSITY {3}" & vbCrLf,
                             oPrnParaRow("JLabelWidth"), oPrnParaRow("JLabelHeight"), oPrnParaRow("JLabelSpace"), oPrnParaRow("JLight"))
    End Function

    ''' <summary>One goods: a row of JLevelCount labels, printed iRows times.</summary>
    Protected Overridable Function PLabel(ByVal sName As String, ByVal sPrice As String, ByVal sCode As String, ByVal sColorText As String, ByVal sSizeText As String, ByVal iRows As Integer) As String
        Dim sOut As New System.Text.StringBuilder("CLS" & vbCrLf)
        Dim x, yColor, yBarcode, yPrice, yName As Integer
        Dim iMul As Integer = Math.Max(1, Math.Round(oPrnParaRow("JFontHeight") * 8 / 24))
        Dim sFont As String = ",""TSS24.BF2"",0," & iMul & "," & iMul & ","""
        For i As Integer = 0 To oPrnParaRow("JLevelCount") - 1
            PLayout(i, x, yColor, yBarcode, yPrice, yName)
            If iVerID = SystemShare.ED_Ver.Ver_Garment Then
                sOut.AppendLine("TEXT " & x & "," & yColor & sFont & sColorText.Replace("""", "'") & """")
                sOut.AppendLine("TEXT " & x + PHalfPitch() & "," & yColor & sFont & sSizeText.Replace("""", "'") & """")
            End If
            sOut.AppendLine("BARCODE " & x & "," & yBarcode & ",""" & If(sCode Like "############*" AndAlso sCode.Length <= 13, "EAN13", "128") _
                            & """," & oPrnParaRow("JBarcodeHeight") * 8 & ",1,0,2,2,""" & sCode & """")
            sOut.AppendLine("TEXT " & x & "," & yPrice & sFont & sPrice.Replace("""", "'") & """")
            sOut.AppendLine("TEXT " & x & "," & yName & sFont & sName.Replace("""", "'") & """")
        Next
        sOut.AppendLine("PRINT " & iRows)
        Return sOut.ToString
    End Function

    ''' <summary>Sends bData raw to the installed printer named sTarget, or writes it to the file sTarget.</summary>
    Protected Shared Sub PSend(ByVal sTarget As String, ByVal bData As Byte())
        If System.Drawing.Printing.PrinterSettings.InstalledPrinters.Cast(Of String).Contains(sTarget) Then
            Dim hPrinter As IntPtr, iWritten As Integer
            If Not OpenPrinterW(sTarget, hPrinter, IntPtr.Zero) Then Throw New ComponentModel.Win32Exception()
            Try
                Dim di As New POSOperate.DOCINFOW With {.pDocName = "Labels", .pDataType = "RAW"}
                If StartDocPrinterW(hPrinter, 1, di) = 0 Then Throw New ComponentModel.Win32Exception()
                WritePrinter(hPrinter, bData, bData.Length, iWritten)
                EndDocPrinter(hPrinter)
            Finally
                ClosePrinter(hPrinter)
            End Try
        Else
            IO.File.WriteAllBytes(IO.Path.Combine(Application.StartupPath, sTarget), bData)
        End If
    End Sub
End Class
