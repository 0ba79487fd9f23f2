' Drives a customer-facing display over a serial port and formats two receipt-printer reports for
' the POS. The display methods branch on ClientPara.iPOSCutomDispID and send control strings
' through one of four routes: PCom_sendByDIYLED8, PCustomerDisp, PCustomerDisp2400 or com_send.
' They swallow every exception, so a display error never reaches the caller. The report methods
' read a DataTable by column position and pad each cell to a width measured in bytes by
' PGetStringLen. They build the whole text in the shared sPrintText field and then hand it to
' PPOSPrint.
Imports ClientDataManage
Imports SystemShare.MsgShow
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Data.SqlClient
Imports ClientShare.DBDefPos

Partial Public Class POSOperate
    ''' <summary>
    ''' Message helper used to show message ID 60233 when a report is given a missing or empty
    ''' table.
    ''' </summary>
    Private objmsg As SystemShare.MsgShow
    ''' <summary>
    ''' Report layout widths, measured in bytes. iTotalLen is the width of the dashed rule line, and
    ''' the others are the widths each cell is padded to. They are set at the start of each handled
    ''' report, so one report's layout does not carry into the next.
    ''' </summary>
    Private iTotalLen, iFirstLen, iSecLen, iThirdLen, iFourthLen As Integer
    ''' <summary>
    ''' sPrintText holds the full report text for the whole run and is passed to PPOSPrint at the
    ''' end. The four space fields hold the padding for the current line and are overwritten on
    ''' every row.
    ''' </summary>
    Private sPrintText, sFirstSpace, sSecSpace, sThirdSpace, sFourthSpace As String
    '/************************************************************************
    '*                                                                       
    '* Function   : 关闭自定义LED8客显串口
    '*                                                                       
    '***********************************************************************/
    Public Sub PCloseComByDIYLED8()
        ' Only display type 1 is handled here; for any other ID the call does nothing.
        If ClientDataManage.ClientPara.iPOSCutomDispID = 1 Then
            Try
                ' Any error from com_rest is discarded, so this call cannot throw into the caller.
                com_rest()
            Catch ex As Exception
            End Try
        End If
    End Sub
    '/************************************************************************
    '*                                                                       
    '* Function   : 客显显示总计金额
    '*                                                                       
    '* Inputs     :     Name      Type      Content        
    '*                  dAmt      Decimal      None
    '*                                                                       
    '***********************************************************************/
    Public Sub PDispTotalAmt(ByVal dAmt As Decimal)
        ' Each display ID has its own control sequence and send routine, and IDs 3 to 8 or any
        ' unlisted ID send nothing. A zero amount gets fixed text. Any other amount goes through
        ' CStr, which uses the current culture and keeps the Decimal's own scale, so 12.5 shows as
        ' "12.5" and 12.50 as "12.50".
        Try
            Dim sDispText As String
            Select Case ClientDataManage.ClientPara.iPOSCutomDispID
                Case 1
                    ' Chr(12) is the ASCII form feed, sent on its own before the mode command.
                    sDispText = Chr(12)
                    PCom_sendByDIYLED8(sDispText)
                    sDispText = Chr(27) & "s2"
                    PCom_sendByDIYLED8(sDispText)
                    ' For a zero total this type gets ESC "@" instead of an amount line, so no
                    ' "0.00" is written. A total of 25.8 instead sends ESC "QA25.8" followed by a
                    ' carriage return.
                    If dAmt = 0 Then
                        sDispText = Chr(27) & "@"
                        PCom_sendByDIYLED8(sDispText)
                    Else
                        sDispText = Chr(27) & "QA" & CStr(dAmt) & Chr(13)
                        PCom_sendByDIYLED8(sDispText)
                    End If
                ' Type 2 sends a single string with no form feed or mode command, and puts a title
                ' before the amount; zero is written as the literal "0.00".
                Case 2
                    Dim sTitle As String = "总计 "
                    If dAmt = 0 Then
                        sDispText = Chr(27) & "QA" & sTitle & "0.00" & Chr(13)
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    Else
                        sDispText = Chr(27) & "QA" & sTitle & CStr(dAmt) & Chr(13)
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    End If
                ' Same sequence as type 1 (form feed, ESC "s2", then ESC "@" or the amount), but
                ' sent through PCustomerDisp2400 on ClientPara.iComID.
                Case 9
                    sDispText = Chr(12)
                    PCustomerDisp2400(sDispText, ClientDataManage.ClientPara.iComID)
                    sDispText = Chr(27) & "s2"
                    PCustomerDisp2400(sDispText, ClientDataManage.ClientPara.iComID)
                    If dAmt = 0 Then
                        sDispText = Chr(27) & "@"
                        PCustomerDisp2400(sDispText, ClientDataManage.ClientPara.iComID)
                    Else
                        sDispText = Chr(27) & "QA" & CStr(dAmt) & Chr(13)
                        PCustomerDisp2400(sDispText, ClientDataManage.ClientPara.iComID)
                    End If
                Case 10
                    sDispText = Chr(12)
                    PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    ' Type 10 passes binary parameters Chr(2) and Chr(1) to ESC "s", where types 1
                    ' and 9 use the ASCII text "2".
                    sDispText = Chr(27) & "s" & Chr(2) & Chr(1)
                    PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    If dAmt = 0 Then
                        sDispText = Chr(27) & "QA0.00" & Chr(13)
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    Else
                        sDispText = Chr(27) & "QA" & CStr(dAmt) & Chr(13)
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    End If
                ' Types 11 and 14 share this branch: no form feed, just the "QB" command with an
                ' English "Total:" label followed by three spaces.
                Case 11, 14
                    If dAmt = 0 Then
                        sDispText = Chr(27) & "QBTotal:   0.00" & Chr(13)
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    Else
                        sDispText = Chr(27) & "QBTotal:   " & CStr(dAmt) & Chr(13)
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    End If
                Case 12
                    sDispText = Chr(27) & "s2"
                    ' com_send takes an explicit length, so Len is taken from each string just
                    ' before it is sent. This type sends no form feed first.
                    com_send(sDispText, Len(sDispText))
                    If dAmt = 0 Then
                        sDispText = Chr(27) & "QA0.00" & Chr(13)
                        com_send(sDispText, Len(sDispText))
                    Else
                        sDispText = Chr(27) & "QA" & CStr(dAmt) & Chr(13)
                        com_send(sDispText, Len(sDispText))
                    End If
                ' Type 13 is the Chinese-labelled counterpart of the 11/14 branch, using the same
                ' "QB" command and spacing.
                Case 13
                    If dAmt = 0 Then
                        sDispText = Chr(27) & "QB总计:   0.00" & Chr(13)
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    Else
                        sDispText = Chr(27) & "QB总计:   " & CStr(dAmt) & Chr(13)
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    End If
                ' These types are recognised but send nothing, the same result as an unlisted ID.
                Case 3, 4, 5, 6, 7, 8
            End Select
        Catch ex As Exception
        End Try
    End Sub
    '/************************************************************************
    '*                                                                       
    '* Function   : 客显显示找零金额
    '*                                                                       
    '* Inputs     :     Name      Type      Content        
    '*                  dAmt      Decimal      None
    '*                                                                       
    '***********************************************************************/
    Public Sub PDispClredAmt(ByVal dAmt As Decimal)
        ' Mirrors PDispTotalAmt for the change amount, with the same per-type send routes and the
        ' same swallowed errors. Several types differ: types 1, 9 and 12 select "s4" instead of
        ' "s2", and type 1 writes "0.00" for zero instead of ESC "@". Types 11 and 14 split apart
        ' here, and 11, 13 and 14 lay out their label differently.
        Try
            Dim sDispText As String
            Select Case ClientDataManage.ClientPara.iPOSCutomDispID
                Case 1
                    sDispText = Chr(12)
                    PCom_sendByDIYLED8(sDispText)
                    sDispText = Chr(27) & "s4"
                    PCom_sendByDIYLED8(sDispText)
                    ' Unlike the total path, a zero change on type 1 is written as "0.00". A
                    ' change of 3.5 sends ESC "QA3.5" and a carriage return.
                    If dAmt = 0 Then
                        sDispText = Chr(27) & "QA0.00" & Chr(13)
                        PCom_sendByDIYLED8(sDispText)
                    Else
                        sDispText = Chr(27) & "QA" & CStr(dAmt) & Chr(13)
                        PCom_sendByDIYLED8(sDispText)
                    End If
                Case 2
                    Dim sTitle As String = "找续 "
                    If dAmt = 0 Then
                        sDispText = Chr(27) & "QA" & sTitle & "0.00" & Chr(13)
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    Else
                        sDispText = Chr(27) & "QA" & sTitle & CStr(dAmt) & Chr(13)
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    End If
                Case 9
                    sDispText = Chr(12)
                    PCustomerDisp2400(sDispText, ClientDataManage.ClientPara.iComID)
                    sDispText = Chr(27) & "s4"
                    PCustomerDisp2400(sDispText, ClientDataManage.ClientPara.iComID)
                    If dAmt = 0 Then
                        sDispText = Chr(27) & "QA0.00" & Chr(13)
                        PCustomerDisp2400(sDispText, ClientDataManage.ClientPara.iComID)
                    Else
                        sDispText = Chr(27) & "QA" & CStr(dAmt) & Chr(13)
                        PCustomerDisp2400(sDispText, ClientDataManage.ClientPara.iComID)
                    End If
                Case 10
                    sDispText = Chr(12)
                    PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    ' Type 10 passes Chr(5) here where the total path passes Chr(2).
                    sDispText = Chr(27) & "s" & Chr(5) & Chr(1)
                    PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    If dAmt = 0 Then
                        sDispText = Chr(27) & "QA0.00" & Chr(13)
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    Else
                        sDispText = Chr(27) & "QA" & CStr(dAmt) & Chr(13)
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    End If
                ' Type 11 uses three separate sends: the form feed, then the plain "Change:" label
                ' with no escape prefix, then ESC "l" with Chr(11) and Chr(2) before the amount.
                ' No carriage return ends the last string.
                Case 11
                    sDispText = Chr(12)
                    PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    sDispText = "Change:"
                    PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    If dAmt = 0 Then
                        sDispText = Chr(27) & "l" & Chr(11) & Chr(2) & "0.00"
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    Else
                        sDispText = Chr(27) & "l" & Chr(11) & Chr(2) & CStr(dAmt)
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    End If
                ' Type 14 shared the total branch with type 11 but differs here. It starts with
                ' Chr(17) instead of a form feed and puts the label and amount in one "QA" string.
                Case 14
                    sDispText = Chr(17)
                    PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    If dAmt = 0 Then
                        sDispText = Chr(27) & "QAChange:0.00" & Chr(13)
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    Else
                        sDispText = Chr(27) & "QAChange:" & CStr(dAmt) & Chr(13)
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    End If
                ' Only the mode command differs from the type 12 total path.
                Case 12
                    sDispText = Chr(27) & "s4"
                    com_send(sDispText, Len(sDispText))
                    If dAmt = 0 Then
                        sDispText = Chr(27) & "QA0.00" & Chr(13)
                        com_send(sDispText, Len(sDispText))
                    Else
                        sDispText = Chr(27) & "QA" & CStr(dAmt) & Chr(13)
                        com_send(sDispText, Len(sDispText))
                    End If
                ' Type 13 sends ESC "@", then the label, then the bare amount, as three separate
                ' writes with no carriage return.
                Case 13
                    sDispText = Chr(27) & "@"
                    PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    sDispText = "找零:"
                    PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    If dAmt = 0 Then
                        sDispText = "0.00"
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    Else
                        sDispText = CStr(dAmt)
                        PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                    End If
                Case 3, 4, 5, 6, 7, 8
            End Select
        Catch ex As Exception
        End Try
    End Sub
    '/************************************************************************
    '*                                                                       
    '* Function   : 客显清屏
    '*                                                                       
    '***********************************************************************/
    Public Sub PBuyerDisplayCls()
        ' The thank-you text is only a default and reaches the display only for types 2 and 13.
        ' Every other branch overwrites it with a single control character before sending.
        Dim sDispText As String = "谢谢惠顾！"
        Try
            ' Types 1, 9, 10, 11 and 12 get a lone form feed, and type 14 gets Chr(17). Errors are
            ' swallowed as in the other display methods.
            Select Case ClientDataManage.ClientPara.iPOSCutomDispID
                Case 1
                    sDispText = Chr(12)
                    PCom_sendByDIYLED8(sDispText)
                Case 2
                    PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                Case 9
                    sDispText = Chr(12)
                    PCustomerDisp2400(sDispText, ClientDataManage.ClientPara.iComID)
                Case 10
                    sDispText = Chr(12)
                    PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                Case 11
                    sDispText = Chr(12)
                    PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                Case 14
                    sDispText = Chr(17)
                    PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                Case 12
                    sDispText = Chr(12)
                    com_send(sDispText, Len(sDispText))
                Case 13
                    PCustomerDisp(sDispText, ClientDataManage.ClientPara.iComID)
                Case 3, 4, 5, 6, 7, 8
            End Select
        Catch ex As Exception
        End Try
    End Sub
    '/************************************************************************
    '*                                                                       
    '* Function   : 从基础数据中取得指定列的值
    '*                                                                       
    '* Inputs     :     Name      Type      Content        
    '*                  sTName      String      表名
    '*                  sFirstColName      String      条件列名
    '*                  sSecondtColName      String      取值列名
    '*                  oValue      Object      条件值
    '*                                                                       
    '***********************************************************************/
    Private Function PGetValueFromPosDataDS(ByVal sTName As String, ByVal sFirstColName As String, ByVal sSecondtColName As String, ByVal oValue As Object) As Object
        ' Finds the first row of table sTName whose sFirstColName equals oValue and returns its
        ' sSecondtColName value. It reads the Access file or the in-memory ClientPara.oPosDataDS,
        ' depending on bUseAccessFile. oValue is joined into the condition text as it stands, so a
        ' text value must carry its own quotes. With no match, or with a Nothing data set from the
        ' Access path, the result stays the empty string.
        Dim myDatarows() As DataRow = Nothing
        Dim oResult As Object = ""
        If ClientDataManage.ClientPara.bUseAccessFile Then
            ' The Access path sends the condition as a literal " where ..." clause and asks only
            ' for the result column, so every returned row is treated as a match.
            Dim myDataSet As DataSet = objAccessOperate.PSelectFromPBasicDataMdb(sTName, sSecondtColName, " where " & sFirstColName & " = " & oValue)
            If Not myDataSet Is Nothing Then
                myDatarows = myDataSet.Tables(0).Select()
            End If
        Else
            ' This path uses DataTable.Select filter syntax. If sTName is not in oPosDataDS,
            ' Tables(sTName) returns Nothing and the Select call throws; nothing here catches it.
            myDatarows = ClientDataManage.ClientPara.oPosDataDS.Tables(sTName).Select(sFirstColName & " = " & oValue)
        End If
        If Not myDatarows Is Nothing AndAlso myDatarows.Length > 0 Then
            ' Only the first matching row is used and any further matches are ignored. The value
            ' is returned as stored, so it may be DBNull.
            oResult = myDatarows(0).Item(sSecondtColName)
        End If
        Return oResult
    End Function
    '/************************************************************************
    '*                                                                       
    '* Function   : 打印本地收款统计
    '*                                                                       
    '* Inputs     :     Name      Type      Content        
    '*                 myDatatable      DataTable      None
    '*                  iFunctionID          Integer        None
    '* Outputs    : 
    '*                                                                       
    '* Returns    : 
    '*                                                                       
    '* Notes      :
    '*                                                                       
    '***********************************************************************/
    Public Sub PPrintLocalCollectedData(ByVal myDatatable As DataTable, ByVal iFunctionID As Integer)
        Dim i As Integer
        Dim sFirstColumnData As String = Nothing '单号
        Dim sSecondColumnData As String = Nothing '日期
        Dim sThirdColumnData As String = Nothing '收款员
        Dim sFourthColumnData As String = Nothing 'POS号
        Dim dTotalAmt As Decimal
        Dim myDatarow As DataRow
        Dim sColumnNameArray() As String
        ' A missing table and an empty table get the same message and print nothing.
        If myDatatable Is Nothing Then
            objmsg.PMsgIDFromXml(60233)
            Exit Sub
        End If
        If myDatatable.Rows.Count = 0 Then
            objmsg.PMsgIDFromXml(60233)
            Exit Sub
        End If

        ' The function ID chooses the title, widths and headings. It also removes named columns
        ' from the caller's own DataTable, so the remaining columns line up with the positional
        ' indexes used below, and the caller sees them gone afterwards. Any other ID sets none of
        ' these, so sPrintText and the widths keep whatever the previous report left.
        Select Case iFunctionID
            Case 61904, 61909 '销售商品临时统计
                If myDatatable.Columns.Contains("JDeptName") Then
                    myDatatable.Columns.Remove("JDeptName")
                End If
                sPrintText = "        收款统计" & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                iTotalLen = 29 '字符数
                iFirstLen = 9 '日期
                iSecLen = 10 '收款员
                iThirdLen = 10 '方式
                iFourthLen = 10
                sFirstColumnData = "日期"
                sSecondColumnData = "收款人"
                sThirdColumnData = "方式"
                sFourthColumnData = "金额"

            ' Each of the six columns is dropped only if present, so the incoming table may vary
            ' as long as the columns left end up in the order read below.
            Case 61911 '零售日收款汇总表
                If myDatatable.Columns.Contains("JMachineID") Then
                    myDatatable.Columns.Remove("JMachineID")
                End If
                If myDatatable.Columns.Contains("JHandleName") Then
                    myDatatable.Columns.Remove("JHandleName")
                End If
                If myDatatable.Columns.Contains("JDeptCode") Then
                    myDatatable.Columns.Remove("JDeptCode")
                End If
                If myDatatable.Columns.Contains("JDeptName") Then
                    myDatatable.Columns.Remove("JDeptName")
                End If
                If myDatatable.Columns.Contains("JSaleName") Then
                    myDatatable.Columns.Remove("JSaleName")
                End If
                If myDatatable.Columns.Contains("JTeamCode") Then
                    myDatatable.Columns.Remove("JTeamCode")
                End If
                sPrintText = "        零售日收款汇总表" & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                iTotalLen = 29 '字符数
                iFirstLen = 9 '日期
                iSecLen = 8 '流水号
                iThirdLen = 10 '收款员
                iFourthLen = 10
                sFirstColumnData = "日期"
                sSecondColumnData = "流水号"
                sThirdColumnData = "收款员"
                sFourthColumnData = "金额"
        End Select
        ' Names are captured after the removals, so the indexes refer to the reduced table. If the
        ' table has fewer columns than an index used below, reading that row throws.
        ReDim sColumnNameArray(myDatatable.Columns.Count - 1)
        For i = 0 To myDatatable.Columns.Count - 1
            sColumnNameArray(i) = myDatatable.Columns(i).ColumnName
        Next

        ' Heading padding uses PGetStringLen's byte count. If each Chinese character converts to
        ' two bytes, "日期" measures 4 and gets 5 spaces to fill iFirstLen of 9. The fourth heading
        ' is not padded; it follows the third after two fixed spaces.
        sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - Me.PGetStringLen(sFirstColumnData), " ")
        sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - Me.PGetStringLen(sSecondColumnData), " ")
        sThirdSpace = objSystemLogic.StrToLenStr("", iThirdLen - Me.PGetStringLen(sThirdColumnData), " ")
        Me.sPrintText = Me.sPrintText & sFirstColumnData & sFirstSpace & sSecondColumnData & _
        sSecSpace & sThirdColumnData & "  " & sFourthColumnData & Chr(13) & Chr(10)
        ' The rule line is built by StrToLenStr from iTotalLen and "-".
        Me.sPrintText = Me.sPrintText & objSystemLogic.StrToLenStr("", iTotalLen, "-") & Chr(13) & Chr(10)
        If Not myDatatable Is Nothing Then
            If myDatatable.Rows.Count > 0 Then
                dTotalAmt = 0
                For Each myDatarow In myDatatable.Rows
                    ' Column 0 is formatted as a date with a two-digit year (yy-MM-dd). A DBNull
                    ' date leaves the cell empty, but it is still padded.
                    If myDatarow.Item(sColumnNameArray(0)) Is DBNull.Value Then
                        sFirstColumnData = ""
                    Else
                        sFirstColumnData = Format(myDatarow.Item(sColumnNameArray(0)), "yy-MM-dd")
                    End If
                    If myDatarow.Item(sColumnNameArray(1)) Is DBNull.Value Then
                        sSecondColumnData = ""
                    Else
                        ' The length test counts characters, while the padding counts bytes. A
                        ' longer value is cut to iSecLen / 2 characters: with iSecLen 10 a
                        ' 12-character name keeps 5, and with 8 it keeps 4.
                        If myDatarow.Item(sColumnNameArray(1)).ToString.Length > iSecLen Then
                            sSecondColumnData = Left(myDatarow.Item(sColumnNameArray(1)), iSecLen / 2)
                        Else
                            sSecondColumnData = myDatarow.Item(sColumnNameArray(1))
                        End If
                    End If
                    ' Only 61904 uses this layout: third cell from column 3, amount from column 2
                    ' with "N2" formatting, and a running total. 61909 and 61911 take the Else
                    ' branch, which prints columns 2 and 3 and keeps no total.
                    If iFunctionID = 61904 Then
                        If myDatarow.Item(sColumnNameArray(3)) Is DBNull.Value Then
                            sThirdColumnData = ""
                        Else
                            If myDatarow.Item(sColumnNameArray(3)).ToString.Length > iThirdLen Then
                                sThirdColumnData = Left(myDatarow.Item(sColumnNameArray(3)), iThirdLen / 2)
                            Else
                                sThirdColumnData = myDatarow.Item(sColumnNameArray(3))
                            End If
                        End If
                        If myDatarow.Item(sColumnNameArray(2)) Is DBNull.Value Then
                            sFourthColumnData = "0"
                        Else
                            sFourthColumnData = Format(myDatarow.Item(sColumnNameArray(2)), "N2")
                            ' The total adds column 4 of the row, not the column 2 value printed
                            ' on the line. A DBNull in column 2 prints "0" and skips the addition.
                            dTotalAmt = dTotalAmt + myDatarow.Item(sColumnNameArray(4))
                        End If
                    Else
                        ' The third cell comes from column 2 with the same halving cut as the
                        ' second cell.
                        If myDatarow.Item(sColumnNameArray(2)) Is DBNull.Value Then
                            sThirdColumnData = ""
                        Else
                            If myDatarow.Item(sColumnNameArray(2)).ToString.Length > iThirdLen Then
                                sThirdColumnData = Left(myDatarow.Item(sColumnNameArray(2)), iThirdLen / 2)
                            Else
                                sThirdColumnData = myDatarow.Item(sColumnNameArray(2))
                            End If
                        End If
                        ' This amount has no DBNull check, and "##0.00" adds no group separators,
                        ' so 1234.5 prints as "1234.50".
                        sFourthColumnData = Format(myDatarow.Item(sColumnNameArray(3)), "##0.00")
                    End If
                    ' Padding is recomputed for every row from the new cell texts. The amount's
                    ' spaces go before it, counted by character length, so "12.50" with iFourthLen
                    ' 10 gets 5 leading spaces and ends flush right.
                    sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - Me.PGetStringLen(sFirstColumnData), " ")
                    sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - Me.PGetStringLen(sSecondColumnData), " ")
                    sThirdSpace = objSystemLogic.StrToLenStr("", iThirdLen - Me.PGetStringLen(sThirdColumnData), " ")
                    sFourthSpace = objSystemLogic.StrToLenStr("", iFourthLen - sFourthColumnData.Length, " ")

                    ' Each record takes two lines: first the date and second cell, then a
                    ' seven-space indent, the third cell and the right-aligned amount. When
                    ' nothing overflows the second line is 7 + 10 + 10 = 27 wide.
                    Me.sPrintText = Me.sPrintText & sFirstColumnData & sFirstSpace
                    Me.sPrintText = Me.sPrintText & sSecondColumnData & sSecSpace & Chr(13) & Chr(10)
                    Me.sPrintText = Me.sPrintText & "       " & sThirdColumnData & sThirdSpace
                    Me.sPrintText = Me.sPrintText & sFourthSpace & sFourthColumnData & Chr(13) & Chr(10)
                Next
                ' Only 61904 gets the closing rule, the grand total and the print timestamp. The
                ' other IDs end right after the last record.
                If iFunctionID = 61904 Then
                    Me.sPrintText = Me.sPrintText & objSystemLogic.StrToLenStr("", iTotalLen, "-") & Chr(13) & Chr(10)
                    sFirstColumnData = "总金额:" & Format(dTotalAmt, "N2").ToString
                    Me.sPrintText = Me.sPrintText & sFirstColumnData & Chr(13) & Chr(10)
                    sSecondColumnData = "打印日期:" & Now().ToString
                    Me.sPrintText = Me.sPrintText & sSecondColumnData & Chr(13) & Chr(10)

                End If
            End If
        End If
        ' Printer ID 4 is passed to PPOSPrint as printer 1; every other ID is passed through
        ' unchanged.
        If ClientDataManage.ClientPara.iPOSPrnID = 4 Then
            PPOSPrint(1, sPrintText)
        Else
            Me.PPOSPrint(ClientDataManage.ClientPara.iPOSPrnID, sPrintText)
        End If

    End Sub
    '/************************************************************************
    '*                                                                       
    '* Function   : 得到字符串的实际长度
    '*                  1个汉字长度计为2
    '* Inputs     :     Name      Type      Content        
    '*                  sText      String      None
    '* Outputs    : 
    '*                                                                       
    '* Returns    : 
    '*                                                                       
    '* Notes      :
    '*                                                                       
    '***********************************************************************/
    Public Function PGetStringLen(ByVal sText As String) As Integer
        ' Returns the byte length from objSystemLogic.PStringToByte, so the result follows that
        ' routine's encoding rather than the character count. Empty text returns 0 without calling
        ' it, and so does Nothing, which Visual Basic treats as equal to "".
        Dim iLen As Integer = 0
        If sText <> "" Then
            iLen = objSystemLogic.PStringToByte(sText).Length
        End If
        Return iLen
    End Function
    '/************************************************************************
    '*                                                                       
    '* Function   : 得到两个数的差
    '*                      差值<0时, 返回被减数
    '*                      否则返回减数
    '* Inputs     :     Name      Type      Content        
    '*                  iNum1      Integer      None
    '*                  iNum2      Integer      None
    '* Outputs    : 
    '*                                                                       
    '* Returns    : 
    '*                                                                       
    '* Notes      :
    '*                                                                       
    '***********************************************************************/
    Private Function PGetTwoIntegerBalance(ByVal iNum1 As Integer, ByVal iNum2 As Integer) As Integer
        ' Returns the smaller of the two numbers: (3, 7) gives 3 - 7 < 0, so 3; (7, 3) gives 4, so
        ' 3; equal values return iNum2. Extreme inputs can overflow the subtraction, which Visual
        ' Basic checks by default and raises as an OverflowException.
        Dim iresult As Integer = iNum1 - iNum2
        If iresult < 0 Then
            iresult = iNum1
        Else
            iresult = iNum2
        End If
        Return iresult
    End Function
    '/************************************************************************
    '*                                                                       
    '* Function   : 营业员日报表
    '*                                                                       
    '* Inputs     :     Name      Type      Content        
    '*                 myDatatable      DataTable      None
    '* Outputs    : 
    '*                                                                       
    '* Returns    : 
    '*                                                                       
    '* Notes      :
    '*                                                                       
    '***********************************************************************/
    Public Sub PPrintHandleDailyReport(ByVal myDatatable As DataTable)
        ' Prints the salesperson daily report from a table read by position: column 0 is the date,
        ' column 3 the salesperson and column 5 the amount. Each row is one line, followed by a
        ' footer with the total and the print time.
        Dim i As Integer
        Dim myDatarow As DataRow
        Dim sColumnNameArray() As String

        Dim sFirstColumnData As String = Nothing '销售日期
        Dim sSecondColumnData As String = Nothing '业务员
        Dim sFourthColumnData As String = Nothing '金额

        Dim dTotalAmt As Decimal

        ' A missing table and an empty table get the same message and print nothing.
        If myDatatable Is Nothing Then
            objmsg.PMsgIDFromXml(60233)
            Exit Sub
        End If
        If myDatatable.Rows.Count = 0 Then
            objmsg.PMsgIDFromXml(60233)
            Exit Sub
        End If
        ReDim sColumnNameArray(myDatatable.Columns.Count - 1)
        sPrintText = "        营业员日报表" & Chr(13) & Chr(10) & Chr(13) & Chr(10)
        iTotalLen = 29 '字符数

        ' One line per row: the date is padded to 11, the name to 9, and the amount is
        ' right-aligned in 9, under the same 29-dash rule; there is no third cell.
        iFirstLen = 11 ' 日期
        iSecLen = 9 '业务员
        iFourthLen = 9
        For i = 0 To myDatatable.Columns.Count - 1
            sColumnNameArray(i) = myDatatable.Columns(i).ColumnName
        Next
        sFirstColumnData = "日期"
        sSecondColumnData = "营业员"
        sFourthColumnData = "金额"

        sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - Me.PGetStringLen(sFirstColumnData), " ")
        sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - Me.PGetStringLen(sSecondColumnData), " ")
        ' With two bytes per Chinese character, the five fixed spaces make the "金额" heading end at
        ' 29, where the amounts end (11 + 9 + 9).
        Me.sPrintText = Me.sPrintText & sFirstColumnData & sFirstSpace & _
  sSecondColumnData & sSecSpace & "     " & sFourthColumnData & Chr(13) & Chr(10)
        Me.sPrintText = Me.sPrintText & objSystemLogic.StrToLenStr("", iTotalLen, "-") & Chr(13) & Chr(10)
        If Not myDatatable Is Nothing Then
            If myDatatable.Rows.Count > 0 Then
                dTotalAmt = 0
                For Each myDatarow In myDatatable.Rows
                    '下面语句是用于跳过小计后面的合计行
                    If myDatarow.Table.Columns.Contains("JHandleName") Then
                        ' Rows with a DBNull JHandleName are skipped. The first row whose
                        ' JHandleName is "合计" ends the loop, so that row and all rows after it are
                        ' left out of both the listing and the total. The check applies only when
                        ' the table has a JHandleName column.
                        If myDatarow.Item("JHandleName") Is DBNull.Value Then
                            Continue For
                        End If
                        If myDatarow.Item("JHandleName") = "合计" Then
                            Exit For
                        End If
                    End If
                    If myDatarow.Item(sColumnNameArray(0)) Is DBNull.Value Then
                        sFirstColumnData = ""
                    Else
                        ' The date is printed as the raw value converted to text, without the
                        ' yy-MM-dd format used by the collection report, so its width depends on
                        ' the stored type and the culture.
                        sFirstColumnData = myDatarow.Item(sColumnNameArray(0))
                    End If
                    If myDatarow.Item(sColumnNameArray(3)) Is DBNull.Value Then
                        sSecondColumnData = ""
                    Else
                        ' iSecLen 9 / 2 is 4.5, and Left's Integer conversion rounds to even, so
                        ' an over-long name keeps 4 characters.
                        If myDatarow.Item(sColumnNameArray(3)).ToString.Length > iSecLen Then
                            sSecondColumnData = Left(myDatarow.Item(sColumnNameArray(3)), iSecLen / 2)
                        Else
                            sSecondColumnData = myDatarow.Item(sColumnNameArray(3))
                        End If
                    End If
                    If myDatarow.Item(sColumnNameArray(5)) Is DBNull.Value Then
                        sFourthColumnData = ""
                    Else
                        ' When a JReceivableAmt column exists it is printed instead of column 5.
                        ' The total still adds column 5, and the DBNull test looks only at column
                        ' 5.
                        If myDatarow.Table.Columns.Contains("JReceivableAmt") Then
                            sFourthColumnData = Format(myDatarow.Item("JReceivableAmt"), "##0.00")
                        Else
                            sFourthColumnData = Format(myDatarow.Item(sColumnNameArray(5)), "##0.00")
                        End If
                        dTotalAmt = dTotalAmt + myDatarow.Item(sColumnNameArray(5))
                    End If
                    sFirstSpace = objSystemLogic.StrToLenStr("", iFirstLen - Me.PGetStringLen(sFirstColumnData), " ")
                    sSecSpace = objSystemLogic.StrToLenStr("", iSecLen - Me.PGetStringLen(sSecondColumnData), " ")
                    ' Right-aligned by leading spaces: "88.00" gets 4 spaces to fill 9.
                    sFourthSpace = objSystemLogic.StrToLenStr("", iFourthLen - sFourthColumnData.Length, " ")

                    Me.sPrintText = Me.sPrintText & sFirstColumnData & sFirstSpace
                    Me.sPrintText = Me.sPrintText & sSecondColumnData & sSecSpace
                    Me.sPrintText = Me.sPrintText & sFourthSpace & sFourthColumnData & Chr(13) & Chr(10)

                Next
                ' The footer is added whenever the table has rows. If the first row is the "合计"
                ' row, nothing is listed and the total prints as 0.00.
                Me.sPrintText = Me.sPrintText & objSystemLogic.StrToLenStr("", iTotalLen, "-") & Chr(13) & Chr(10)
                Me.sPrintText = Me.sPrintText & "总金额:" & Format(dTotalAmt, "N2").ToString & Chr(13) & Chr(10)
                Me.sPrintText = Me.sPrintText & "打印日期:" & Now().ToString & Chr(13) & Chr(10)
            End If
        End If
        ' Same printer mapping as the collection report: ID 4 goes out as printer 1.
        If ClientDataManage.ClientPara.iPOSPrnID = 4 Then
            PPOSPrint(1, sPrintText)
        Else
            Me.PPOSPrint(ClientDataManage.ClientPara.iPOSPrnID, sPrintText)
        End If

    End Sub
End Class
