' Turns sales grid rows into plain receipt text by filling a template whose lines carry {tag}
' placeholders, each tag mapped to a row column, a formatted number, or an employee, settlement or
' card lookup. Both template renderers scan a line left to right and keep the template text
' already consumed, so its display width from PGetStringLen gives the column at which the next
' value is placed through objSystemLogic.PCutStrByCharLen. PGetGridPrnTxtByCustom repeats this for
' every row and ends each output line with CR LF, while PGetGridPrnTxtByCustom2 renders one row
' into a single string capped at the print width. Employee names come either from an Access query
' through objAccessOperate or from the in-memory TEmployee table, chosen by
' ClientPara.bUseAccessFile. PGetStrLineByAppoint separately picks the source lines in which one
' marker appears before another.
Partial Public Class POSOperate
    ''' <summary>
    ''' Supplies PCutStrByCharLen, which both renderers call before appending each placeholder
    ''' value.
    ''' </summary>
    Dim objSystemLogic As SystemShare.SystemLogic
    ''' <summary>
    ''' Queries TEmployee when ClientPara.bUseAccessFile is set; otherwise the in-memory
    ''' ClientPara.oPosDataDS tables are read instead.
    ''' </summary>
    Dim objAccessOperate As ClientDataManage.AccessOperate
#Region "打印格式代码 --将DataGrid中的内容按照自定义的格式转换为文本字符串"

    ''' <summary>
    ''' 返回按 模板自定义的打印格式 将DataGrid中的内容组织成 文本字符串
    ''' </summary>
    ''' <param name="myGridDT">From Data</param>
    ''' <param name="sBlockFormat">格式文本</param>
    ''' <param name="iPrnLen">打印宽度</param>
    ''' <param name="iJHandleID">用户自己输入的营业员号</param>
    ''' <returns>返回文本字符串</returns>
    ''' <remarks></remarks>
    Private Function PGetGridPrnTxtByCustom(ByVal myGridDT As DataTable, ByVal sBlockFormat As String, ByVal iPrnLen As Integer, ByVal iJHandleID As Integer) As String

        ' Stays Nothing when the table has no rows or the template has only blank lines, so
        ' callers can get Nothing rather than an empty string.
        Dim sGridContent As String
        sGridContent = Nothing
        Dim sBufRead As String
        Dim sBufStr As String
        Dim sBufStr2 As String
        Dim iBegin As Integer
        Dim iEnd As Integer
        Dim iSpaceNum As Integer
        Dim sItemName As String
        Dim sTagName As String
        Dim iIdx As Integer
        Dim oDataRow As DataRow
        Dim drr() As DataRow
        ' Each row is rendered with the whole template, so a three-line template over two rows
        ' gives six output lines in row order; a fresh reader is opened per row because the
        ' template has to be read from its start again.
        For iIdx = 0 To myGridDT.Rows.Count - 1
            oDataRow = myGridDT.Rows(iIdx)
            Dim sr As New System.IO.StringReader(sBlockFormat)
            Do While sr.Peek <> -1
                sBufRead = sr.ReadLine()
                ' Blank template lines are dropped and give no output line, not even an empty one.
                If sBufRead = "" Then
                    Continue Do
                Else
                    sBufStr2 = String.Copy(sBufRead)
                    ' sBufStr collects the template text consumed so far (literals and tags as
                    ' written), sBufStr2 holds the part still to scan, and sBufRead is reused as
                    ' the output line being built.
                    sBufStr = Nothing
                    sBufRead = Nothing
                    Do While sBufStr2.Length > 0
                        sItemName = Nothing
                        iBegin = sBufStr2.IndexOf("{") '查找格式化文件中是否出现“{”符号
                        iEnd = sBufStr2.IndexOf("}") '查找格式化文件中是否出现“}”符号
                        iSpaceNum = -1
                        ' Three cases: a well-formed {tag} lies ahead; a } comes before the first
                        ' {, and the text up to and including that } is copied literally; or no
                        ' pair is left, so the rest of the line is copied as is.
                        If iBegin >= 0 And iEnd >= 0 Then
                            If iBegin < iEnd Then
                                ' Mid is 1-based, so for "{名称} {数量}" with iBegin 0 and iEnd 3 this
                                ' takes 2 characters from position 2, giving 名称.
                                sTagName = Mid(sBufStr2, iBegin + 2, iEnd - iBegin - 1)
                                ' A tag not listed here leaves sItemName Nothing, so the
                                ' placeholder vanishes from the output while the alignment step
                                ' still runs.
                                Select Case sTagName
                                    Case "营业员编号"
                                        sItemName = CStr(oDataRow("JHandleID"))
                                    Case "营业员姓名"  '营业员 与 姓名 目前以JHandleID为主， 如果该JHandleID==0,则使用用户自己输入的营业员号
                                        ' The user-entered number replaces the row's handler only
                                        ' when the row holds 0 and a non-zero number was passed;
                                        ' in every other case the row's own JHandleID is looked
                                        ' up.
                                        If oDataRow("JHandleID") = 0 And iJHandleID <> 0 Then '使用用户自己输入的营业员 iJHandleID
                                            If ClientPara.bUseAccessFile Then
                                                drr = objAccessOperate.PSelectIntoDS("TEmployee", "*", " where JID = " & iJHandleID, False).Tables(0).Select()
                                            Else
                                                drr = ClientPara.oPosDataDS.Tables("TEmployee").Select("JID = " & iJHandleID)
                                            End If
                                            ' An unknown employee ID prints an empty name instead
                                            ' of failing.
                                            If drr.Length > 0 Then
                                                sItemName = drr(0)("JEmpName")
                                            Else
                                                sItemName = ""
                                            End If

                                        Else
                                            If ClientPara.bUseAccessFile Then '使用AccessFile
                                                drr = objAccessOperate.PSelectIntoDS("TEmployee", "*", " where JID = " & oDataRow("JHandleID"), False).Tables(0).Select()
                                            Else
                                                drr = ClientPara.oPosDataDS.Tables("TEmployee").Select("JID = " & oDataRow("JHandleID"))
                                            End If
                                            If drr.Length > 0 Then
                                                sItemName = drr(0)("JEmpName")
                                            Else
                                                sItemName = ""
                                            End If
                                        End If
                                    Case "编码"
                                        sItemName = oDataRow("JGoodsCode")
                                    Case "名称", "项目名称", "产品名称"
                                        sItemName = oDataRow("JGoodsName")
                                    Case "条形码"
                                        ' Version ID 60 prints the auxiliary code in place of the
                                        ' bar code.
                                        If SystemShare.SystemPara.iVerID = 60 Then
                                            sItemName = oDataRow("JAuxCode")
                                        Else
                                            sItemName = oDataRow("JBarCode")
                                        End If
                                    Case "序列号"
                                        sItemName = oDataRow("JProductCode")
                                    Case "颜色"
                                        sItemName = oDataRow("JAuxAttName1")
                                    Case "尺码"
                                        sItemName = oDataRow("JAuxAttName2")
                                    Case "规格", "配件"
                                        sItemName = oDataRow("JModel")
                                    Case "物料属性"
                                        If oDataRow("JGoodsAttribute") Is System.DBNull.Value Then
                                            sItemName = ""
                                        Else
                                            sItemName = oDataRow("JGoodsAttribute")
                                        End If
                                    Case "产地"
                                        sItemName = oDataRow("JPlace")
                                    Case "单位"
                                        sItemName = oDataRow("JUnit")
                                    Case "原价", "折前单价"
                                        sItemName = Format(oDataRow("JPointSalePrice"), ClientDataManage.ClientPara.sPriceDecBit)

                                    Case "现价", "折后单价"
                                        ' Under version ID 10 the current price is computed as
                                        ' list price times discount rate instead of being taken
                                        ' from JGridPrice; for example, a price of 20 at rate 0.8
                                        ' gives 16 before formatting.
                                        If SystemShare.SystemPara.iVerID = 10 Then
                                            sItemName = "   " & Format(oDataRow("JPointSalePrice") * oDataRow("JDiscRate"), ClientDataManage.ClientPara.sPriceDecBit)
                                        Else
                                            sItemName = "   " & Format(oDataRow("JGridPrice"), ClientDataManage.ClientPara.sPriceDecBit)
                                        End If

                                    Case "数量", "次数"
                                        sItemName = "  " & Format(oDataRow("JGridQty"), ClientDataManage.ClientPara.sQtyDecBit)

                                    Case "金额", "折后金额"
                                        sItemName = "   " & Format(oDataRow("JGridAmt"), "0.00")

                                    Case "税率"
                                        ' A rate of 0.25 is printed as 25%.
                                        sItemName = Val(oDataRow("JTaxRate") * 100) & "%"
                                    Case "折扣率"
                                        ' For these five price attribute IDs the text in
                                        ' JPriceStatus is printed instead of a numeric rate; any
                                        ' other ID prints JDiscRate with two decimals.
                                        If oDataRow("JPriceAttID") = 5 Or oDataRow("JPriceAttID") = 6 Or oDataRow("JPriceAttID") = 1 Or oDataRow("JPriceAttID") = 11 Or oDataRow("JPriceAttID") = 2 Then
                                            sItemName = oDataRow("JPriceStatus")
                                        Else
                                            sItemName = Format(oDataRow("JDiscRate"), "0.00")
                                        End If
                                    Case "折前金额"
                                        sItemName = "  " & Format(oDataRow("JPreGridAmt"), "0.00")
                                    Case "营业员"
                                        sItemName = PGetValueFromPosDataDS("TEmployee", "JID", "JEmpName", oDataRow("JHandleID"))
                                    Case "支付方式"
                                        sItemName = PGetValueFromPosDataDS("TPosSettlement", "JID", "JClassName", oDataRow("JSettlementID"))
                                    Case "卡号"
                                        ' Unlike the single-row renderer, the card code is passed
                                        ' through PGetCarNo before printing.
                                        sItemName = PGetCarNo(PGetValueFromPosDataDS("VSaveCard", "JID", "JSaveCardCode", oDataRow("JSaveCardID")))
                                End Select
                                ' Width is measured on the template text, not on the output, so a
                                ' value starts where its tag starts in the template; in "{名称}
                                ' {数量}" the second value is placed at the width of "{名称} "
                                ' whatever the length of the goods name.
                                iSpaceNum = PGetStringLen(sBufStr & Mid(sBufStr2, 1, iBegin))
                            Else
                                ' A stray } before the next { is kept as literal text, and the
                                ' scan resumes after it.
                                sItemName = Mid(sBufStr2, 1, iEnd + 1)
                            End If
                        Else
                            sItemName = sBufStr2
                        End If

                        If iSpaceNum = -1 Then
                            sBufRead = sBufRead & sItemName
                        Else
                            ' The output so far plus the literal text in front of the tag is
                            ' passed with the target width to PCutStrByCharLen, so earlier values
                            ' that ran long or short do not shift the columns that follow.
                            sBufRead = objSystemLogic.PCutStrByCharLen(sBufRead & Mid(sBufStr2, 1, iBegin), iSpaceNum)
                            sBufRead = sBufRead & sItemName
                        End If
                        If iBegin >= 0 Then
                            ' When no } exists, the rest of the line has already been copied, so
                            ' scanning stops; otherwise the consumed part moves into sBufStr and
                            ' scanning continues after the }, e.g. " {数量}" remains after "{名称}".
                            If sBufStr2.Length > iEnd And iEnd >= 0 Then
                                sBufStr = sBufStr & Mid(sBufStr2, 1, iEnd + 1)
                                sBufStr2 = Mid(sBufStr2, iEnd + 2)
                            Else
                                sBufStr2 = ""
                            End If
                        Else
                            sBufStr2 = ""
                        End If
                    Loop
                    ' Each output line is cut to the print width before CR LF is added, so
                    ' anything past iPrnLen characters is lost rather than wrapped.
                    sBufRead = Left(sBufRead, iPrnLen)
                    sBufRead = sBufRead & vbCrLf
                    sGridContent = sGridContent & sBufRead
                End If
            Loop
            sr.Close()
        Next
        Return sGridContent
    End Function

    ''' <summary>
    ''' Renders one data row with the same placeholder scan as PGetGridPrnTxtByCustom, but without
    ''' the user-entered employee override, without CR LF between template lines and without
    ''' PGetCarNo on card codes; returns Nothing if every template line is blank.
    ''' </summary>
    Private Function PGetGridPrnTxtByCustom2(ByVal oRow As System.Data.DataRow, ByVal sBlockFormat As String, ByVal iPrnLen As Integer) As String
        Dim sOneNewRow As String
        sOneNewRow = Nothing
        Dim sBufRead As String
        Dim sBufStr As String
        Dim sBufStr2 As String
        Dim iBegin As Integer
        Dim iEnd As Integer
        Dim iSpaceNum As Integer
        Dim sItemName As String
        Dim sTagName As String
        Dim drr() As DataRow
        Dim sr As New System.IO.StringReader(sBlockFormat)
        Do While sr.Peek <> -1
            sBufRead = sr.ReadLine()
            If sBufRead = "" Then
                Continue Do
            Else
                sBufStr2 = String.Copy(sBufRead)
                sBufStr = Nothing
                sBufRead = Nothing
                Do While sBufStr2.Length > 0
                    sItemName = Nothing
                    iBegin = sBufStr2.IndexOf("{") '查找格式化文件中是否出现“{”符号
                    iEnd = sBufStr2.IndexOf("}") '查找格式化文件中是否出现“}”符号
                    iSpaceNum = -1
                    If iBegin >= 0 And iEnd >= 0 Then
                        If iBegin < iEnd Then
                            sTagName = Mid(sBufStr2, iBegin + 2, iEnd - iBegin - 1)
                            Select Case sTagName
                                Case "营业员编号"
                                    sItemName = CStr(oRow("JHandleID"))
                                ' Looks up the row's own JHandleID in every case; there is no
                                ' fallback to a user-entered number here.
                                Case "营业员姓名"
                                    If ClientPara.bUseAccessFile Then '使用AccessFile
                                        drr = objAccessOperate.PSelectIntoDS("TEmployee", "*", " where JID = " & oRow("JHandleID"), False).Tables(0).Select()
                                    Else
                                        drr = ClientPara.oPosDataDS.Tables("TEmployee").Select("JID = " & oRow("JHandleID"))
                                    End If

                                    If drr.Length > 0 Then
                                        sItemName = drr(0)("JEmpName")
                                    Else
                                        sItemName = ""
                                    End If
                                Case "编码"
                                    sItemName = oRow("JGoodsCode")
                                Case "名称", "项目名称", "产品名称"
                                    sItemName = oRow("JGoodsName")
                                Case "条形码"
                                    ' A null bar code is written back into the caller's row as an
                                    ' empty string, so rendering changes the row; a blank bar code
                                    ' then falls back to the goods code.
                                    If IsDBNull(oRow("JBarCode")) Then
                                        oRow("JBarCode") = ""
                                    End If
                                    If Trim(oRow("JBarCode")) = "" Then
                                        sItemName = oRow("JGoodsCode")
                                    Else
                                        sItemName = oRow("JBarCode")
                                    End If

                                Case "序列号"
                                    sItemName = oRow("JProductCode")
                                Case "颜色"
                                    sItemName = oRow("JAuxAttName1")
                                Case "尺码"
                                    sItemName = oRow("JAuxAttName2")
                                Case "规格", "配件"
                                    sItemName = oRow("JModel")
                                Case "物料属性"
                                    If oRow("JGoodsAttribute") Is System.DBNull.Value Then
                                        sItemName = ""
                                    Else
                                        sItemName = oRow("JGoodsAttribute")
                                    End If
                                Case "产地"
                                    sItemName = oRow("JPlace")
                                Case "单位"
                                    sItemName = oRow("JUnit")
                                Case "原价", "折前单价"
                                    sItemName = Format(oRow("JPointSalePrice"), ClientDataManage.ClientPara.sPriceDecBit)

                                Case "现价", "折后单价"

                                    If SystemShare.SystemPara.iVerID = 10 Then
                                        sItemName = "   " & Format(oRow("JPointSalePrice") * oRow("JDiscRate"), ClientDataManage.ClientPara.sPriceDecBit)
                                    Else
                                        sItemName = "   " & Format(oRow("JGridPrice"), ClientDataManage.ClientPara.sPriceDecBit)
                                    End If


                                Case "数量", "次数"
                                    sItemName = "  " & Format(oRow("JGridQty"), ClientDataManage.ClientPara.sQtyDecBit)

                                Case "金额", "折后金额"
                                    sItemName = "   " & Format(oRow("JGridAmt"), "0.00")

                                Case "税率"
                                    sItemName = Val(oRow("JTaxRate") * 100) & "%"
                                Case "折扣率"
                                    If oRow("JPriceAttID") = 5 Or oRow("JPriceAttID") = 6 Or oRow("JPriceAttID") = 1 Or oRow("JPriceAttID") = 11 Or oRow("JPriceAttID") = 2 Then
                                        sItemName = oRow("JPriceStatus")
                                    Else
                                        sItemName = Format(oRow("JDiscRate"), "0.00")
                                    End If

                                Case "折前金额"
                                    sItemName = "  " & Format(oRow("JPreGridAmt"), "0.00")
                                Case "营业员"
                                    sItemName = PGetValueFromPosDataDS("TEmployee", "JID", "JEmpName", oRow("JHandleID"))
                                Case "支付方式"
                                    sItemName = PGetValueFromPosDataDS("TPosSettlement", "JID", "JClassName", oRow("JSettlementID"))
                                Case "卡号"
                                    sItemName = PGetValueFromPosDataDS("VSaveCard", "JID", "JSaveCardCode", oRow("JSaveCardID"))
                            End Select
                            ' Uses the same template-width alignment as the grid renderer: the
                            ' value starts at the display width of the template text before its
                            ' tag.
                            iSpaceNum = PGetStringLen(sBufStr & Mid(sBufStr2, 1, iBegin))
                        Else
                            sItemName = Mid(sBufStr2, 1, iEnd + 1)
                        End If
                    Else
                        sItemName = sBufStr2
                    End If

                    If iSpaceNum = -1 Then
                        sBufRead = sBufRead & sItemName
                    Else
                        sBufRead = objSystemLogic.PCutStrByCharLen(sBufRead & Mid(sBufStr2, 1, iBegin), iSpaceNum)
                        sBufRead = sBufRead & sItemName
                    End If
                    If iBegin >= 0 Then
                        If sBufStr2.Length > iEnd And iEnd >= 0 Then
                            sBufStr = sBufStr & Mid(sBufStr2, 1, iEnd + 1)
                            sBufStr2 = Mid(sBufStr2, iEnd + 2)
                        Else
                            sBufStr2 = ""
                        End If
                    Else
                        sBufStr2 = ""
                    End If
                Loop
                ' Template lines are joined with no separator, and the running total is cut to
                ' iPrnLen each time, so the whole row fits in one string of at most iPrnLen
                ' characters and later lines are lost once the limit is reached.
                sOneNewRow = Left(sOneNewRow & sBufRead, iPrnLen)
            End If
        Loop
        sr.Close()
        Return sOneNewRow
    End Function


#End Region


    ''' <summary>
    ''' 获取包含指定字符串的所有整行的字符串
    ''' </summary>
    ''' <param name="sSource">源字符串</param>
    ''' <param name="sFirstStr">要查找的第一个字符串</param>
    ''' <param name="sSecondStr">要查找的第二个字符串</param>
    ''' <returns>如果该行包含指定的字符串，返回该行。如果该行不含有指定字符串，则返回空</returns>
    ''' <remarks></remarks>
    Private Function PGetStrLineByAppoint(ByVal sSource As String, ByVal sFirstStr As String, ByVal sSecondStr As String) As String
        Dim sBufRead As String
        Dim sBufStr2 As String
        Dim sResult As String
        ' Collects every matching source line whole, each followed by CR LF, in source order;
        ' stays empty when no line matches.
        sResult = ""
        Dim sr As New System.IO.StringReader(sSource)
        Do While sr.Peek <> -1
            sBufRead = sr.ReadLine()
            sBufStr2 = String.Copy(sBufRead)
            ' An empty source line never enters this loop and so is never returned.
            Do While sBufStr2.Length > 0
                Dim iBegin As Integer
                Dim iEnd As Integer
                iBegin = sBufStr2.IndexOf(sFirstStr) '查找第一个字符串开始的位置
                iEnd = sBufStr2.IndexOf(sSecondStr) '查找第二个字符串开始的位置
                ' A line is kept once an occurrence of sFirstStr is found before an occurrence of
                ' sSecondStr; with markers { and }, "a}{b}" first finds } at 1 before { at 2, so
                ' the text through that } is dropped and "{b}" then matches.
                If iBegin >= 0 And iEnd >= 0 And iBegin < iEnd Then
                    sResult = sResult & sBufRead & vbCrLf
                    Exit Do
                ElseIf iBegin >= 0 Then
                    ' Only the first character of sSecondStr is skipped past; the line is dropped
                    ' when sSecondStr is absent or sFirstStr no longer occurs.
                    If sBufStr2.Length > iEnd And iEnd >= 0 Then
                        sBufStr2 = Mid(sBufStr2, iEnd + 2)
                    Else
                        sBufStr2 = ""
                    End If
                Else
                    sBufStr2 = ""
                End If
            Loop
        Loop
        sr.Close()
        Return sResult
    End Function

End Class
