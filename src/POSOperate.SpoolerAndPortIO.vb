Imports System.Drawing.Printing
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class POSOperate
    '打印机名称(设备打印), 未指定时为默认打印机
    Public sPrintName As String
    '第五列(款号格式的金额列)
    Private iFifthLen As Integer, sFifthSpace As String
    'WINDOWS页面打印
    Private oStrPrint As StrPrint
    '客显串口(com_init 打开, com_send 写, com_rest 关)
    Private Shared oComPort As Stream

    ''' <summary>
    ''' Creates the helpers the other pieces use. RAW text goes to the default printer until the caller
    ''' sets sPrintName.
    ''' </summary>
    Public Sub New()
        objSystemLogic = New SystemShare.SystemLogic
        objmsg = New SystemShare.MsgShow
        objAccessOperate = New ClientDataManage.AccessOperate
        oRowColumn = New RowColumn
        oPrintDocument = New PrintDocument
        oPrintPreview = New PrintPreview
        oStrPrint = New StrPrint
        sPrintName = oPrintDocument.PrinterSettings.PrinterName
    End Sub

#Region "单行表体"
    ''' <summary>
    ''' Item lines only (rows with a goods ID above 0), for a receipt whose header PSetPrintHeaderTxt or
    ''' PSetPrintHeaderTxt110 already printed: the widths are the ones that header set. Format 0 puts name,
    ''' quantity, price and amount on one line; 2 style code, quantity, list price, price and amount, then the
    ''' name; 3 is PSetGridTextFormat4's layout; any other the name, then the figures, as in
    ''' PSetGridText(DataTable, DataTable, Integer). bIncludeToTalLine closes with the rule line.
    ''' </summary>
    Private Function PSetGridText(ByVal myGridDT As DataTable, ByVal iPrintFormatID As Integer, ByVal bIncludeToTalLine As Boolean) As String
        If iPrintFormatID = 3 Then Return PSetGridTextFormat4(myGridDT, 0, bIncludeToTalLine)
        Dim sQty, sPrice, sAmt, sName As String
        '右对齐到列宽
        Dim PRight = Function(sText As String, iLen As Integer) objSystemLogic.StrToLenStr("", iLen - PGetStringLen(sText), " ") & sText
        sGridText = ""
        For Each drGrid As DataRow In myGridDT.Select("JGoodsID >0")
            sQty = Format(drGrid("JGridQty"), "##0.00")
            sPrice = Format(drGrid("JGridPrice"), "##0.00")
            sAmt = Format(drGrid("JGridAmt"), "##0.00")
            Select Case iPrintFormatID
                Case 0
                    sName = objSystemLogic.PCutStrByCharLen(drGrid("JGoodsName").ToString, iFirstLen)
                    sGridText &= sName & PRight("", iFirstLen - PGetStringLen(sName)) & PRight(sQty, iSecLen) & PRight(sPrice, iThirdLen) & PRight(sAmt, iFourthLen) & vbCrLf
                Case 2
                    sName = drGrid("JGoodsCode").ToString
                    sGridText &= sName & PRight("", iFirstLen - PGetStringLen(sName)) & PRight(sQty, iSecLen) & PRight(Format(drGrid("JPointSalePrice"), "##0.00"), iThirdLen) & _
                        PRight(sPrice, iFourthLen) & PRight(sAmt, iFifthLen) & vbCrLf & drGrid("JGoodsName") & vbCrLf
                Case Else
                    sGridText &= drGrid("JGoodsName") & vbCrLf & PRight("", iFirstLen) & sQty & PRight("", iSecLen - sQty.Length) & PRight(sPrice, iThirdLen) & PRight(sAmt, iFourthLen) & vbCrLf
            End Select
        Next
        If bIncludeToTalLine Then sGridText &= sTotalText & vbCrLf
        Return sGridText
    End Function
#End Region

#Region "金额"
    ''' <summary>
    ''' The amount before discount: quantity times list price over the grid. PGetDiscAmt is the discount
    ''' part of it.
    ''' </summary>
    Private Function PGetAmt(ByVal myGridDT As DataTable) As Decimal
        Dim dAmt As Decimal = 0
        For Each dr As DataRow In myGridDT.Rows
            dAmt += dr("JGridQty") * dr("JPointSalePrice")
        Next
        Return dAmt
    End Function

    ''' <summary>
    ''' The settlement lines, each ending in vbCrLf. With bTitle a "实收:" line comes first, then one
    ''' "settlement name:amount" line per row of MyCollectDT (JSettlementID, JGridAmt). A bill without collect
    ''' rows gets the collected amount alone. A bill amount above 0 caps the collected amount, because the
    ''' change goes back, so [实收金额] shows what stays.
    ''' </summary>
    Private Function PGetSettText(ByVal dCollectText As Decimal, ByVal MyCollectDT As DataTable, ByVal bTitle As Boolean, ByVal dBillAmt As Decimal) As String
        Dim sSettText As String = ""
        If dBillAmt > 0 AndAlso dCollectText > dBillAmt Then dCollectText = dBillAmt
        If bTitle Then sSettText = "实收:" & Format(dCollectText, "##,##0.00") & vbCrLf
        If MyCollectDT Is Nothing OrElse MyCollectDT.Rows.Count = 0 Then
            If Not bTitle Then sSettText = Format(dCollectText, "####0.00") & vbCrLf
            Return sSettText
        End If
        For Each dr As DataRow In MyCollectDT.Rows
            sSettText &= PGetValueFromPosDataDS("TPosSettlement", "JID", "JClassName", dr("JSettlementID")) & ":" & Format(dr("JGridAmt"), "####0.00") & vbCrLf
        Next
        Return sSettText
    End Function
#End Region

#Region "设备"
    'Windows 打印池(设备打印 RAW 文本), 此处由 stubs/native 的 libwinspool.so 代替(ClientShare.dll.config 的 dllmap)
    Private Declare Unicode Function OpenPrinterW Lib "winspool.drv" (<MarshalAs(UnmanagedType.LPWStr)> ByVal pPrinterName As String, ByRef phPrinter As IntPtr, ByVal pDefault As IntPtr) As Integer
    Private Declare Unicode Function StartDocPrinterW Lib "winspool.drv" (ByVal hPrinter As IntPtr, ByVal Level As Integer, ByRef pDocInfo As DOCINFOW) As Integer
    Private Declare Function WritePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr, ByVal pBuf As IntPtr, ByVal cbBuf As Integer, ByRef pcWritten As Integer) As Integer
    Private Declare Function EndDocPrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Integer
    Private Declare Function ClosePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Integer

    ''' <summary>
    ''' The device file of a port: COMn is /dev/ttyS(n-1) and LPTn /dev/lp(n-1), unless the environment
    ''' variable CS_PORT_COMn / CS_PORT_LPTn names another path (a file or a pseudo-terminal).
    ''' </summary>
    Private Shared Function PPortPath(ByVal sPortName As String) As String
        Dim sPath As String = Environment.GetEnvironmentVariable("CS_PORT_" & sPortName)
        If sPath <> "" Then Return sPath
        Return If(sPortName.StartsWith("COM"), "/dev/ttyS", "/dev/lp") & (Val(Mid(sPortName, 4)) - 1)
    End Function

    ''' <summary>
    ''' Opens a port for writing: a serial device (/dev/tty...) through SerialPort at iBaud. Any other path,
    ''' such as an LPT device, a pseudo-terminal (Mono's SerialPort can't set its lines) or a file, is
    ''' written as a file, and a plain file is appended to.
    ''' </summary>
    Private Shared Function POpenPort(ByVal sPortName As String, ByVal iBaud As Integer) As Stream
        Dim sPath As String = PPortPath(sPortName)
        If Not sPath.StartsWith("/dev/tty") Then Return New FileStream(sPath, If(sPath.StartsWith("/dev/"), FileMode.Open, FileMode.Append), FileAccess.Write)
        Dim oPort As New System.IO.Ports.SerialPort(sPath, iBaud)
        oPort.Open()
        Return oPort.BaseStream
    End Function

    Private Function PWritePort(ByVal sPortName As String, ByVal iBaud As Integer, ByVal sText As String) As Integer
        Dim buf() As Byte = objSystemLogic.PStringToByte(sText)
        Using oStream As Stream = POpenPort(sPortName, iBaud)
            oStream.Write(buf, 0, buf.Length)
        End Using
        Return buf.Length
    End Function

    ''' <summary>
    ''' Port printing (print types 2, 5, 6 and 7, and the drawer code through them). The units digit of
    ''' iPort is the port: 1 to 4 LPT1 to LPT4, 5 to 8 COM1 to COM4 (9600 baud). Returns the bytes sent, or
    ''' -1 when the port can't be written.
    ''' </summary>
    Private Function PortPrint(ByVal sText As String, ByVal iPort As Integer) As Integer
        Dim iNo As Integer = iPort Mod 10
        Try
            Return PWritePort(If(iNo <= 4, "LPT" & iNo, "COM" & (iNo - 4)), 9600, sText)
        Catch ex As Exception
            Return -1
        End Try
    End Function

    '客显: 每次打开 COM 口写一次; PCustomerDisp 9600 波特, PCustomerDisp2400 2400 波特
    Private Sub PCustomerDisp(ByVal sText As String, ByVal iComID As Integer)
        PWritePort("COM" & iComID, 9600, sText)
    End Sub

    Private Sub PCustomerDisp2400(ByVal sText As String, ByVal iComID As Integer)
        PWritePort("COM" & iComID, 2400, sText)
    End Sub

    '自定义LED8客显: com_init 打开并保持 COM 口, com_send 写入前 iLen 个字符, com_rest 关闭
    Private Function com_init(ByVal iComID As Integer, ByVal iBaud As Integer) As Boolean
        com_rest()
        Try
            oComPort = POpenPort("COM" & iComID, iBaud)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function com_send(ByVal sText As String, ByVal iLen As Integer) As Integer
        If oComPort Is Nothing Then Return -1
        Dim buf() As Byte = objSystemLogic.PStringToByte(Left(sText, iLen))
        oComPort.Write(buf, 0, buf.Length)
        oComPort.Flush()
        Return buf.Length
    End Function

    Private Sub com_rest()
        If oComPort IsNot Nothing Then oComPort.Close()
        oComPort = Nothing
    End Sub

    ''' <summary>
    ''' Prints sString on Windows pages (print type 3): line by line in a fixed-pitch font, on as many pages
    ''' as it takes.
    ''' </summary>
    Private Class StrPrint
        Public sString As String
        Public WithEvents oPrintDocument As New PrintDocument
        Private iLine As Integer

        Private Sub oPrintDocument_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles oPrintDocument.BeginPrint
            iLine = 0
        End Sub

        Private Sub oPrintDocument_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles oPrintDocument.PrintPage
            Dim sLines() As String = Split(Replace(sString & "", vbCrLf, vbLf), vbLf)
            Using oFont As New Font(FontFamily.GenericMonospace, 9)
                Dim fY As Single = e.MarginBounds.Top
                Do While iLine < sLines.Length AndAlso (fY = e.MarginBounds.Top OrElse fY + oFont.GetHeight(e.Graphics) <= e.MarginBounds.Bottom)
                    e.Graphics.DrawString(sLines(iLine), oFont, Brushes.Black, e.MarginBounds.Left, fY)
                    fY += oFont.GetHeight(e.Graphics)
                    iLine += 1
                Loop
            End Using
            e.HasMorePages = iLine < sLines.Length
        End Sub
    End Class
#End Region

End Class
