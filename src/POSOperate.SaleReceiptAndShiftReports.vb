' Turns POS data tables and values into fixed-width plain-text receipts, sends the two summary
' reports to the receipt printer, opens a print preview, and writes goods names to a customer
' display. Each text builder appends lines to one string, padding between columns with StrToLenStr
' fillers whose widths come from the shared width fields (iTotalLen, iFirstLen, iSecLen and so
' on). Any method can overwrite those fields, so the layout of a later call depends on which
' method ran last. The column header line is built once into sNameText and reused by every later
' header or grid call. Receipt text is assembled in order: header from PSetPrintHeaderTxt, one
' PSetPrintEachRowTxt block per line item, then PSetPrintEndTxt.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Data.OleDb

Partial Public Class POSOperate
    '系统类
    '客户端全局参数
    '消息类
    '数据集
    Public oDSProduct As DataSet
    '打印数据存放区
    Private sGridText As String, sNameText As String
    '销售单打印常用长度信息
    Private sTotalText As String
    '销售单打印常用占位符字符串
    '兜售票单打印机
    Private oPrintDocument As System.Drawing.Printing.PrintDocument
    'WINDOWS打印预览
    Private oPrintPreview As PrintPreview

#Region "结构"
    ''' <summary>
    ''' Sequential Unicode layout, so the three strings are marshalled as wide-character pointers in
    ''' declaration order, matching the Win32 document-info layout of name, output file and data
    ''' type.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
    Public Structure DOCINFOW
        <MarshalAs(UnmanagedType.LPWStr)> Public pDocName As String
        <MarshalAs(UnmanagedType.LPWStr)> Public pOutputFile As String
        <MarshalAs(UnmanagedType.LPWStr)> Public pDataType As String
    End Structure
#End Region

#Region "POS打印__结算汇总"
    '说明:用于POS打印小票__零售统计
    '输入：DataTable	
    '输出：打印小票
    Public Sub PPrintSaleReport(ByVal myDatatable As DataTable, ByVal sDate As String)
        ' Prints the retail summary: a title, the query date, the machine number, a two-line
        ' column header, then two lines per row (code and name; quantity, price and amount),
        ' followed by quantity and amount totals.
        Dim i As Integer
        Dim dr As DataRow
        Dim arrCol() As String
        Dim sCode As String, sName As String, sValue As String
        Dim dSumQty As Decimal
        Dim dSumAmt As Decimal
        If myDatatable Is Nothing Then
            objmsg.PMsgIDFromXml(60233)
            Exit Sub
        ElseIf myDatatable.Rows.Count = 0 Then
            objmsg.PMsgIDFromXml(60233)
            Exit Sub
        End If
        ' One slot per column: the first two slots keep the table's own column names, and slots 6,
        ' 7 and 10 are overwritten in the loop, so the table needs at least eleven columns.
        ReDim arrCol(myDatatable.Columns.Count - 1)
        sPrintText = "      零售统计汇总表" & vbCrLf & vbCrLf
        '计算四个元素长度
        iTotalLen = 29
        iFirstLen = 11
        iSecLen = 9
        iFourthLen = 9
        For i = 0 To myDatatable.Columns.Count - 1
            arrCol(i) = myDatatable.Columns(i).ColumnName
        Next
        sCode = "编号"
        sName = "名称"

        ' Drops the first three characters of the caller's date text; text shorter than three
        ' characters throws here.
        sDate = sDate.Substring(3)
        sPrintText = sPrintText & "查询日期:" & vbCrLf
        sPrintText = sPrintText & sDate & vbCrLf
        sPrintText = sPrintText & "台号:" & (ClientDataManage.ClientPara.iMachineID).ToString & vbCrLf
        sPrintText = sPrintText & objSystemLogic.StrToLenStr("", iTotalLen, "-") & vbCrLf
        sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - PGetStringLen(sCode), " ")
        sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - PGetStringLen(sName), " ")
        ' The header takes two lines: code and name on the first line, then quantity, price and
        ' amount on the second, reusing the same two gaps.
        sPrintText = "" & sPrintText & sCode & sFirstSpace & sName & sSecSpace & "     " & vbCrLf & "数量" & sFirstSpace & "单价" & sSecSpace & "金额" & "     " & vbCrLf
        sPrintText = sPrintText & objSystemLogic.StrToLenStr("", iTotalLen, "-") & vbCrLf
        If Not myDatatable Is Nothing Then
            If myDatatable.Rows.Count > 0 Then
                dSumAmt = 0.0
                dSumQty = 0.0
                For Each dr In myDatatable.Rows
                    If dr.Item(arrCol(0)) Is DBNull.Value Then
                        sCode = ""
                    Else
                        sCode = CType(dr.Item(arrCol(0)), String)
                    End If
                    sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - PGetStringLen(sCode), " ")
                    If dr.Item(arrCol(1)) Is DBNull.Value Then
                        sName = ""
                    Else
                        ' Names longer than iSecLen are cut to half of the space the code and its
                        ' filler leave on the 29-character line; for example, if the code and
                        ' filler take 11 characters, (29 - 11) / 2 = 9 characters are kept.
                        If dr.Item(arrCol(1)).ToString.Length > iSecLen Then
                            sName = Strings.Left(CType(dr.Item(arrCol(1)), String), (iTotalLen - sCode.Length - sFirstSpace.Length) / 2)
                        Else
                            sName = CType(dr.Item(arrCol(1)), String)
                        End If
                    End If
                    sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - PGetStringLen(sName), " ")
                    sPrintText = sPrintText & sCode & sFirstSpace
                    sPrintText = sPrintText & sName & sSecSpace & vbCrLf
                    ' The quantity, price and amount columns are read by fixed name, whatever the
                    ' table's columns 6, 7 and 10 were called.
                    arrCol.SetValue("JGridQty", 6)
                    If dr.Item(arrCol(6)) Is DBNull.Value Then
                        sValue = ""
                    Else
                        sValue = Format(dr.Item(arrCol(6)), "N2")
                        ' Only non-null quantities count toward the total, and the same holds for
                        ' amounts below; a null value prints nothing and adds nothing.
                        dSumQty += dr.Item(arrCol(6))
                    End If
                    ' This gap is sized from the quantity's width, and the same filler is then
                    ' placed before both the price and the amount.
                    sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - PGetStringLen(sValue), " ")
                    arrCol.SetValue("JGridPrice", 7)
                    If dr.Item(arrCol(7)) Is DBNull.Value Then
                        sValue = sValue + ""
                    Else
                        sValue = sValue + sFirstSpace + Format(dr.Item(arrCol(7)), "N2")
                    End If
                    arrCol.SetValue("JGridAmt", 10)
                    If dr.Item(arrCol(10)) Is DBNull.Value Then
                        sValue = sValue + ""
                    Else
                        sValue = sValue + sFirstSpace + Format(dr.Item(arrCol(10)), "N2")
                        dSumAmt += dr.Item(arrCol(10))
                    End If
                    sPrintText = sPrintText & sValue & vbCrLf
                Next
                sPrintText = sPrintText & objSystemLogic.StrToLenStr("", iTotalLen, "-") & vbCrLf
                sPrintText = sPrintText & "总数量:" & CType(Format(dSumQty, "N2"), String).ToString & vbCrLf
                sPrintText = sPrintText & "总金额:" & CType(Format(dSumAmt, "N2"), String).ToString & vbCrLf
                sPrintText = sPrintText & "打印日期:" & Now().ToString & vbCrLf
            End If
        End If
        '打印
        If ClientDataManage.ClientPara.iPOSPrnID = 4 Then
            PPOSPrint(1, sPrintText)
        Else
            PPOSPrint(ClientDataManage.ClientPara.iPOSPrnID, sPrintText)
        End If
    End Sub
#End Region

#Region "POS打印__POS交班清款"
    '说明:用于POS打印小票__POS交班清款
    '输入：DataTable	
    '输出：打印小票
    Public Sub PPrnReliefsReport(ByVal myDatatable As DataTable, ByVal sDate As String, ByVal sJInputrID As String)
        ' Prints the shift cash-up slip: one line per payment method with its amount
        ' right-aligned, a total line, and signature lines.
        Dim iTotalNum As Decimal
        Dim i As Integer
        Dim drPrint As DataRow
        Dim arrCol() As String
        Dim sCode As String, sName As String
        If myDatatable Is Nothing Then
            '没有找到数据
            objmsg.PMsgIDFromXml(60233)
            Exit Sub
        ElseIf myDatatable.Rows.Count = 0 Then
            '没有找到数据
            objmsg.PMsgIDFromXml(60233)
            Exit Sub
        End If
        '判断明细列
        If myDatatable.Columns.Contains("JSettlementCode") = True Then
            myDatatable.Columns.Remove("JSettlementCode")
        End If
        ReDim arrCol(myDatatable.Columns.Count - 1)
        sPrintText = "         交班清款" & vbCrLf & vbCrLf
        '计算四个元素长度
        iTotalLen = 29
        ' An 18-character left column and an 11-character right column make up the 29-character
        ' line.
        iFirstLen = 18
        iSecLen = iTotalLen - iFirstLen
        For i = 0 To myDatatable.Columns.Count - 1
            arrCol(i) = myDatatable.Columns(i).ColumnName
        Next
        sCode = "收款方式"
        sName = "金额"
        sPrintText = sPrintText & "台号:" & (ClientDataManage.ClientPara.iMachineID) & vbCrLf
        sPrintText = sPrintText & "收款员:" & (sJInputrID) & vbCrLf
        sPrintText = sPrintText & (sDate) & vbCrLf
        sPrintText = sPrintText & "打印日期:" & Now().ToString & vbCrLf & vbCrLf

        sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - PGetStringLen(sCode), " ")
        sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - PGetStringLen(sName), " ")
        ' The header and every row put both gaps before the amount, so method names are
        ' left-aligned and amounts end flush at the right edge.
        sPrintText = "" & sPrintText & sCode & sFirstSpace & sSecSpace & sName & vbCrLf

        sPrintText = sPrintText & objSystemLogic.StrToLenStr("", iTotalLen, "-") & vbCrLf
        For Each drPrint In myDatatable.Rows
            '编号
            If drPrint.Item(arrCol(0)) Is DBNull.Value Then
                sCode = ""
            Else
                sCode = CType(drPrint.Item(arrCol(0)), String)
            End If
            '名称
            If drPrint.Item(arrCol(1)) Is DBNull.Value Then
                sName = ""
            Else
                sName = Format(drPrint.Item(arrCol(1)), "0.00")
            End If
            '算出第二行的表头空位
            sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - PGetStringLen(sCode), " ")
            sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - PGetStringLen(sName), " ")
            sPrintText = sPrintText & sCode & sFirstSpace
            sPrintText = sPrintText & sSecSpace & sName & vbCrLf
        Next
        sPrintText = sPrintText & objSystemLogic.StrToLenStr("", iTotalLen, "-") & vbCrLf
        ' The total is summed from the JBillAmt column through the table's default view, not from
        ' the formatted row text, so any row filter set on that view affects it.
        iTotalNum = objSystemLogic.PSum(myDatatable.DefaultView, "JBillAmt")
        sCode = "合计"
        sName = Format(iTotalNum, "0.00")
        sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - PGetStringLen(sCode), " ")
        sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - PGetStringLen(sName), " ")
        sPrintText = sPrintText & sCode & sFirstSpace
        sPrintText = sPrintText & sSecSpace & sName & vbCrLf & vbCrLf
        sPrintText &= "收款员签名:" & vbCrLf
        sPrintText &= "财务签名:" & vbCrLf
        sPrintText &= vbCrLf & vbCrLf & vbCrLf
        '打印
        If ClientDataManage.ClientPara.iPOSPrnID = 4 Then
            PPOSPrint(1, sPrintText)
        Else
            PPOSPrint(ClientDataManage.ClientPara.iPOSPrnID, sPrintText)
        End If
    End Sub

#End Region

#Region "获得商品数据源"
    Public Sub PPOSPreview()
        ' Integer division by ten picks the tens part of the version ID, so for example 63 gives
        ' 6.3, Int gives 6, and format 1 is chosen; other versions keep the preview's current
        ' format.
        If Int(SystemShare.SystemPara.iVerID / 10) = 6 Then '如果是零售
            oPrintPreview.iFormatID = 1
        End If
        ' The preview dialog and its document must already exist; this hands the goods dataset
        ' over and shows the dialog modally.
        oPrintPreview.oAuxAttDataSet = oDSProduct
        oPrintPreview.Document = oPrintPreview.oPrintDocument
        oPrintPreview.ShowDialog()
    End Sub


#End Region

#Region "设置打印信息"

#Region "销售单"

    '设置销售单打印小票
    Public Function PSetSaleBillPrnTxt(ByVal sEmpCode As String, ByVal sBillCode As String, ByVal sClient As String, ByVal MyGridDT As DataTable, ByVal MyBillDT As DataTable, ByVal MyProductDT As DataTable) As String
        ' Builds a sales-bill receipt of header lines, the grid from PSetGridText in format 1, and
        ' the bill total. The bill date and total come from the first row of MyBillDT, so an empty
        ' bill table throws.
        Dim sRow1, sRow2 As String
        Dim sPrnStart As String = Nothing
        Dim sName As String = ""
        iTotalLen = 30
        sPrnStart &= "销售单" & vbCrLf
        sPrnStart &= vbCrLf
        sPrnStart &= "流水号:" & sBillCode & vbCrLf
        sPrnStart &= "客户:" & sClient & vbCrLf
        sRow1 = "收款员:" & ClientDataManage.ClientPara.sUserCode
        sRow2 = "营业员:" & sEmpCode
        sRow1 = sRow1 & "  " & sRow2
        sPrnStart &= sRow1 & vbCrLf
        sRow2 = MyBillDT.Rows.Item(0).Item("JBillDate").ToString & vbCrLf
        sPrnStart &= sRow2
        ' The grid text is also kept in the shared sGridText field.
        sGridText = PSetGridText(MyGridDT, MyProductDT, 1)
        sPrnStart &= sGridText
        ' The pattern groups thousands with two decimals, so 12345.6 prints as 12,345.60.
        sPrnStart &= "总计:" & Format(MyBillDT.Rows.Item(0).Item("JBillAmt"), "##,##0.00") & vbCrLf
        sPrnStart &= " " & vbCrLf
        sPrnStart &= " " & vbCrLf
        sPrnStart &= " " & vbCrLf
        sPrnStart &= " " & vbCrLf
        sPrnStart &= " " & vbCrLf
        Return sPrnStart
    End Function

    '设置表体
    Private Function PSetGridText(ByVal myGridDT As DataTable, ByVal myProductDT As DataTable, ByVal iPrintFormatID As Integer) As String
        ' Lists each goods row under the cached header. Only format 1 produces row lines; any
        ' other format returns just the header and sTotalText.
        Dim i, j As Integer
        If sNameText = "" Then
            '设置表头
            sNameText = PSetNameLineText(iPrintFormatID)
        End If
        sGridText = ""
        sGridText = sNameText
        Dim drGrid As DataRow
        Dim drGridArr() As DataRow, drProductArr() As DataRow
        ' Rows whose goods ID is zero or negative are left off the receipt.
        drGridArr = myGridDT.Select("JGoodsID >0")
        For i = 0 To drGridArr.Length - 1
            drGrid = drGridArr(i)
            Select Case iPrintFormatID
                Case 1
                    ' Column widths are read from the shared fields as they stand, so they must
                    ' have been set by an earlier call. Quantity, price and amount are each
                    ' right-aligned by padding the field width minus the length of the "##0.00"
                    ' text; for example, 3 prints as "3.00" in a field four characters shorter
                    ' than its width.
                    sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen, " ")
                    sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - Format(drGrid.Item("JGridQty"), "##0.00").ToString.Length, " ")
                    sThirdSpace = objSystemLogic.StrToLenStr("", iThirdLen - Format(drGrid.Item("JGridPrice"), "##0.00").ToString.Length, " ")
                    sFourthSpace = objSystemLogic.StrToLenStr("", iFourthLen - Format(drGrid.Item("JGridAmt"), "##0.00").ToString.Length, " ")
                    sGridText = sGridText & drGrid.Item("JGoodsName") + vbCrLf
                    sGridText = "" & sGridText & sFirstSpace & Format(drGrid.Item("JGridQty"), "##0.00") & sSecSpace & sThirdSpace & Format(drGrid.Item("JGridPrice"), "##0.00") & sFourthSpace & Format(drGrid.Item("JGridAmt"), "##0.00") & vbCrLf
                    '如果有串号
                    drProductArr = myProductDT.Select("JGoodsID =" & drGrid.Item("JGoodsID"))
                    For j = 0 To drProductArr.Length - 1
                        sGridText = sGridText & "  " & "串号:" & drProductArr(j).Item("JProductCode") + vbCrLf
                    Next
            End Select
        Next
        sGridText = sGridText & sTotalText & vbCrLf
        Return sGridText
    End Function

#End Region

#Region "储值卡充值"
    '设置会员卡充值打印小票
    Public Function PSaveCardPrint(ByVal myRow As DataRow, ByVal sDeptName As String, ByVal sCardCode As String, ByVal dFillAmt As Decimal, ByVal dDiscRate As Decimal, ByVal dDiscAmt As Decimal, ByVal dBalanceAmt As Decimal, ByVal sHandleName As String, ByVal sInputrName As String, ByVal sMemo As String) As String
        ' Stored-value card top-up receipt; the bill code and date come from myRow, and the
        ' amounts and rate are printed with two decimals.
        Dim sPrnStart As String = Nothing
        Dim sName As String = ""
        iTotalLen = 30
        sPrnStart &= "    会员(储值)卡充值" & vbCrLf
        sPrnStart &= vbCrLf
        sPrnStart &= "机构:" & sDeptName & vbCrLf
        sPrnStart &= "单号:" & myRow("JBillCode") + vbCrLf
        sPrnStart &= "日期:" & myRow("JBillDate").ToString & vbCrLf
        sPrnStart &= "卡号:" & sCardCode & vbCrLf
        sPrnStart &= "充值金额:" & Format(dFillAmt, "0.00") & vbCrLf
        sPrnStart &= "折扣率:" & Format(dDiscRate, "0.00") & vbCrLf
        sPrnStart &= "折后金额:" & Format(dDiscAmt, "0.00") & vbCrLf
        sPrnStart &= "充值后余额:" & Format(dBalanceAmt, "0.00") & vbCrLf
        sPrnStart &= "经办人:" & sHandleName & vbCrLf
        sPrnStart &= "制单人:" & sInputrName & vbCrLf
        sPrnStart &= "备注:" & sMemo & vbCrLf
        Return sPrnStart
    End Function
#End Region

#Region "会员(积分)"
    '设置会员卡积分兑换打印小票
    Public Function PMemberCardPrint(ByVal myRow As DataRow, ByVal dCurrentQty As Decimal) As String
        ' Points redemption receipt; the date printed is the current time, and the card number,
        ' name and point balances are read from myRow's columns.
        Dim sPrnStart As String = Nothing
        Dim sName As String = ""
        iTotalLen = 30
        sPrnStart &= "      积分兑奖" & vbCrLf
        sPrnStart &= vbCrLf
        sPrnStart &= "日期:" & Now.ToString & vbCrLf
        sPrnStart &= "操作员编号:" & ClientDataManage.ClientPara.sUserCode & vbCrLf
        sPrnStart &= "卡号:" & myRow("JEmpCode") + vbCrLf
        sPrnStart &= "姓名:" & myRow("JEmpName") + vbCrLf
        sPrnStart &= "本次兑奖:" & dCurrentQty.ToString & vbCrLf
        sPrnStart &= "已兑积分(含本次):" & myRow("JCurrentOutQty").ToString & vbCrLf
        sPrnStart &= "剩余积分:" & myRow("JEndQty").ToString & vbCrLf
        sPrnStart &= "累计积分:" & myRow("JCurrentInQty").ToString & vbCrLf
        sPrnStart &= "消费总额:" & Format(myRow("JCustomAmt"), "0.00").ToString & vbCrLf
        sPrnStart &= "备注:" & myRow("JMemo").ToString & vbCrLf
        sPrnStart &= vbCrLf
        sPrnStart &= "会员确认:______________" & vbCrLf
        sPrnStart &= vbCrLf
        sPrnStart &= vbCrLf
        Return sPrnStart
    End Function
#End Region

#Region "基础"
    '设置头
    Public Function PSetPrintHeaderTxt(ByVal iMachineID As Integer, ByVal iHandleID As Integer, ByVal sDate As String, ByVal sBillCode As String, ByVal iPrintFormatID As Integer) As String
        ' Builds the receipt header for the given format, then appends the cached column header
        ' line. Formats 1 and 3 use a 30-character line and formats 0 and 2 a 40-character line;
        ' any other format gets only the column header.
        Dim sRow1, sRow2, sSpace As String
        Dim sPrnStart As String = Nothing
        Dim sName As String = ""
        Select Case iPrintFormatID
            Case 1, 3
                iTotalLen = 30
                sPrnStart &= ClientDataManage.ClientPara.sCaption1 & vbCrLf
                If ClientDataManage.ClientPara.sCaption2 <> "" Then
                    sPrnStart &= ClientDataManage.ClientPara.sCaption2 & vbCrLf
                End If
                '第一行 左字符串
                sRow1 = sBillCode
                '第一行 右字符串
                sRow2 = "机号:" & iMachineID
                '空格字符串
                sSpace = objSystemLogic.StrToLenStr("", (iTotalLen - sRow1.Length - sRow2.Length) - 11, " ")
                sPrnStart &= " " & vbCrLf
                sPrnStart = "" & sPrnStart & sRow2 & sSpace & "流水号:" & sRow1 & vbCrLf
                '第二行 左字符串
                sRow1 = "营业员:" & PGetValueFromPosDataDS("TEmployee", "JID", "JEmpCode", iHandleID)
                '第二行 右字符串
                sRow2 = "收款员:" & ClientDataManage.ClientPara.sUserCode
                '空格字符串
                sSpace = objSystemLogic.StrToLenStr("", iTotalLen - PGetStringLen(sRow1) - PGetStringLen(sRow2), " ")
                sRow1 = sRow1 & sSpace & sRow2
                sPrnStart &= sRow1 & vbCrLf
                '第三行 左字符串
                sRow2 = sDate.ToString & vbCrLf
                sPrnStart &= sRow2
            Case 0, 2
                iTotalLen = 40
                Dim sHandle As String
                Dim iLength As Integer
                '第一行 头信息
                sPrnStart &= ClientDataManage.ClientPara.sCaption1 & vbCrLf
                If ClientDataManage.ClientPara.sCaption2 <> "" Then
                    sPrnStart &= ClientDataManage.ClientPara.sCaption2 & vbCrLf
                End If
                '第二行 左字符串
                sRow1 = sBillCode
                '第二行 右字符串
                sRow2 = "机号:" & iMachineID & "  收款员:" & ClientDataManage.ClientPara.sUserCode
                '空格字符串
                sSpace = objSystemLogic.StrToLenStr("", (iTotalLen - sRow1.Length - sRow2.Length) - 15, " ")
                sPrnStart &= " " & vbCrLf
                sPrnStart = "" & sPrnStart & sRow2 & sSpace & "流水号:" & sRow1 & vbCrLf
                '第三行 左字符串
                sHandle = "营业员:" & PGetValueFromPosDataDS("TEmployee", "JID", "JEmpCode", iHandleID)
                iLength = PGetStringLen(sHandle)
                '第三行 右字符串
                sRow2 = sDate
                ' When the salesperson text is too wide to fit beside the date, it is cut to the
                ' line width minus the date length minus 2; for example, a 19-character date keeps
                ' 19 characters of the salesperson text.
                If iLength > (iTotalLen - sRow2.Length) Then
                    sHandle = Strings.Left(sHandle, iTotalLen - sRow2.Length - 2)
                    iLength = PGetStringLen(sHandle)
                End If
                '空格字符串
                sSpace = objSystemLogic.StrToLenStr("", iTotalLen - iLength - sRow2.Length, " ")
                sPrnStart = "" & sPrnStart & sHandle & sSpace & sRow2 & vbCrLf
        End Select
        If sNameText = "" Then
            '设置表头
            sNameText = PSetNameLineText(iPrintFormatID)
        End If
        sPrnStart &= sNameText
        Return sPrnStart
    End Function

    '设置单行
    Public Function PSetPrintEachRowTxt(ByVal oCurPrnRow As DataRow, ByVal iPrintFormatID As Integer) As String
        ' Copies the row's table structure and puts a copy of the row in it, so the grid formatter
        ' sees exactly one row and the source table is left unchanged.
        Dim oTempDT As DataTable = oCurPrnRow.Table.Copy
        oTempDT.Clear()
        Dim oRow As DataRow = oTempDT.NewRow
        oRow.ItemArray = oCurPrnRow.ItemArray
        oTempDT.Rows.Add(oRow)

        ' Bill format 3 uses the Format4 grid builder; every other bill format goes through the
        ' general grid builder.
        Select Case ClientDataManage.ClientPara.iBillFormatID
            Case 3
                Return PSetGridTextFormat4(oTempDT, 0, False)
            Case Else
                Return PSetGridText(oTempDT, iPrintFormatID, False)
        End Select
    End Function

    '尾
    Public Function PSetPrintEndTxt(ByVal dBillAmt As Decimal, ByVal dCollAmt As Decimal, ByVal dOldAmt As Decimal, ByVal dChangeAmt As Decimal, ByVal MyCollectDT As DataTable) As String
        ' Builds the receipt footer by bill format: totals and payment lines, then any non-empty
        ' memo lines and five space-only lines, which every format gets.
        Dim sPrnEnd As String = ""
        Select Case ClientDataManage.ClientPara.iBillFormatID
            Case 3
                sPrnEnd &= sTotalText & vbCrLf
                sPrnEnd &= "总计:" & Format(dOldAmt, "##,##0.00") & vbCrLf
                ' Format 3 shows the undiscounted total, the discount and the discounted total;
                ' for example, an original total of 100 and a bill total of 90 print a discount of
                ' 10.00.
                sPrnEnd &= "折扣额:" & Format(dOldAmt - dBillAmt, "##,##0.00") & vbCrLf
                sPrnEnd &= "折实:" & Format(dBillAmt, "##,##0.00") & vbCrLf
                sPrnEnd &= PGetSettText(dCollAmt, MyCollectDT, True, 0D)
                sPrnEnd &= "找零:" & Format(dChangeAmt, "##,##0.00") & vbCrLf
            Case 4
                ' Format 4 replaces the footer entirely with the footer-template text, passing
                ' only the collected amount; the memo lines and trailing lines are still appended.
                sPrnEnd = PSetPrintTextByFooter(Nothing, Nothing, Nothing, dCollAmt)
            Case Else
                sPrnEnd &= sTotalText & vbCrLf
                sPrnEnd &= "总计:" & Format(dBillAmt, "##,##0.00") & vbCrLf
                ' Unlike format 3, this path adds an extra line break after the payment text.
                sPrnEnd &= PGetSettText(dCollAmt, MyCollectDT, True, 0D) & vbCrLf
                sPrnEnd &= "找零:" & Format(dChangeAmt, "##,##0.00") & vbCrLf
        End Select
        If ClientDataManage.ClientPara.sMemo1 <> "" Then
            sPrnEnd = sPrnEnd & ClientDataManage.ClientPara.sMemo1 & vbCrLf
        End If
        If ClientDataManage.ClientPara.sMemo2 <> "" Then
            sPrnEnd = sPrnEnd & ClientDataManage.ClientPara.sMemo2 & vbCrLf
        End If
        If ClientDataManage.ClientPara.sMemo3 <> "" Then
            sPrnEnd = sPrnEnd & ClientDataManage.ClientPara.sMemo3 & vbCrLf
        End If
        sPrnEnd &= " " & vbCrLf
        sPrnEnd &= " " & vbCrLf
        sPrnEnd &= " " & vbCrLf
        sPrnEnd &= " " & vbCrLf
        sPrnEnd &= " " & vbCrLf
        Return sPrnEnd
    End Function

#End Region

#End Region

#Region "客显"

    Public Sub PDisGoodsName(ByVal sName As String)

        ' Sends a goods name to the customer display. The command starts with ESC, then a
        ' two-letter code, then the text, and ends with a carriage return, written to the
        ' configured COM port.
        Dim sTran As String
        Try
            Select Case ClientDataManage.ClientPara.iPOSCutomDispID
                Case 11
                    ' For display types 11 and 13, names longer than 20 and shorter than 70
                    ' characters use the "QD" code and all others use "QA"; for example, a
                    ' 30-character name goes out with "QD".
                    If sName.Length > 20 And sName.Length < 70 Then
                        sTran = Chr(27) + "QD" & sName & Chr(13)
                        PCustomerDisp(sTran, ClientDataManage.ClientPara.iComID)
                    Else
                        sTran = Chr(27) + "QA" & sName & Chr(13)
                        PCustomerDisp(sTran, ClientDataManage.ClientPara.iComID)
                    End If
                Case 13
                    If sName.Length > 20 And sName.Length < 70 Then
                        sTran = Chr(27) + "QD" & sName & Chr(13)
                        PCustomerDisp(sTran, ClientDataManage.ClientPara.iComID)
                    Else
                        sTran = Chr(27) + "QA" & sName & Chr(13)
                        PCustomerDisp(sTran, ClientDataManage.ClientPara.iComID)
                    End If
                Case 14
                    ' Display type 14 always shows "Welcome" and ignores the name; unlisted
                    ' display types receive nothing.
                    sTran = Chr(27) + "QA" & "Welcome" & Chr(13)
                    PCustomerDisp(sTran, ClientDataManage.ClientPara.iComID)
            End Select

        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
