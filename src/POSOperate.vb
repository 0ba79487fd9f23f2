' Builds receipt text for a point-of-sale bill from a user-defined print template. The template is
' picked by the bill's JGridType and, for iVerID 10, its JSaleType. Each template line is plain
' text, [title] placeholders or a {...} section that stands for the item grid. Placeholders are
' filled from the bill's first row, lookups by ID, grid totals, the current user and the public
' fields below, which the caller must set before rendering. PSetPrintTextByCustom renders the
' whole receipt, PSetPrintTextByHeader only the lines above the first {...} line, and
' PSetPrintTextByBody only the grid text for one DataRow.
Imports System.IO
Imports ClientDataManage.ClientPara
Imports ClientDataManage
Imports SystemShare
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1TrueDBGrid

Partial Public Class POSOperate

    Dim ClientPara As ClientDataManage.ClientPara

    ''' <summary>
    ''' These public fields are only read here, by the [卡余额], [记账单位], [会员积分] and [仓库] placeholders,
    ''' so whatever they hold at call time is printed, including a value left over from an earlier
    ''' bill.
    ''' </summary>
    Public sCardBalanceTxt As String
    Public sCurClientName As String
    Public sMemCardIntegral As String
    Public sStock As String
    ''' <summary>
    ''' Printed unformatted through CStr by the [挂账客户余额] placeholder, so it shows whatever decimal
    ''' places the value carries.
    ''' </summary>
    Public dClientBlancAmt As Decimal

#Region "消费("
    '********************************************************************************************************************
    '* 消费(
    '********************************************************************************************************************
    '2.PSetPrintText(设置打印文本
    Public Function PSetPrintTextByCustom(ByVal MyGridDT As DataTable, ByVal MyBillDT As DataTable, ByVal MyCollectDT As DataTable, _
                            ByVal sBillCode As String, ByVal dCollectText As Decimal, ByVal sJCustomBillCode As String, ByVal dChangeAmt As Decimal) As String
        ' Renders the full receipt: blank template lines are kept, the first {...} line becomes
        ' the item grid via PGetGridPrnTxtByCustom, and every other line has its [title]
        ' placeholders replaced. sBottomText and iBottomTextLen are found once for the whole
        ' template and then handed to the grid renderer.
        Dim sBottomText As String
        Dim iBottomTextLen As Integer
        ' The result starts as Nothing and grows by concatenation; VB treats Nothing as an empty
        ' string there, so a template with no lines returns Nothing unless iVerID is 10.
        PSetPrintTextByCustom = Nothing

        ' Guards the grid output so it is inserted only once, even when the template has several
        ' {...} lines.
        Dim IsGridTypePrinted As Boolean = False

        Dim sCustomPrnTxt As String

        sCustomPrnTxt = Nothing

        ' Template choice: 3001 with iVerID 10 and JSaleType 1 uses template 3, any other 3001
        ' uses template 1, and 3002 (refund) uses template 2.
        If MyBillDT.Rows(0).Item("JGridType") = 3001 Then
            If SystemPara.iVerID = 10 Then '大排档版
                If MyBillDT.Rows(0).Item("JSaleType") = 1 Then  '直营版
                    sCustomPrnTxt = sCustomPrnTxt3
                    iBottomTextLen = iCustomPrnTxtLen3
                Else
                    sCustomPrnTxt = sCustomPrnTxt1
                    iBottomTextLen = iCustomPrnTxtLen1
                End If
            Else
                sCustomPrnTxt = sCustomPrnTxt1
                iBottomTextLen = iCustomPrnTxtLen1
            End If
        ElseIf MyBillDT.Rows(0).Item("JGridType") = 3002 Then ' 退款单
            sCustomPrnTxt = sCustomPrnTxt2
            iBottomTextLen = iCustomPrnTxtLen2
        End If

        '循环取出的一行行比较自定义的样式, 如有匹配的, 就按自定义显示, 否则按系统默认的显示
        sBottomText = PGetStrLineByAppoint(sCustomPrnTxt, "{", "}")

        ' The StringReader constructor throws ArgumentNullException on Nothing, so the bill must
        ' have JGridType 3001 or 3002.
        Dim strRead As New StringReader(sCustomPrnTxt)
        Dim str As String
        While strRead.Peek <> -1
            str = strRead.ReadLine()

            ' An empty template line is kept as a bare line break, which preserves vertical
            ' spacing on the receipt.
            If str = "" Then
                PSetPrintTextByCustom = PSetPrintTextByCustom + str + vbCrLf
            Else
                Dim sRegistStr As String
                Dim sSourStr As String

                sSourStr = String.Copy(str)
                sRegistStr = PGetStrLineByAppoint(sSourStr, "{", "}")
                ' A line with a {...} section is never printed as text; it only marks the place
                ' where the grid goes.
                If sRegistStr.Length > 0 Then '有匹配字符, 则不显示
                    If Not IsGridTypePrinted Then

                        ' The grid is inserted at the first {...} line. No line break is added
                        ' here, and any later {...} lines are skipped by Continue While.
                        PSetPrintTextByCustom = PSetPrintTextByCustom + PGetGridPrnTxtByCustom(MyGridDT, sBottomText, iBottomTextLen, MyBillDT.Rows(0).Item("JHandleID"))
                        IsGridTypePrinted = True
                    End If

                    Continue While
                Else
                    '未找着要替换的对象， 则说明字符串为显示的静态字符串
                End If

                ' Consumes the line from left to right, one "[...]" pair per pass, appending the
                ' text before the bracket plus the placeholder's value. Example: "No:[流水号] Tel"
                ' gives "No:" plus sBillCode on the first pass and " Tel" on the second.
                Do While sSourStr.Length > 0
                    Dim iLineBegin, iLineEnd As Integer
                    Dim sCurrentStr As String
                    sCurrentStr = Nothing
                    iLineBegin = sSourStr.IndexOf("[")
                    iLineEnd = sSourStr.IndexOf("]")
                    ' Both brackets must be present. If a "[" has no "]", or the reverse, the rest
                    ' of the line is copied literally by the Else branch and the loop ends.
                    If iLineBegin >= 0 And iLineEnd >= 0 Then
                        If iLineBegin < iLineEnd Then
                            Dim sCurrentTitle As String
                            ' Mid is 1-based, so iLineBegin + 2 is the first character after "[".
                            ' For "No:[流水号]" the brackets are at 3 and 7, and Mid(s, 5, 3) yields
                            ' "流水号".
                            sCurrentTitle = Mid(sSourStr, iLineBegin + 2, iLineEnd - iLineBegin - 1)

                            ' A title that matches no Case leaves sCurrentStr as Nothing, so only
                            ' the text before the bracket is printed and the placeholder
                            ' disappears.
                            Select Case sCurrentTitle
                                Case "机号"
                                    sCurrentStr = MyBillDT.Rows(0).Item("JMachineID")
                                Case "流水号"
                                    sCurrentStr = sBillCode
                                Case "自定义流水号"
                                    sCurrentStr = sJCustomBillCode

                                Case "会员卡"
                                    ' The member card number is looked up by JCustomID and then
                                    ' masked by PGetCarNo.
                                    sCurrentStr = PGetCarNo(PGetValueFromPosDataDS("VMemberCard", "JID", "JEmpCode", MyBillDT.Rows(0).Item("JCustomID")))

                                Case "会员姓名"
                                    sCurrentStr = PGetValueFromPosDataDS("VMemberCard", "JID", "JEmpName", MyBillDT.Rows(0).Item("JCustomID"))

                                Case "营业员"
                                    sCurrentStr = PGetValueFromPosDataDS("TEmployee", "JID", "JEmpCode", MyBillDT.Rows(0).Item("JHandleID"))
                                    ' Employee code and name are joined with no separator between
                                    ' them.
                                    sCurrentStr = sCurrentStr & PGetValueFromPosDataDS("TEmployee", "JID", "JEmpName", MyBillDT.Rows(0).Item("JHandleID"))

                                Case "客户"
                                    sCurrentStr = PGetValueFromPosDataDS("VPosClient", "JID", "JSupClientCode", MyBillDT.Rows(0).Item("JSupClientID"))

                                Case "客户姓名"
                                    sCurrentStr = PGetValueFromPosDataDS("VPosClient", "JID", "JSupClientName", MyBillDT.Rows(0).Item("JSupClientID"))

                                Case "收款员"
                                    sCurrentStr = ClientDataManage.ClientPara.sUserCode

                                Case "收款员姓名"
                                    sCurrentStr = ClientDataManage.ClientPara.sUserName

                                Case "餐台"
                                    sCurrentStr = MyBillDT.Rows(0).Item("JTableNo").ToString

                                Case "消费方式"
                                    ' The stored value is compared as text against 0, 1 and 2. Any
                                    ' other value leaves sCurrentStr as Nothing, so nothing is
                                    ' printed for it.
                                    Select Case MyBillDT.Rows(0).Item("JDineMethod").ToString
                                        Case 0
                                            sCurrentStr = "堂吃"
                                        Case 1
                                            sCurrentStr = "外送"
                                        Case 2
                                            sCurrentStr = "外卖"
                                    End Select

                                Case "人数"
                                    sCurrentStr = MyBillDT.Rows(0).Item("JPersonCount").ToString

                                Case "日期"
                                    sCurrentStr = MyBillDT.Rows(0).Item("JBillDate").ToString

                                Case "备注"
                                    sCurrentStr = MyBillDT.Rows(0).Item("JMemo").ToString

                                Case "税额小计"
                                    ' The text before the bracket is passed to PGetTaxAmt rather
                                    ' than prepended, and GoTo skips the usual prefix step. The
                                    ' returned string is therefore appended exactly as PGetTaxAmt
                                    ' builds it.
                                    sCurrentStr = PGetTaxAmt(MyGridDT, Mid(sSourStr, 1, iLineBegin))
                                    GoTo AppendText

                                Case "应收金额"
                                    sCurrentStr = Format(MyBillDT.Rows(0).Item("JReceivableAmt"), "####0.00")
                                Case "实收金额"
                                    ' Line breaks are removed from the settlement text so that it
                                    ' stays on this template line.
                                    sCurrentStr = Replace(PGetSettText(dCollectText, MyCollectDT, False, MyBillDT.Rows(0).Item("JBillAmt")), vbCrLf, "")

                                Case "数量合计"

                                    Dim decGridAmtSum As Decimal
                                    Dim rowGrid As DataRow

                                    ' Adds up JGridQty over all grid rows and skips DBNull. Rows
                                    ' of 1, 2.5 and a null give 3.5, which the N2 round trip
                                    ' through a string prints with two decimal places.
                                    decGridAmtSum = 0
                                    For Each rowGrid In MyGridDT.Rows
                                        If rowGrid.Item("JGridQty") Is System.DBNull.Value Then
                                        Else
                                            decGridAmtSum = decGridAmtSum + rowGrid.Item("JGridQty")
                                        End If
                                    Next
                                    decGridAmtSum = Format(decGridAmtSum, "N2")
                                    sCurrentStr = decGridAmtSum.ToString


                                ' A bill with a positive JSupClientID prints "0.0" for change; any
                                ' other bill prints dChangeAmt, so 12.5 prints as "12.50".
                                Case "找零"
                                    '会员卡号大于0表示,该单的付款非理方式为卡扣! 应不允许体现找零信息
                                    If (MyBillDT.Rows(0).Item("JSupClientID") > 0) Then
                                        sCurrentStr = "0.0"
                                    Else
                                        sCurrentStr = Format(dChangeAmt, "####0.00")
                                    End If

                                Case "挂账客户余额"
                                    sCurrentStr = CStr(dClientBlancAmt)

                                Case "储值卡/信用卡", "储值卡号"
                                    ' Passes the title's length from PGetStringLen along with the
                                    ' collection table to PGetSaveCardNo.
                                    sCurrentStr = PGetSaveCardNo(MyCollectDT, PGetStringLen(sCurrentTitle))
                                Case "团购号"
                                    If MyBillDT.Rows.Count > 0 Then
                                        sCurrentStr = MyBillDT.Rows(0).Item("JTeamCode")
                                    End If

                                Case "记账单位"
                                    sCurrentStr = sCurClientName

                                Case "会员积分"
                                    If MyBillDT.Rows.Count > 0 Then
                                        ' The points text is printed only for a bill with a
                                        ' positive JCustomID; otherwise only the prefix appears.
                                        If MyBillDT.Rows(0).Item("JCustomID") > 0 Then
                                            sCurrentStr = sMemCardIntegral
                                        End If
                                    End If

                                Case "会员地址"
                                    sCurrentStr = PGetValueFromPosDataDS("VMemberCard", "JID", "JCustomAddress", MyBillDT.Rows(0).Item("JCustomID"))

                                Case "会员电话"
                                    sCurrentStr = PGetValueFromPosDataDS("VMemberCard", "JID", "JMobileNumber", MyBillDT.Rows(0).Item("JCustomID"))

                                Case "提货方式"
                                    sCurrentStr = MyBillDT.Rows(0).Item("JTakeMethod").ToString

                                Case "仓库"
                                    sCurrentStr = sStock
                                Case "折前金额合计"
                                    sCurrentStr = Format(PGetAmt(MyGridDT), "####0.00")

                                Case "折后金额合计"
                                    sCurrentStr = Format(MyBillDT.Rows(0).Item("JReceivableAmt"), "####0.00")

                                Case "收款"
                                    If SystemPara.iVerID = 10 Then '大排档版
                                        Dim decPaySum As Decimal
                                        decPaySum = PGetCashPay(MyGridDT)
                                        ' For iVerID 10 the settlement text is followed by
                                        ' JBillAmt minus PGetCashPay(MyGridDT). A bill of 100 with
                                        ' 30 returned by PGetCashPay appends "70.00".
                                        sCurrentStr = PGetSettText(dCollectText, MyCollectDT, False, 0) + Format((MyBillDT.Rows(0).Item("JBillAmt") - decPaySum), "####0.00")
                                    Else
                                        sCurrentStr = PGetSettText(dCollectText, MyCollectDT, False, 0)  '收  款
                                    End If
                                Case "卡余额"
                                    sCurrentStr = sCardBalanceTxt

                                Case "折前金额"
                                    sCurrentStr = Format(PGetAmt(MyGridDT), "####0.00")

                                Case "折扣金额"
                                    sCurrentStr = Format(PGetDiscAmt(MyGridDT), "####0.00")
                                Case "餐台号"
                                    sCurrentStr = MyBillDT.Rows(0).Item("JTableNo")

                            End Select
                            ' The literal text before "[" is kept ahead of the substituted value.
                            sCurrentStr = Mid(sSourStr, 1, iLineBegin) + sCurrentStr
                        Else
                            ' A "]" that comes before any "[" is literal text, so everything up to
                            ' and including it is copied. "a]b[c]" prints "a]" on this pass and
                            ' handles "b[c]" on the next.
                            sCurrentStr = Mid(sSourStr, 1, iLineEnd + 1)
                        End If
                    Else
                        '无"["
                        sCurrentStr = sSourStr
                    End If
' Reached normally and also by the GoTo from the tax case, so both paths append and advance the
' same way.
AppendText:
                    PSetPrintTextByCustom = PSetPrintTextByCustom + sCurrentStr

                    ' Advances past the first "]". If there is no "[" or no "]", the line is
                    ' finished, which stops the loop.
                    If iLineBegin >= 0 Then
                        If sSourStr.Length > iLineEnd And iLineEnd >= 0 Then
                            ' Mid from iLineEnd + 2 is the 1-based position just after "]"; when
                            ' "]" is the last character, this gives an empty string and the loop
                            ' ends.
                            sSourStr = Mid(sSourStr, iLineEnd + 2)
                        Else
                            sSourStr = ""
                        End If
                    Else
                        sSourStr = ""
                    End If
                Loop

                ' Every rendered non-grid line ends with CRLF, including lines whose placeholders
                ' all came out empty.
                PSetPrintTextByCustom = PSetPrintTextByCustom + vbCrLf
            End If
        End While

        strRead.Close()

        ' For iVerID 10 five extra line breaks are appended after the whole receipt.
        If SystemPara.iVerID = 10 Then '大排档版 打印横版小票缩小空行
            PSetPrintTextByCustom = PSetPrintTextByCustom + vbCrLf
            PSetPrintTextByCustom = PSetPrintTextByCustom + vbCrLf
            PSetPrintTextByCustom = PSetPrintTextByCustom + vbCrLf
            PSetPrintTextByCustom = PSetPrintTextByCustom + vbCrLf
            PSetPrintTextByCustom = PSetPrintTextByCustom + vbCrLf
        End If
    End Function


    ''' <summary>
    ''' Renders only the part of the template above the grid, using the same placeholder rules as
    ''' PSetPrintTextByCustom but fewer titles. Totals, change and payment titles are not handled
    ''' here and print only their prefix text.
    ''' </summary>
    Public Function PSetPrintTextByHeader(ByVal MyBillDT As DataTable, ByVal sBillCode As String, _
                            ByVal sJCustomBillCode As String) As String
        Dim sBottomText As String
        Dim iBottomTextLen As Integer
        PSetPrintTextByHeader = Nothing

        Dim sCustomPrnTxt As String

        sCustomPrnTxt = Nothing

        If MyBillDT.Rows(0).Item("JGridType") = 3001 Then
            If SystemPara.iVerID = 10 Then '大排档版
                If MyBillDT.Rows(0).Item("JSaleType") = 1 Then  '直营版
                    sCustomPrnTxt = sCustomPrnTxt3
                    iBottomTextLen = iCustomPrnTxtLen3
                Else
                    sCustomPrnTxt = sCustomPrnTxt1
                    iBottomTextLen = iCustomPrnTxtLen1
                End If
            Else
                sCustomPrnTxt = sCustomPrnTxt1
                iBottomTextLen = iCustomPrnTxtLen1
            End If
        ElseIf MyBillDT.Rows(0).Item("JGridType") = 3002 Then ' 退款单
            sCustomPrnTxt = sCustomPrnTxt2
            iBottomTextLen = iCustomPrnTxtLen2
        End If

        '循环取出的一行行比较自定义的样式, 如有匹配的, 就按自定义显示, 否则按系统默认的显示
        sBottomText = PGetStrLineByAppoint(sCustomPrnTxt, "{", "}")

        Dim strRead As New StringReader(sCustomPrnTxt)
        Dim str As String
        While strRead.Peek <> -1
            str = strRead.ReadLine()

            If str = "" Then
                PSetPrintTextByHeader = PSetPrintTextByHeader + str + vbCrLf
            Else
                Dim sRegistStr As String
                Dim sSourStr As String

                sSourStr = String.Copy(str)
                sRegistStr = PGetStrLineByAppoint(sSourStr, "{", "}")
                ' On the first {...} line the text built so far is returned at once, so nothing
                ' below the grid is rendered and the iVerID 10 trailing breaks are not added.
                If sRegistStr.Length > 0 Then '有匹配字符, 则不显示

                    Return PSetPrintTextByHeader
                Else
                    '未找着要替换的对象， 则说明字符串为显示的静态字符串
                End If

                ' Same left-to-right bracket scan as in PSetPrintTextByCustom, without the
                ' tax-subtotal jump.
                Do While sSourStr.Length > 0
                    Dim iLineBegin, iLineEnd As Integer
                    Dim sCurrentStr As String
                    sCurrentStr = Nothing
                    iLineBegin = sSourStr.IndexOf("[")
                    iLineEnd = sSourStr.IndexOf("]")
                    If iLineBegin >= 0 And iLineEnd >= 0 Then
                        If iLineBegin < iLineEnd Then
                            Dim sCurrentTitle As String
                            sCurrentTitle = Mid(sSourStr, iLineBegin + 2, iLineEnd - iLineBegin - 1)

                            ' Titles not listed here leave sCurrentStr as Nothing, so only the
                            ' text before the bracket is printed.
                            Select Case sCurrentTitle

                                Case "机号"
                                    sCurrentStr = MyBillDT.Rows(0).Item("JMachineID")
                                Case "流水号"
                                    sCurrentStr = sBillCode
                                Case "自定义流水号"
                                    sCurrentStr = sJCustomBillCode

                                Case "会员卡"
                                    sCurrentStr = PGetCarNo(PGetValueFromPosDataDS("VMemberCard", "JID", "JEmpCode", MyBillDT.Rows(0).Item("JCustomID")))

                                Case "会员姓名"
                                    sCurrentStr = PGetValueFromPosDataDS("VMemberCard", "JID", "JEmpName", MyBillDT.Rows(0).Item("JCustomID"))

                                Case "营业员"
                                    sCurrentStr = PGetValueFromPosDataDS("TEmployee", "JID", "JEmpCode", MyBillDT.Rows(0).Item("JHandleID"))
                                    sCurrentStr = sCurrentStr & PGetValueFromPosDataDS("TEmployee", "JID", "JEmpName", MyBillDT.Rows(0).Item("JHandleID"))

                                Case "客户"
                                    sCurrentStr = PGetValueFromPosDataDS("VPosClient", "JID", "JSupClientCode", MyBillDT.Rows(0).Item("JSupClientID"))

                                Case "客户姓名"
                                    sCurrentStr = PGetValueFromPosDataDS("VPosClient", "JID", "JSupClientName", MyBillDT.Rows(0).Item("JSupClientID"))


                                Case "收款员"
                                    sCurrentStr = ClientDataManage.ClientPara.sUserCode

                                Case "收款员姓名"
                                    sCurrentStr = ClientDataManage.ClientPara.sUserName

                                Case "餐台"
                                    sCurrentStr = MyBillDT.Rows(0).Item("JTableNo").ToString

                                Case "消费方式"
                                    Select Case MyBillDT.Rows(0).Item("JDineMethod").ToString
                                        Case 0
                                            sCurrentStr = "堂吃"
                                        Case 1
                                            sCurrentStr = "外送"
                                        Case 2
                                            sCurrentStr = "外卖"
                                    End Select

                                Case "人数"
                                    sCurrentStr = MyBillDT.Rows(0).Item("JPersonCount").ToString

                                Case "日期"
                                    sCurrentStr = MyBillDT.Rows(0).Item("JBillDate").ToString

                                Case "备注"
                                    sCurrentStr = MyBillDT.Rows(0).Item("JMemo").ToString

                                Case "团购号"
                                    If MyBillDT.Rows.Count > 0 Then
                                        sCurrentStr = MyBillDT.Rows(0).Item("JTeamCode")
                                    End If

                                Case "记账单位"
                                    sCurrentStr = sCurClientName

                                Case "会员积分"
                                    If MyBillDT.Rows.Count > 0 Then
                                        If MyBillDT.Rows(0).Item("JCustomID") > 0 Then
                                            sCurrentStr = sMemCardIntegral
                                        End If
                                    End If

                                Case "提货方式"
                                    sCurrentStr = MyBillDT.Rows(0).Item("JTakeMethod").ToString

                                Case "仓库"
                                    sCurrentStr = sStock

                                Case "折后金额合计"
                                    sCurrentStr = Format(MyBillDT.Rows(0).Item("JReceivableAmt"), "####0.00")

                                Case "卡余额"
                                    sCurrentStr = sCardBalanceTxt

                            End Select
                            sCurrentStr = Mid(sSourStr, 1, iLineBegin) + sCurrentStr
                        Else
                            sCurrentStr = Mid(sSourStr, 1, iLineEnd + 1)
                        End If
                    Else
                        '无"["
                        sCurrentStr = sSourStr
                    End If
                    PSetPrintTextByHeader = PSetPrintTextByHeader + sCurrentStr

                    If iLineBegin >= 0 Then
                        If sSourStr.Length > iLineEnd And iLineEnd >= 0 Then
                            sSourStr = Mid(sSourStr, iLineEnd + 2)
                        Else
                            sSourStr = ""
                        End If
                    Else
                        sSourStr = ""
                    End If
                Loop

                PSetPrintTextByHeader = PSetPrintTextByHeader + vbCrLf
            End If
        End While

        strRead.Close()

        ' Runs only when the template has no {...} line, because the early Return skips it
        ' otherwise.
        If SystemPara.iVerID = 10 Then '大排档版 打印横版小票缩小空行
            PSetPrintTextByHeader = PSetPrintTextByHeader + vbCrLf
            PSetPrintTextByHeader = PSetPrintTextByHeader + vbCrLf
            PSetPrintTextByHeader = PSetPrintTextByHeader + vbCrLf
            PSetPrintTextByHeader = PSetPrintTextByHeader + vbCrLf
            PSetPrintTextByHeader = PSetPrintTextByHeader + vbCrLf
        End If
    End Function

    ''' <summary>
    ''' Masks the tail of a card number with "*" while keeping its length. The number is returned
    ''' unchanged when iHideCardNum is 0 or the number is not longer than iHideCardNum.
    ''' </summary>
    Private Function PGetCarNo(ByVal sCardNo As String) As String
        Dim intlen As Integer
        PGetCarNo = sCardNo
        intlen = sCardNo.Length
        ' Remove keeps the first Length − iHideCardNum − 1 characters and the loop pads back to
        ' the original length. "1234567890" with iHideCardNum 4 keeps "12345" and returns
        ' "12345*****".
        If iHideCardNum <> 0 And sCardNo.Length > iHideCardNum Then
            PGetCarNo = sCardNo.Remove(sCardNo.Length - iHideCardNum - 1)
            Do While PGetCarNo.Length < intlen
                PGetCarNo = PGetCarNo & "*"
            Loop
        End If


    End Function

    ''' <summary>
    ''' Renders the grid text for a single DataRow through PGetGridPrnTxtByCustom2, using the
    ''' template chosen the same way as the other renderers. Static and placeholder lines produce no
    ''' output here.
    ''' </summary>
    Public Function PSetPrintTextByBody(ByVal MyRow As DataRow, ByVal MyBillDT As DataTable) As String
        Dim sBottomText As String
        Dim iBottomTextLen As Integer
        PSetPrintTextByBody = Nothing

        Dim sCustomPrnTxt As String

        sCustomPrnTxt = Nothing

        If MyBillDT.Rows(0).Item("JGridType") = 3001 Then
            If SystemPara.iVerID = 10 Then '大排档版
                If MyBillDT.Rows(0).Item("JSaleType") = 1 Then  '直营版
                    sCustomPrnTxt = sCustomPrnTxt3
                    iBottomTextLen = iCustomPrnTxtLen3
                Else
                    sCustomPrnTxt = sCustomPrnTxt1
                    iBottomTextLen = iCustomPrnTxtLen1
                End If
            Else
                sCustomPrnTxt = sCustomPrnTxt1
                iBottomTextLen = iCustomPrnTxtLen1
            End If
        ElseIf MyBillDT.Rows(0).Item("JGridType") = 3002 Then ' 退款单
            sCustomPrnTxt = sCustomPrnTxt2
            iBottomTextLen = iCustomPrnTxtLen2
        End If

        '循环取出的一行行比较自定义的样式, 如有匹配的, 就按自定义显示, 否则按系统默认的显示
        sBottomText = PGetStrLineByAppoint(sCustomPrnTxt, "{", "}")

        Dim strRead As New StringReader(sCustomPrnTxt)
        Dim str As String
        While strRead.Peek <> -1
            str = strRead.ReadLine()

            ' Blank lines and lines without a {...} section contribute nothing to the body text.
            If str = "" Then
            Else
                Dim sRegistStr As String
                Dim sSourStr As String

                sSourStr = String.Copy(str)
                sRegistStr = PGetStrLineByAppoint(sSourStr, "{", "}")
                If sRegistStr.Length > 0 Then '有匹配字符, 则不显示
                    ' There is no once-only guard here, so each {...} line in the template appends
                    ' the row's text again.
                    PSetPrintTextByBody = PSetPrintTextByBody + PGetGridPrnTxtByCustom2(MyRow, sBottomText, iBottomTextLen)
                End If
            End If

        End While

        strRead.Close()

        If SystemPara.iVerID = 10 Then '大排档版 打印横版小票缩小空行
            PSetPrintTextByBody = PSetPrintTextByBody + vbCrLf
            PSetPrintTextByBody = PSetPrintTextByBody + vbCrLf
            PSetPrintTextByBody = PSetPrintTextByBody + vbCrLf
            PSetPrintTextByBody = PSetPrintTextByBody + vbCrLf
            PSetPrintTextByBody = PSetPrintTextByBody + vbCrLf
        End If

        ' One final line break is always appended, after the iVerID 10 padding when that applies.
        PSetPrintTextByBody = PSetPrintTextByBody + vbCrLf
    End Function

#End Region


End Class
