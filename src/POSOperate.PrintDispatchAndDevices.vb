Imports ClientDataManage
Imports SystemShare.clsOperateXml
Imports System.Runtime.InteropServices
Imports System.Text
Partial Public Class POSOperate

#Region "新规格小票打印函数"

    ''' <summary>
    ''' Builds the text for every row of myGridDT using the widths iFirstLen to iFourthLen, which
    ''' PSetNameLineText assigns for the chosen format, so that call has to come first. The result
    ''' is also left in the sGridText field, which is reset to "" here.
    ''' </summary>
    Private Function PSetGridTextFormat4(ByVal myGridDT As DataTable, ByRef dTotalOldAmt As Decimal, ByVal bIncludeToTalLine As Boolean) As String
        Dim i As Integer
        Dim dTotalGridAmt As Decimal
        Dim myRow As DataRow
        sGridText = ""
        For i = 0 To myGridDT.Rows.Count - 1
            myRow = myGridDT.Rows.Item(i)
            ' The line amount is price times quantity, formatted to two decimals and then
            ' converted back to Decimal. For example, 12.5 * 3 gives "37.50". This value, not
            ' JGridAmt, is printed and added to dTotalOldAmt.
            dTotalGridAmt = Format(myRow.Item("JPointSalePrice") * myRow.Item("JGridQty"), "##0.00")
            ' A code longer than 10 characters is cut to its first 9 and written back into the
            ' caller's row, so printing changes the table.
            If myRow.Item("JGoodsCode").length > 10 Then
                myRow.Item("JGoodsCode") = Mid(myRow.Item("JGoodsCode"), 1, 9)
            End If
            ' Each pad is the column width minus the .Length of the printed text. For format 0, a
            ' 4-character code gets 16 - 4 = 12 spaces.
            sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - myRow.Item("JGoodsCode").length, Chr(32))
            sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - Format(myRow.Item("JGridQty"), "##0.00").ToString.length, Chr(32))
            sThirdSpace = objSystemLogic.StrToLenStr("", iThirdLen - Format(myRow.Item("JPointSalePrice"), "##0.00").ToString.length, Chr(32))
            sFourthSpace = objSystemLogic.StrToLenStr("", iFourthLen - dTotalGridAmt.ToString.Length, Chr(32))
            ' Code and quantity sit at the left of their columns. The price pad and the amount pad
            ' both come before the amount, so the amount ends at the right edge of the last
            ' column.
            sGridText = sGridText & myRow.Item("JGoodsCode") & sFirstSpace & Format(myRow.Item("JGridQty"), "##0.00") & sSecSpace & Format(myRow.Item("JPointSalePrice"), "##0.00") & _
            sThirdSpace & sFourthSpace & dTotalGridAmt.ToString & vbNewLine
            sGridText = sGridText & myRow.Item("JGoodsName") + vbNewLine

            ' A discount block is added only when the list price differs from the grid price. The
            ' rate is the price ratio in tenths: 17.00 / 20.00 is formatted as "0.85", and times
            ' 10 that gives 8.5, printed as 8.5折. A list price of 0 prints ** instead of dividing.
            If myRow.Item("JPointSalePrice") <> myRow.Item("JGridPrice") Then
                Dim sZHRate As String
                If myRow.Item("JPointSalePrice") = 0 Then
                    sZHRate = "**"
                Else
                    sZHRate = Format(myRow.Item("JGridPrice") / myRow.Item("JPointSalePrice"), "##0.00") * 10
                End If

                sGridText = sGridText & "折扣:" & sZHRate & "折" & vbNewLine
                sGridText = sGridText & "实收金额:" & myRow.Item("JGridAmt").ToString & vbNewLine
            End If
            ' dTotalOldAmt is ByRef and is only added to, so whatever the caller passes in carries
            ' into the total.
            dTotalOldAmt = dTotalOldAmt + dTotalGridAmt
        Next
        ' The closing rule is sTotalText, the dash line built by PSetNameLineText.
        If bIncludeToTalLine = True Then
            sGridText = sGridText & sTotalText & vbNewLine
        End If
        Return sGridText
    End Function

    ''' <summary>
    ''' Sets the column widths and pad fields for a receipt format and returns its heading line plus
    ''' a dash rule of iTotalLen characters. An unlisted iPrintFormatID returns "" and leaves the
    ''' widths as they were.
    ''' </summary>
    Private Function PSetNameLineText(ByVal iPrintFormatID As Integer) As String
        Dim sFirstName As String
        PSetNameLineText = ""
        Select Case iPrintFormatID
            Case 0
                iTotalLen = 40
                iFirstLen = 16
                iSecLen = 6
                iThirdLen = 8
                ' The last column takes what is left: 40 - 16 - 6 - 8 = 10.
                iFourthLen = iTotalLen - iFirstLen - iSecLen - iThirdLen
                sFirstName = "名称"
                sTotalText = objSystemLogic.StrToLenStr("", iTotalLen, "-")
                sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - PGetStringLen(sFirstName), Chr(32))
                ' Each pad is placed before 数量, 单价 and 金额, so each heading sits at the right of
                ' its column.
                sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - PGetStringLen("数量"), Chr(32))
                sThirdSpace = objSystemLogic.StrToLenStr("", iThirdLen - PGetStringLen("单价"), Chr(32))
                sFourthSpace = objSystemLogic.StrToLenStr("", iFourthLen - PGetStringLen("金额"), Chr(32))
                PSetNameLineText = sFirstName & sFirstSpace & sSecSpace & "数量" & sThirdSpace & "单价" & sFourthSpace & "金额" & vbNewLine
                PSetNameLineText = PSetNameLineText & sTotalText & vbNewLine
            Case 1
                iTotalLen = 30
                iFirstLen = 6
                iSecLen = 6
                iThirdLen = 8
                ' Here the amount column gets 30 - 6 - 6 - 8 = 10.
                iFourthLen = iTotalLen - iFirstLen - iSecLen - iThirdLen
                sFirstName = "名称"
                sTotalText = objSystemLogic.StrToLenStr("", iTotalLen, "-")
                sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - PGetStringLen(sFirstName), Chr(32))
                sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - PGetStringLen("数量"), Chr(32))
                sThirdSpace = objSystemLogic.StrToLenStr("", iThirdLen - PGetStringLen("单价"), Chr(32))
                sFourthSpace = objSystemLogic.StrToLenStr("", iFourthLen - PGetStringLen("金额"), Chr(32))
                PSetNameLineText = sFirstName & sFirstSpace & sSecSpace & "数量" & sThirdSpace & "单价" & sFourthSpace & "金额" & vbNewLine
                PSetNameLineText = PSetNameLineText & sTotalText & vbNewLine
            Case 2
                iTotalLen = 40
                iFirstLen = 10
                iSecLen = 6
                iThirdLen = 8
                iFourthLen = 8
                ' This format has five columns, and the amount gets 40 - 10 - 6 - 8 - 8 = 8.
                iFifthLen = iTotalLen - iFirstLen - iSecLen - iThirdLen - iFourthLen
                sFirstName = "款号"
                sTotalText = objSystemLogic.StrToLenStr("", iTotalLen, "-")
                sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - PGetStringLen(sFirstName), Chr(32))
                sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - PGetStringLen("数量"), Chr(32))
                sThirdSpace = objSystemLogic.StrToLenStr("", iThirdLen - PGetStringLen("原价"), Chr(32))
                sFourthSpace = objSystemLogic.StrToLenStr("", iFourthLen - PGetStringLen("现价"), Chr(32))
                sFifthSpace = objSystemLogic.StrToLenStr("", iFifthLen - PGetStringLen("金额"), Chr(32))
                PSetNameLineText = sFirstName & sFirstSpace & sSecSpace & "数量" & sThirdSpace & "原价" & sFourthSpace & "现价" & sFifthSpace & "金额" & vbNewLine
                PSetNameLineText = PSetNameLineText & sTotalText & vbNewLine
            Case 3
                iTotalLen = 30
                iFirstLen = 10
                iSecLen = 7
                iThirdLen = 7
                iFourthLen = iTotalLen - iFirstLen - iSecLen - iThirdLen
                sFirstName = "编码"
                sTotalText = objSystemLogic.StrToLenStr("", iTotalLen, "-")
                sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - PGetStringLen(sFirstName), Chr(32))
                sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - PGetStringLen("数量"), Chr(32))
                sThirdSpace = objSystemLogic.StrToLenStr("", iThirdLen - PGetStringLen("单价"), Chr(32))
                sFourthSpace = objSystemLogic.StrToLenStr("", iFourthLen - PGetStringLen("金额"), Chr(32))
                ' Unlike the other formats, the pads follow 数量 and 单价, so those headings sit at
                ' the left of their columns. The amount column is 30 - 10 - 7 - 7 = 6.
                PSetNameLineText = sFirstName & sFirstSpace & "数量" & sSecSpace & "单价" & sThirdSpace & sFourthSpace & "金额" & vbNewLine
                PSetNameLineText = PSetNameLineText & sTotalText & vbNewLine
        End Select
    End Function

    ''' <summary>
    ''' Sends sPrnText to the output chosen by iPrnID. The text is stored in the sPrintText field
    ''' first because the port path reads it from there. Device printing uses the sPrintName field,
    ''' which is refreshed from oPrintDocument only when iVerID is 110 and otherwise keeps its last
    ''' value.
    ''' </summary>
    Public Sub PPOSPrint(ByVal iPrnID As Integer, ByVal sPrnText As String)
        If SystemShare.SystemPara.iVerID = 110 Then
            sPrintName = oPrintDocument.PrinterSettings.PrinterName
        End If
        sPrintText = sPrnText
        Select Case iPrnID
            Case 1, 8
                PDevicePrint(sPrintText)
            Case 3
                PPrintByWindowsPage(sPrintText)
            Case 4
                ' Int(iVerID / 10) = 6 covers iVerID 60 to 69.
                If Int(SystemShare.SystemPara.iVerID / 10) = 6 Then
                    oPrintPreview.iFormatID = 1
                End If
                ' Case 4 does not pass sPrnText to the preview. It sets the format ID and
                ' oDSProduct, then calls Print on the preview's own document.
                oPrintPreview.oAuxAttDataSet = oDSProduct
                oPrintPreview.oPrintDocument.Print()
            Case 2, 5, 6, 7
                PPortPrint(PRetrivePort(iPrnID))
        End Select
    End Sub

    ''' <summary>
    ''' Works like PPOSPrint, but the printer name is always set: to the given name, or to
    ''' oPrintDocument's printer when the name is empty. Only iPrnID 1 goes to device printing here,
    ''' and 8 matches no case, so it prints nothing.
    ''' </summary>
    Public Sub PPOSPrint110(ByVal iPrnID As Integer, ByVal sPrnText As String, ByVal sCustomPrintName As String)

        If sCustomPrintName <> "" Then
            sPrintName = sCustomPrintName
        Else
            sPrintName = oPrintDocument.PrinterSettings.PrinterName
        End If
        Try

        Catch ex As Exception

        End Try
        sPrintText = sPrnText
        Select Case iPrnID
            Case 1
                PDevicePrint(sPrnText)
            Case 3
                PPrintByWindowsPage(sPrintText)
            Case 4
                If Int(SystemShare.SystemPara.iVerID / 10) = 6 Then
                    oPrintPreview.iFormatID = 1
                End If
                oPrintPreview.oAuxAttDataSet = oDSProduct
                oPrintPreview.oPrintDocument.Print()
            Case 2, 5, 6, 7
                PPortPrint(PRetrivePort(iPrnID))
        End Select
    End Sub

    ''' <summary>
    ''' Builds header text on a 30-column basis, then appends the column heading from
    ''' PSetNameLineText110, which resets iTotalLen and the other widths for iPrintType. Types 1, 2,
    ''' 4 and 5 add their own lines first, while type 3 and other values add none.
    ''' </summary>
    Public Function PSetPrintHeaderTxt110(ByVal iPrintType As Integer, ByVal iMachineID As Integer, ByVal iHandleID As Integer, ByVal sDate As String, ByVal sBillCode As String, _
ByVal sUseName As String, ByVal sUseNum As String, ByVal sTableNo As String, ByVal iDineMethod As Integer) As String
        Dim sSpace As String
        Dim sFronLine As String = ""
        Dim sFourLine As String = ""
        Dim sTotalLine As String
        Dim sTypeName As String = ""
        Dim sMiddleLine As String = ""
        iTotalLen = 30

        Select Case iPrintType
            Case 1
                sFronLine = sFronLine & vbNewLine

                sTypeName = sBillCode

                sFourLine = "机号:" & iMachineID
                ' The gap is 30 minus the lengths of the bill code and the machine text, minus 11.
                ' For bill code 0001 and machine 3, 30 - 4 - 4 - 11 = 11 spaces come before 流水号:.
                sSpace = objSystemLogic.StrToLenStr("", iTotalLen - sTypeName.Length - sFourLine.Length - 11, " ")
                sFronLine = sFronLine & " " & vbNewLine & sFourLine & sSpace & "流水号:" & sTypeName & vbNewLine
                ' The salesperson line shows the employee code looked up by iHandleID, padded so
                ' that the machine text ends the line.
                sTypeName = "营业员:" & PGetValueFromPosDataDS("TEmployee", "JID", "JEmpCode", iHandleID)
                sSpace = objSystemLogic.StrToLenStr("", iTotalLen - PGetStringLen(sTypeName) - PGetStringLen(sFourLine), " ")
                sTypeName = sTypeName & sSpace & sFourLine
                sFronLine = sFronLine & sTypeName & vbNewLine
                ' The machine text is appended once more with no line break, so the column heading
                ' follows on that same line.
                sFronLine = sFronLine & sFourLine
            Case 2
                ' The machine number and the table number are each placed between fixed control
                ' sequences in the text.
                sTypeName = "机号:" & Chr(29) & Chr(33) & "0" & Chr(3) & iMachineID & Chr(29) & Chr(33) & Chr(0)
                sFourLine = "人数:" & sUseNum & "  餐台号:" & Chr(29) & Chr(33) & "0" & Chr(3) & sTableNo & Chr(29) & Chr(33) & Chr(0)
                sMiddleLine = "消费方式:" & "  " & Chr(28) & Chr(33) & Chr(8)
                Select Case iDineMethod
                    Case 0
                        sMiddleLine = sMiddleLine & " 堂吃 "
                    Case 1
                        sMiddleLine = sMiddleLine & " 外送 "
                    Case 2
                        sMiddleLine = sMiddleLine & " 外卖 "
                    ' An unknown iDineMethod empties the dining text, but the trailing control
                    ' sequence is still appended.
                    Case Else
                        sMiddleLine = ""
                End Select
                sMiddleLine = sMiddleLine & Chr(28) & Chr(33) & Chr(0)
                sSpace = objSystemLogic.StrToLenStr("", iTotalLen - sTypeName.Length - sFourLine.Length - 11, " ")
                sTypeName = sTypeName & "  " & sMiddleLine & vbNewLine & sFourLine & vbNewLine & "打印时间:" & sDate & vbNewLine
                sFronLine = sFronLine & sTypeName
            Case 3

            Case 4
                ' Types 4 and 5 add a title line and then a line of padding. The bill code and
                ' machine number are used only to size that padding.
                sFronLine = sFronLine & "催菜单" & vbNewLine
                sTypeName = sBillCode
                sFourLine = "机号:" & iMachineID
                sSpace = objSystemLogic.StrToLenStr("", iTotalLen - sTypeName.Length - sFourLine.Length - 11, " ")
                sFronLine = sFronLine & sSpace & vbNewLine
            Case 5
                sFronLine = sFronLine & "退菜单" & vbNewLine
                sTypeName = sBillCode
                sFourLine = "机号:" & iMachineID
                sSpace = objSystemLogic.StrToLenStr("", iTotalLen - sTypeName.Length - sFourLine.Length - 11, " ")
                sFronLine = sFronLine & sSpace & vbNewLine
        End Select

        ' This also resets iTotalLen and the column width fields for iPrintType.
        sTotalLine = PSetNameLineText110(iPrintType)
        sFronLine = sFronLine & sTotalLine

        Return sFronLine


    End Function

    ''' <summary>
    ''' Formats one row. The row is copied into an emptied copy of its own table, so the formatting
    ''' calls get a one-row table with the same columns, and the source table is not passed on.
    ''' </summary>
    Public Function PSetPrintEachRowTxt110(ByVal oCurPrnRow As DataRow, ByVal iPrintFormatID As Integer, Optional ByVal bSuit As Boolean = False) As String
        Dim oCurPrnDT As DataTable
        Dim oCurPrnDR As DataRow
        Dim sText As String = ""
        oCurPrnDT = oCurPrnRow.Table.Copy
        oCurPrnDT.Clear()
        oCurPrnDR = oCurPrnDT.NewRow
        oCurPrnDR.ItemArray = oCurPrnRow.ItemArray
        oCurPrnDT.Rows.Add(oCurPrnDR)
        Select Case iPrintFormatID
            Case 1
                sText = PSetGridText(oCurPrnDT, iPrintFormatID, False)
            Case 2
                sText = sText & oCurPrnRow("JGoodsName")
                ' Format 2 prints the goods name cut to 25 by PCutStrByCharLen and the quantity as
                ' CInt, which rounds to a whole number (2.5 becomes 2). Each is placed inside
                ' fixed control sequences.
                sText = objSystemLogic.PCutStrByCharLen(sText, 25)
                sText = Chr(28) & Chr(33) & Chr(8) & sText & Chr(28) & Chr(33) & Chr(0) & "  " & Chr(27) & Chr(33) & Chr(17) & CInt(oCurPrnRow("JGridQty")) & Chr(27) & Chr(33) & Chr(0)

                ' A negative quantity ends without a line break.
                If oCurPrnRow("JGridQty") < 0 Then
                    sText = sText & ""
                Else
                    sText = sText & vbNewLine
                End If
                ' A non-empty JCookMethod adds a line with the method in parentheses.
                If oCurPrnRow("JCookMethod") <> "" Then
                    sText = sText & Chr(28) & Chr(33) & Chr(8) & "(" & oCurPrnRow("JCookMethod") & ")" & Chr(28) & Chr(33) & Chr(0) & vbNewLine
                End If

            Case 3
                sText = PSetGridText(oCurPrnDT, iPrintFormatID, False)
            Case 4
                sText = PSetGridText(oCurPrnDT, iPrintFormatID, False)
            Case 5
                sText = PSetGridText(oCurPrnDT, iPrintFormatID, False)
            ' Every other format ID, like 1, 3, 4 and 5, goes to PSetGridText with the format ID
            ' and False.
            Case Else
                sText = PSetGridText(oCurPrnDT, iPrintFormatID, False)
        End Select

        Return sText
    End Function

    ''' <summary>
    ''' Sets the width fields for the header and returns the heading plus a dash rule. Type 5 and
    ''' unlisted types return "" and leave the widths as they were.
    ''' </summary>
    Private Function PSetNameLineText110(ByVal iPrintType As Integer) As String
        Dim sFirstName As String
        Dim sNameLine As String = ""
        Select Case iPrintType
            Case 1
                iTotalLen = 40
                iFirstLen = 16
                iSecLen = 6
                iThirdLen = 8
                iFourthLen = iTotalLen - iFirstLen - iSecLen - iThirdLen
                sFirstName = "名称"
                sTotalText = objSystemLogic.StrToLenStr("", iTotalLen, "-")
                sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - PGetStringLen(sFirstName), Chr(32))
                sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - PGetStringLen("数量"), Chr(32))
                sThirdSpace = objSystemLogic.StrToLenStr("", iThirdLen - PGetStringLen("单价"), Chr(32))
                sFourthSpace = objSystemLogic.StrToLenStr("", iFourthLen - PGetStringLen("金额"), Chr(32))
                sNameLine = sFirstName & sFirstSpace & sSecSpace & "数量" & sThirdSpace & "单价" & sFourthSpace & "金额" & vbNewLine
                sNameLine = sNameLine & sTotalText & vbNewLine
            ' Types 2 and 4 use 30 columns with widths 16, 6 and 8, so 30 - 16 - 6 - 8 leaves
            ' iFourthLen at 0. The quantity pad is reused as the gap before 做法.
            Case 2, 4
                iTotalLen = 30
                iFirstLen = 16
                iSecLen = 6
                iThirdLen = 8
                iFourthLen = iTotalLen - iFirstLen - iSecLen - iThirdLen
                sFirstName = "名称"
                sTotalText = objSystemLogic.StrToLenStr("", iTotalLen, "-")
                sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - PGetStringLen(sFirstName), Chr(32))
                sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - PGetStringLen("数量"), Chr(32))
                sNameLine = sFirstName & sFirstSpace & sSecSpace & "数量" & sSecSpace & "做法" & vbNewLine
                sNameLine = sNameLine & sTotalText & vbNewLine
            Case 5

        End Select
        Return sNameLine
    End Function

    ''' <summary>
    ''' Sends the sPrintText field to one or two ports. An ID above 99 names two ports by its
    ''' digits: 115 gives 115 Mod 10 = 5 and Int(15 / 10) = 1, so ports 5 and 1. Any failure shows
    ''' message 60144, and a failure on the first port does not stop the send to the second.
    ''' </summary>
    Private Sub PPortPrint(ByVal iPortID As Integer)
        Try
            If iPortID > 99 Then
                ' The copy is taken before the first send, and it is what the second port
                ' receives.
                Dim sPrnText2 As String = String.Copy(sPrintText)
                If PortPrint(sPrintText, iPortID Mod 10) < 0 Then
                    objmsg.PMsgIDFromXml(60144)
                End If
                If PortPrint(sPrnText2, Int((iPortID Mod 100) / 10)) < 0 Then
                    objmsg.PMsgIDFromXml(60144)
                    Exit Sub
                End If
            Else
                If PortPrint(sPrintText, iPortID) < 0 Then
                    objmsg.PMsgIDFromXml(60144)
                End If
            End If
        Catch ex As Exception
            objmsg.PMsgIDFromXml(60144)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the text as one RAW job through the Win32 spooler calls to the printer named by the
    ''' sPrintName field. Nothing is sent when PStringToByte returns Nothing, and nothing is printed
    ''' when OpenPrinterW fails. The bytes are copied to unmanaged memory for WritePrinter, and
    ''' EndDocPrinter runs only after StartDocPrinterW succeeds. An exception shows message 60143.
    ''' </summary>
    Public Sub PDevicePrint(ByVal sPrintText As String)
        Dim buf() As Byte
        Dim lpcWritten As New Int32
        Dim hPrinter As New IntPtr
        Dim di As New DOCINFOW
        Dim pBytes As IntPtr
        Dim dwCount As Int32

        buf = objSystemLogic.PStringToByte(sPrintText)

        If buf Is Nothing Then Exit Sub
        dwCount = buf.Length
        Try
            di.pDocName = "My Visual Basic .NET RAW Document"
            di.pDataType = "RAW"
            pBytes = Marshal.AllocCoTaskMem(dwCount)
            Marshal.Copy(buf, 0, pBytes, dwCount)

            If OpenPrinterW(sPrintName, hPrinter, 0) <> 0 Then
                If StartDocPrinterW(hPrinter, 1, di) Then
                    WritePrinter(hPrinter, pBytes, dwCount, lpcWritten)
                    EndDocPrinter(hPrinter)
                End If
                ClosePrinter(hPrinter)

            End If
            Marshal.FreeCoTaskMem(pBytes)

        Catch ex As Exception
            objmsg.PMsgIDFromXml(60143)

        End Try
    End Sub


    ''' <summary>
    ''' Hands the text to oStrPrint and prints its document. Errors show message 60143.
    ''' </summary>
    Private Sub PPrintByWindowsPage(ByVal sPrintText As String)
        Try
            oStrPrint.sString = sPrintText
            oStrPrint.oPrintDocument.Print()

        Catch ex As Exception
            objmsg.PMsgIDFromXml(60143)
        End Try
    End Sub

    ''' <summary>
    ''' iPOSCashID 0 does nothing, and 1 starts the program named by sCashName from the application
    ''' startup folder. Other values send a fixed byte sequence through the printer path chosen by
    ''' iPOSPrnID.
    ''' </summary>
    Public Sub POpenCashBox()
        Dim buf() As Byte
        Dim iPrnID As Integer
        Dim myASCII As New ASCIIEncoding
        Dim p As ProcessStartInfo = Nothing


        '发送打开钱箱的命令
        buf = New Byte() {27, Asc("p"), 0, &H32, &H96}

        Try
            Select Case ClientPara.iPOSCashID
                Case 0

                Case 1 '首先自定义来打开
                    p = New ProcessStartInfo(ClientPara.sCashName)
                    p.WindowStyle = ProcessWindowStyle.Hidden
                    Process.Start(Application.StartupPath & "\" & ClientPara.sCashName)

                Case Else '自动寻找打开方式
                    Select Case ClientPara.iPOSPrnID

                        Case 1, 3, 4, 8 '设备打印
                            ' Printer IDs 1, 3, 4 and 8 all take the sequence through
                            ' PDevicePrint.
                            PDevicePrint(myASCII.GetString(buf))
                        Case 2, 5, 6, 7
                            sPrintText = myASCII.GetString(buf)
                            iPrnID = PRetrivePort(ClientPara.iPOSPrnID)
                            ' A single port under 10 is passed with 10 added, so 5 becomes 15.
                            ' Port 115 is passed as it is and so goes to ports 5 and 1.
                            If iPrnID < 10 Then
                                PPortPrint(iPrnID + 10)
                            Else
                                PPortPrint(iPrnID)
                            End If
                    End Select

            End Select

        Catch ex As Exception
            MessageBox.Show(p.FileName & ex.ToString)
            objmsg.PMsgIDFromXml(60146)
        End Try
    End Sub

    ''' <summary>
    ''' Sets sPrintName from the argument or from the default printer, then sends a fixed byte
    ''' sequence chosen by iCutType through PDevicePrint. Type 2 and unlisted types send nothing,
    ''' and iPOSPrnID is not consulted.
    ''' </summary>
    Public Sub PCutPaper110(ByVal iCutType As Integer, Optional ByVal sComusePrintName As String = "")
        Dim buf() As Byte
        If sComusePrintName = "" Then
            sPrintName = oPrintDocument.PrinterSettings.PrinterName
        Else
            sPrintName = sComusePrintName
        End If
        Dim myASCII As New ASCIIEncoding
        buf = Nothing
        Select Case iCutType
            Case 0
                buf = New Byte() {&H1D, &H56, &H1, &H1B, &H69}
                PDevicePrint(myASCII.GetString(buf))

            Case 1
                buf = New Byte() {&H1D, &H56, &H1, &H31, &H1B, &H69}
                PDevicePrint(myASCII.GetString(buf))
            Case 2

            Case 3
                buf = New Byte() {&H1B, &H45, &H1}
                PDevicePrint(myASCII.GetString(buf))
            Case 4
                buf = New Byte() {&H1B, &H45, &H0}
                PDevicePrint(myASCII.GetString(buf))
        End Select
    End Sub

    ''' <summary>
    ''' iCutPaper 0 exits, and 1 or 2 picks the sequence. iPOSPrnID 1 sends it through PDevicePrint,
    ''' and 2, 5, 6 and 7 send it through the ports. Other printer IDs send nothing.
    ''' </summary>
    Public Sub PCutPaper()
        Dim buf() As Byte
        If ClientPara.iCutPaper = 0 Then Exit Sub
        Dim myASCII As New ASCIIEncoding
        buf = Nothing
        Select Case ClientPara.iCutPaper
            Case 1
                buf = New Byte() {&H1D, &H56, &H1, &H1B, &H69}
            Case 2
                buf = New Byte() {&H1D, &H56, &H1, &H31, &H1B, &H69}
        End Select

        Select Case ClientPara.iPOSPrnID
            Case 1
                PDevicePrint(myASCII.GetString(buf))
            Case 2, 5, 6, 7

                ' The port path reads the sPrintText field, so it is set before PPortPrint is
                ' called.
                sPrintText = myASCII.GetString(buf)
                PPortPrint(PRetrivePort(ClientPara.iPOSPrnID))
        End Select
    End Sub

    ''' <summary>
    ''' Runs only when iCutPaper is 1 and sends its fixed sequence by the same printer paths as
    ''' PCutPaper.
    ''' </summary>
    Public Sub PCutPaperLast()
        If ClientPara.iCutPaper <> 1 Then Exit Sub

        Dim buf() As Byte
        Dim myASCII As New ASCIIEncoding
        buf = New Byte() {&H15, &H73}
        Select Case ClientPara.iPOSPrnID
            Case 1
                PDevicePrint(myASCII.GetString(buf))
            Case 2, 5, 6, 7

                sPrintText = myASCII.GetString(buf)
                PPortPrint(PRetrivePort(ClientPara.iPOSPrnID))
        End Select

    End Sub

    ''' <summary>
    ''' Maps a printer ID to a port ID for PPortPrint: 2 to 1, 5 to 5, 6 to 6, and 7 to 115, which
    ''' PPortPrint splits into ports 5 and 1. Any other ID returns 0, the function's default value.
    ''' </summary>
    Private Function PRetrivePort(ByVal iPrnID As Integer) As Integer
        Select Case iPrnID
            Case 2
                PRetrivePort = 1
            Case 5
                PRetrivePort = 5
            Case 6
                PRetrivePort = 6
            Case 7
                PRetrivePort = 115
            Case Else

        End Select
    End Function

    ''' <summary>
    ''' Sends start-up text to the customer display chosen by iPOSCutomDispID. Unlisted IDs send
    ''' nothing, and any exception shows message 60218.
    ''' </summary>
    Public Sub PSetDispRate()
        Dim sDispText As String
        Try
            Select Case ClientPara.iPOSCutomDispID
                Case 1
                    ' Type 1 opens the port at 2400 itself and stops if that fails, then sends
                    ' directly with com_send.
                    If com_init(ClientPara.iComID, 2400) = False Then Exit Sub
                    sDispText = Chr(27) & "@"
                    PCom_sendByDIYLED8(sDispText)
                Case 2
                    sDispText = Chr(27) & "@"
                    PCustomerDisp(sDispText, ClientPara.iComID)
                    sDispText = Chr(27) & "QA    欢迎光临" & Chr(13)
                    PCustomerDisp(sDispText, ClientPara.iComID)
                Case 9
                    PIniDisp()
                Case 10
                    sDispText = Chr(27) & "@"
                    PCustomerDisp(sDispText, ClientPara.iComID)
                    sDispText = Chr(27) & "QA0.00" & Chr(13)
                    PCustomerDisp(sDispText, ClientPara.iComID)
                Case 11, 14 'IMG6
                    sDispText = Chr(22) & "B0"
                    PCustomerDisp(sDispText, ClientPara.iComID)
                    sDispText = Chr(27) & "@"
                    PCustomerDisp(sDispText, ClientPara.iComID)
                    sDispText = Chr(27) & "l" & Chr(7) & Chr(1) & "Welcome"
                    PCustomerDisp(sDispText, ClientPara.iComID)
                Case 12
                    ' Type 12 opens port 1 at 2400 whatever iComID is, and it does not check the
                    ' result.
                    com_init(1, 2400)
                    sDispText = Chr(27) & "QA0.00" & Chr(13)
                    com_send(sDispText, Len(sDispText))
                Case 13 'IMG7
                    sDispText = Chr(22) & "B0"
                    PCustomerDisp(sDispText, ClientPara.iComID)
                    sDispText = Chr(27) & "@"
                    PCustomerDisp(sDispText, ClientPara.iComID)
                    sDispText = "欢迎光临"
                    PCustomerDisp(sDispText, ClientPara.iComID)
            End Select
        Catch ex As Exception
            objmsg.PMsgIDFromXml(60218)
        End Try

    End Sub

    ''' <summary>
    ''' Sends the reset text through PCustomerDisp2400, and any exception is ignored.
    ''' </summary>
    Private Sub PIniDisp()
        Try
            Dim sDispText As String = Chr(27) & "@"
            PCustomerDisp2400(sDispText, ClientPara.iComID)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sends the whole string with its Len as the count.
    ''' </summary>
    Private Sub PCom_sendByDIYLED8(ByVal sComTxt As String)
        com_send(sComTxt, Len(sComTxt))
    End Sub

#End Region

End Class
