' Builds the custom footer text of a printed receipt from a configurable template.
' PSetPrintTextByFooter picks the template by bill type and sale type, skips template lines until
' one with {} content marks the start of the footer, then copies every later line while replacing
' [name] placeholders with values from the bill row, the grid lines, the collection rows and
' client parameters. The private helpers each turn grid or collection rows into one amount or
' block of text for that replacement loop. Only row 0 of the bill table is read, so it must hold
' at least one row.
Imports ClientDataManage
Imports ClientDataManage.ClientBusiness
Imports System.IO
Imports SystemShare
Partial Public Class POSOperate

    ''' <summary>
    ''' Its PGroupByDataTable1 supplies the per-rate rows for both tax subtotal methods, so it must
    ''' be set before a template with a tax placeholder is rendered.
    ''' </summary>
    Private oRowColumn As RowColumn

#Region "打印原单"
    ''' <summary>
    ''' 生成自定义打印原单底部内容
    ''' </summary>
    ''' <remarks></remarks>
    Public Function PSetPrintTextByFooter(ByVal MyGridDT As DataTable, ByVal MyBillDT As DataTable, ByVal MyCollectDT As DataTable, ByVal dCollectText As Decimal) As String
        ' Grows by concatenation. When no {} marker line is ever found and the version is not 10,
        ' it stays Nothing and Nothing is returned.
        Dim sCustomPrnTxtFoot As String = Nothing
        Dim sCustomPrnTxtHead As String
        Dim sTemp As String
        ' False until the {} marker line is read; only lines after the marker reach the footer.
        Dim bloop As Boolean = False
        Dim sPrntxt As String = Nothing
        Dim iCustomPrnTxtLen As Integer

        '根据钱箱区分自定义打印内容
        If MyBillDT.Rows(0).Item("JGridType") = 3001 Then
            If SystemShare.SystemPara.iVerID = 10 Then
                If MyBillDT.Rows(0).Item("JSaleType") = 1 Then
                    sPrntxt = ClientPara.sCustomPrnTxt3
                    iCustomPrnTxtLen = ClientPara.iCustomPrnTxtLen3
                Else
                    sPrntxt = ClientPara.sCustomPrnTxt1
                    iCustomPrnTxtLen = ClientPara.iCustomPrnTxtLen1
                End If
            Else
                sPrntxt = ClientPara.sCustomPrnTxt1
                iCustomPrnTxtLen = ClientPara.iCustomPrnTxtLen1
            End If

        ElseIf MyBillDT.Rows(0).Item("JGridType") = 3002 Then

            sPrntxt = ClientPara.sCustomPrnTxt2
            iCustomPrnTxtLen = ClientPara.iCustomPrnTxtLen2
        End If

        '获取打印内容
        sCustomPrnTxtHead = PGetStrLineByAppoint(sPrntxt, "{", "}") '获取{}内容

        Dim f As StringReader = New StringReader(sPrntxt)

        ' Reads the template one line at a time; Peek returns -1 once the text is used up.
        While f.Peek <> -1


            '循环读内容

            Dim sTempTxt As String = Nothing
            sTemp = f.ReadLine '重新取值
            If sTemp = "" Then '空行
                ' Blank template lines are kept as empty footer lines only after the marker.
                If bloop = True Then
                    sCustomPrnTxtFoot = sCustomPrnTxtFoot & sTemp & vbNewLine
                End If

            Else
                Dim sOldTemp As String = String.Copy(sTemp)
                sTempTxt = PGetStrLineByAppoint(sTemp, "{", "}") '获取{}内容

                ' The marker line itself is never written to the footer.
                If sTempTxt.Length > 0 Then '找到{}内容
                    bloop = True
                    Continue While
                ElseIf bloop = True Then

                    ' Each pass handles the first [ and first ] left in the line, then cuts the
                    ' line past that ]. For example, "Total:[应收金额] end" emits "Total:" plus the
                    ' receivable amount, then the remaining " end" on the next pass.
                    While sTemp.Length > 0 '找到同在一行内有[]，进行替换处理
                        Dim iStart, iEnd As Integer
                        Dim sSub As String = Nothing
                        Dim bTaxLine As Boolean = False
                        iStart = sTemp.IndexOf("[")
                        iEnd = sTemp.IndexOf("]")

                        If iStart >= 0 And iEnd >= 0 Then
                            If iStart < iEnd Then '是否正确
                                ' Mid is 1-based, so the name starts at iStart+2. In
                                ' "Total:[应收金额]", iStart is 6 and iEnd is 11, giving Mid(s, 8, 4),
                                ' the four characters between the brackets.
                                Dim sTem As String = Mid(sTemp, iStart + 2, iEnd - iStart - 1)

                                ' A name with no matching Case leaves sSub as Nothing, so only the
                                ' text before the bracket is printed and the placeholder
                                ' disappears.
                                Select Case sTem
                                    Case "机号" '机号
                                        sSub = MyBillDT.Rows(0).Item("JMachineID")
                                        '会员信息
                                    Case "会员卡"
                                        sSub = PGetValueFromPosDataDS("VMemberCard", "JID", "JEmpCode", MyBillDT.Rows(0).Item("JCustomID"))
                                    Case "会员姓名"
                                        sSub = PGetValueFromPosDataDS("VMemberCard", "JID", "JEmpName", MyBillDT.Rows(0).Item("JCustomID"))
                                        '员工信息
                                    Case "营业员"
                                        sSub = PGetValueFromPosDataDS("TEmployee", "JID", "JEmpCode", MyBillDT.Rows(0).Item("JHandleID"))
                                        sSub = sSub & PGetValueFromPosDataDS("TEmployee", "JID", "JEmpName", MyBillDT.Rows(0).Item("JHandleID"))
                                        '客户信息
                                    Case "客户"
                                        sSub = PGetValueFromPosDataDS("VPosClient", "JID", "JSupClientCode", MyBillDT.Rows(0).Item("JSupClientID"))
                                    Case "客户姓名"
                                        sSub = PGetValueFromPosDataDS("VPosClient", "JID", "JSupClientName", MyBillDT.Rows(0).Item("JSupClientID"))
                                        '经手人信息
                                    Case "收款员"
                                        sSub = ClientPara.sUserCode
                                    Case "收款员姓名"
                                        sSub = ClientPara.sUserName
                                    Case "餐台"
                                        sSub = MyBillDT.Rows(0).Item("JTableNo").ToString
                                    Case "消费方式" '消费方式(0:堂吃,1:外送,2:外卖)
                                        ' Only the values 0, 1 and 2 produce text; any other dine
                                        ' method prints nothing after the prefix.
                                        Select Case MyBillDT.Rows(0).Item("JDineMethod").ToString
                                            Case 0
                                                sSub = "堂吃"
                                            Case 1
                                                sSub = "外送"
                                            Case 2
                                                sSub = "外卖"
                                        End Select
                                    Case "人数"
                                        sSub = MyBillDT.Rows(0).Item("JPersonCount").ToString
                                    Case "日期"
                                        sSub = MyBillDT.Rows(0).Item("JBillDate").ToString
                                    Case "备注"
                                        sSub = MyBillDT.Rows(0).Item("JMemo").ToString
                                    Case "税额小计"
                                        ' The text before the bracket is passed in so that every
                                        ' tax rate line repeats it.
                                        sSub = PGetTaxAmt(MyGridDT, Mid(sTemp, 1, iStart))
                                        bTaxLine = True
                                    Case "应收金额"
                                        sSub = Format(MyBillDT.Rows(0).Item("JReceivableAmt"), "####0.00")
                                    Case "实收金额"
                                        sSub = PGetSettText(dCollectText, MyCollectDT, False, 0)
                                    Case "数量合计"
                                        Dim dQty As Decimal = 0
                                        ' DBNull quantities are skipped rather than counted as
                                        ' zero.
                                        For Each dr1 As DataRow In MyGridDT.Rows
                                            If dr1.Item("JGridQty") IsNot DBNull.Value Then
                                                dQty += dr1.Item("JGridQty")
                                            End If
                                        Next
                                        dQty = Format(dQty, "N2")
                                        sSub = dQty.ToString
                                    Case "找零"
                                        ' Under version 10, change is measured against the grid
                                        ' amount paid without a stored-value card. Otherwise it is
                                        ' the full bill amount: collected 100 against JBillAmt
                                        ' 85.5 prints "14.50".
                                        If SystemShare.SystemPara.iVerID = 10 Then
                                            Dim dCashPay As Decimal
                                            dCashPay = PGetCashPay(MyGridDT)
                                            sSub = Format(dCollectText - dCashPay, "####0.00")
                                        Else
                                            sSub = Format(dCollectText - MyBillDT.Rows(0).Item("JBillAmt"), "####0.00")
                                        End If

                                    Case "储值卡/信用卡", "储值卡号"
                                        ' Every card number after the first is indented by spaces
                                        ' whose count comes from the placeholder name's length, so
                                        ' the numbers line up beneath the first one.
                                        sSub = PGetSaveCardNo(MyCollectDT, PGetStringLen(sTem))
                                        '团购
                                    Case "团购号"
                                        If MyBillDT.Rows.Count > 0 Then
                                            sSub = MyBillDT.Rows(0).Item("JTeamCode")
                                        End If
                                     '记账单位
                                    Case "记账单位"
                                        sSub = sCurClientName
                                    Case "会员积分"
                                        If MyBillDT.Rows.Count > 0 Then
                                            ' Points are printed only when the bill has a member
                                            ' (JCustomID above 0).
                                            If MyBillDT.Rows(0).Item("JCustomID") > 0 Then
                                                sSub = sMemCardIntegral
                                            End If
                                        End If
                                    Case "提货方式"
                                        sSub = MyBillDT.Rows(0).Item("JTakeMethod").ToString

                                    Case "仓库"
                                        sSub = sStock
                                        '折扣折后相关数据
                                    Case "折前金额合计"
                                        sSub = Format(PGetAmt(MyGridDT), "####0.00")
                                    Case "折后金额合计"
                                        sSub = Format(MyBillDT.Rows(0).Item("JReceivableAmt"), "####0.00")
                                    Case "收款"
                                        If SystemShare.SystemPara.iVerID = 10 Then
                                            Dim dCashPay As Decimal
                                            dCashPay = PGetCashPay(MyGridDT)
                                            ' Under version 10, the settlement text is followed by
                                            ' the bill amount minus the cash-paid grid amount.
                                            sSub = PGetSettText(dCollectText, MyCollectDT, False, 0) + Format(MyBillDT.Rows(0).Item("JBillAmt") - dCashPay, "####0.00")
                                        Else
                                            sSub = PGetSettText(dCollectText, MyCollectDT, False, 0)
                                        End If
                                    Case "卡余额"
                                        sSub = sCardBalanceTxt
                                    Case "折前金额"
                                        sSub = Format(PGetAmt(MyGridDT), "####0.00")
                                    Case "折扣金额"
                                        sSub = Format(PGetDiscAmt(MyGridDT), "####0.00")
                                End Select
                                ' Tax subtotal text already carries the prefix on each of its
                                ' lines, so it is not prefixed again.
                                If Not bTaxLine Then
                                    sSub = Mid(sTemp, 1, iStart) & sSub
                                End If
                            Else
                                ' A ] before the first [ is copied as plain text up to and
                                ' including that ]. For "a]b[c]", "a]" is emitted and "b[c]" is
                                ' handled on the next pass.
                                sSub = Mid(sTemp, 1, iEnd + 1)
                            End If
                        Else
                            ' Without both brackets, the rest of the line is copied as it stands
                            ' and the loop ends.
                            sSub = sTemp
                        End If

                        sCustomPrnTxtFoot = sCustomPrnTxtFoot & sSub

                        If iStart >= 0 Then
                            ' iEnd is always below the length when found, so Mid starts right
                            ' after the ]; a ] in the last position leaves an empty string and
                            ' ends the loop.
                            If sTemp.Length > iEnd And iEnd >= 0 Then
                                sTemp = Mid(sTemp, iEnd + 2)
                            Else
                                sTemp = ""
                            End If
                        Else
                            sTemp = ""
                        End If
                    End While

                    ' Each copied template line ends with exactly one newline, however many
                    ' placeholders it held.
                    sCustomPrnTxtFoot = sCustomPrnTxtFoot & vbNewLine

                End If
            End If


        End While
        f.Close()

        ' Version 10 adds five blank lines below the footer.
        If SystemShare.SystemPara.iVerID = 10 Then
            sCustomPrnTxtFoot = sCustomPrnTxtFoot & vbNewLine
            sCustomPrnTxtFoot = sCustomPrnTxtFoot & vbNewLine
            sCustomPrnTxtFoot = sCustomPrnTxtFoot & vbNewLine
            sCustomPrnTxtFoot = sCustomPrnTxtFoot & vbNewLine
            sCustomPrnTxtFoot = sCustomPrnTxtFoot & vbNewLine
        End If


        Return sCustomPrnTxtFoot

    End Function

    ''' <summary>
    ''' 获取折扣金额
    ''' </summary>
    ''' <param name="myGridDT"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PGetDiscAmt(ByVal myGridDT As DataTable) As Decimal
        Dim dAmt As Decimal
        dAmt = 0
        Dim dr As DataRow
        For Each dr In myGridDT.Rows
            '折扣金额:数量*行金额-数量*行金额*折扣
            dAmt += dr("JGridQty") * dr("JPointSalePrice") - dr("JGridQty") * dr("JPointSalePrice") * dr("JDiscRate")
        Next

        Return dAmt
    End Function

    ''' <summary>
    ''' 获取实收金额（自定义金额现金打印金额）
    ''' </summary>
    ''' <param name="MyGridDT"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PGetCashPay(ByVal MyGridDT As DataTable) As Decimal
        Dim dAmt As Decimal = 0
        For Each drGrid As DataRow In MyGridDT.Rows
            ' Writes 0 back into the caller's grid row, so after this call the table no longer
            ' holds null card IDs.
            If (drGrid("JSaveCardID") Is Nothing Or drGrid("JSaveCardID") Is DBNull.Value) Then
                drGrid("JSaveCardID") = 0
            End If
            ' Only lines not tied to a stored-value card count. Rows with amounts 30 (card 0) and
            ' 20 (card 5) return 30.
            If drGrid("JSaveCardID") = 0 Then
                dAmt += drGrid("JGridAmt")
            End If

        Next

        Return dAmt
    End Function

    ''' <summary>
    ''' 获取储值卡/信用卡卡号或流水号
    ''' </summary>
    ''' <param name="myCollectDT"></param>
    ''' <param name="iSpace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PGetSaveCardNo(ByVal myCollectDT As DataTable, ByVal iSpace As Integer) As String
        Dim sTxt As String = Nothing
        Dim sBlank As String = ""
        Dim dr As DataRow
        ' Holds iSpace+1 spaces that indent every card number after the first.
        sBlank = sBlank.PadLeft((iSpace + 1), Chr(32))

        For i As Integer = 0 To myCollectDT.Rows.Count - 1
            dr = myCollectDT.Rows(i)
            If i = 0 Then
                sTxt = sTxt & dr("JCreditCardNo")
            Else
                sTxt = sTxt & sBlank & dr("JCreditCardNo")

            End If

            ' No newline follows the last card number; an empty collection table returns Nothing.
            If i <> (myCollectDT.Rows.Count - 1) Then
                sTxt = sTxt & vbNewLine
            End If

        Next

        Return sTxt
    End Function

    ''' <summary>
    ''' 获取税额小计
    ''' </summary>
    ''' <param name="MyGridDT"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PGetTaxAmt(ByVal MyGridDT As DataTable, ByVal sPreStr As String) As String
        Dim sTxt As String = Nothing
        Dim dr As DataRow
        Dim dTable As New DataTable
        ' Each row of the returned table gives one output line for one JTaxRate with its JGridAmt.
        dTable = oRowColumn.PGroupByDataTable1(MyGridDT, "JTaxRate", "JGridAmt")
        For Each dr In dTable.Rows
            ' Amounts include tax, so tax = amt/(1+rate)*rate. For amt 113 and rate 0.13 this
            ' gives 13.00, printed after the prefix as "13%:  13.00"; a 6% rate is padded to "
            ' 6%".
            sTxt = sTxt & sPreStr & "  " & Format(dr("JTaxRate") * 100, "0").PadLeft(2, Chr(32)) & "%" & ":  " & Format(dr("JGridAmt") / (1 + dr("JTaxRate")) * dr("JTaxRate"), "0.00")
            sTxt = sTxt & vbNewLine
        Next

        Return sTxt
    End Function

    ''' <summary>
    ''' 获取税额小计
    ''' </summary>
    ''' <param name="MyGridDT"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PGetTaxAmt2(ByVal MyGridDT As DataTable, ByVal sPreStr As String) As String
        Dim sTxt As String = ""
        Dim dr As DataRow
        Dim dTable As New DataTable
        dTable = oRowColumn.PGroupByDataTable1(MyGridDT, "JTaxRate2", "JGridAmt")
        ' Same shape as PGetTaxAmt, but the lines are keyed by JTaxRate2. The base amount divides
        ' by 1+JTaxRate+JTaxRate2, the amount is formatted with ClientPara.sAmtDecbit, and a
        ' full-width colon is used.
        For Each dr In dTable.Rows
            '整数部分不足2位用空格补填充
            sTxt = sTxt & sPreStr & "  " & Val(dr("JTaxRate2") * 100).ToString.PadLeft(2, Chr(32)) & "%" & "：" & Format((dr("JGridAmt") / (1 + dr("JTaxRate") + dr("JTaxRate2"))) * dr("JTaxRate2"), ClientPara.sAmtDecbit)
            sTxt = sTxt & vbNewLine
        Next

        Return sTxt
    End Function
#End Region

End Class
