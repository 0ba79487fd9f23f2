' Approves bills and gates approval and un-approval. The edit, browse and browse-by-ID entry
' points find a bill row, pass it through PChkIsChkIDSameToInputrID, and then call PChkBill.
' PChkBill either takes the multi-level path (PGetMulitLevelChk, PGetCurLevel, PMulitLevelUpdate)
' or reloads the bill by JID, stamps ClientPara.iUserID into an approver column and saves it with
' objClientData.PUpdateNotChk. PReMulitLevelChk enforces level order and amount limits before an
' approval. PMulitLevelReChk and PReIsBuildAcountAcc do the same before an un-approval. All of
' them share objMsg for messages, objClientData for data access, ClientPara for the user and
' period, and the form's iFunctionID.
Imports SystemShare
Imports ClientDataManage
Imports ClientShare.CPublic
Imports C1.Win.C1FlexGrid
Partial Public Class UISupportForm
    Inherits ImeForm

    '提示对象
    '全局变量ClientPara


    Public Function PWriteFile(ByVal bStream() As Byte, ByVal sName As String) As String
        ' Writes the bytes to StartupPath\ExcelPrint\<sName>.xls and returns that full path. The
        ' ExcelPrint folder must already exist, or the FileStream constructor throws.
        Dim tmpFileOpenBrw As String
        Dim Stm As System.IO.Stream
        Dim bTmp() As Byte
        Dim BinWriter As System.IO.BinaryWriter

        bTmp = bStream
        tmpFileOpenBrw = Application.StartupPath & "\ExcelPrint\" & sName & ".xls"
        ' FileMode.Create replaces any existing file of the same name, so repeated prints under
        ' one sName overwrite each other.
        Stm = New System.IO.FileStream(tmpFileOpenBrw, System.IO.FileMode.Create)
        BinWriter = New System.IO.BinaryWriter(Stm)
        BinWriter.Write(bTmp)
        ' The writer is closed before the stream so its buffered bytes are flushed into the file
        ' first.
        BinWriter.Close()
        Stm.Close()

        Return tmpFileOpenBrw
    End Function

    ''' <summary>
    ''' Returns True only when PChkBill succeeded; message 60027 is shown at that point. A Nothing
    ''' row returns False with no message. The row's own table name goes to PChkBill unchanged,
    ''' unlike the browse variants, which rewrite it.
    ''' </summary>
    Protected Function PCheckEditBill(ByVal oRow As DataRow) As Boolean
        Dim bReturn As Boolean = False

        If Not oRow Is Nothing Then
            Dim tName As String = oRow.Table.TableName

            ' The PChkIsChkIDSameToInputrID gate applies only to tables that have JInputrID. That
            ' column and JDeptID must then hold integers, or CType throws.
            If oRow.Table.Columns.Contains("JInputrID") Then
                'PChkIsChkIDSameToInputrID 是检查当前操作人员是否是制单人，如果不是制单人，将不需要检查此单并且操作人员也不能审核此单
                If PChkIsChkIDSameToInputrID(CType(oRow("JInputrID"), Integer), CType(oRow("JDeptID"), Integer)) Then
                    If PChkBill(oRow, tName) Then
                        objMsg.PMsgIDFromXml(60027)
                        bReturn = True
                    End If
                End If
            Else
                If PChkBill(oRow, tName) Then
                    objMsg.PMsgIDFromXml(60027)
                    bReturn = True
                End If
            End If
        End If
        Return bReturn
    End Function

    Protected Function PCheckBrowseBill(ByVal oBrowseView As DataView, ByVal dtgBrowse As DataGrid) As Boolean
        Dim bReturn As Boolean = False
        ' The target row is the one PGetDoubleClickRow resolves from the grid, keyed on JID.
        Dim oRow As DataRow = PGetDoubleClickRow(oBrowseView, dtgBrowse, "JID")
        If Not oRow Is Nothing Then
            Dim tName As String = oRow.Table.TableName
            ' Maps the browse table name to the bill table: the first character becomes "T", and
            ' the last four characters are dropped. For example, "VRepairBillList" becomes
            ' "TRepairBillList" and then "TRepairBill". A name shorter than four characters makes
            ' Strings.Left throw.
            tName = "T" & Mid(tName, 2)
            Select Case tName
                ' TMemberCardReplace keeps its full name because PChkBill has its own case for
                ' exactly that name.
                Case "TMemberCardReplace"

                Case Else
                    tName = Strings.Left(tName, Len(tName) - 4)
            End Select

            If PChkIsChkIDSameToInputrID(CType(oRow("JInputrID"), Integer), CType(oRow("JDeptID"), Integer)) Then
                'PChkIsChkIDSameToInputrID 是检查当前操作人员是否是制单人，如果不是制单人，将不需要检查此单并且操作人员也不能审核此单
                If PChkBill(oRow, tName) Then
                    objMsg.PMsgIDFromXml(60027)
                    bReturn = True
                End If
            End If
        End If
        Return bReturn
    End Function

    Protected Function PCheckBrowseBillByID(ByVal oBrowseView As DataView, ByVal iCurBillID As Integer) As Boolean
        Dim bReturn As Boolean = False
        ' Searches the view's underlying Table rather than the view, so rows hidden by the view's
        ' filter still match. Only the first match is used.
        Dim oRows() As DataRow = oBrowseView.Table.Select("JID =" & iCurBillID)
        If oRows.Length > 0 Then
            Dim tName As String = oBrowseView.Table.TableName
            tName = "T" & Mid(tName, 2)
            ' Always strips four characters. There is no TMemberCardReplace exception here, unlike
            ' PCheckBrowseBill.
            tName = Strings.Left(tName, Len(tName) - 4)
            If PChkIsChkIDSameToInputrID(CType(oRows(0)("JInputrID"), Integer), CType(oRows(0)("JDeptID"), Integer)) Then
                'PChkIsChkIDSameToInputrID 是检查当前操作人员是否是制单人，如果不是制单人，将不需要检查此单并且操作人员也不能审核此单
                If PChkBill(oRows(0), tName) Then
                    objMsg.PMsgIDFromXml(60027)
                    bReturn = True
                End If
            End If
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Result rules: JID -1 (opening rows) returns False silently. JUseID -1 shows 60098 and
    ''' returns False. A bill already stamped in the relevant approver column shows 60099. Otherwise
    ''' the bill is approved and True means the save succeeded.
    ''' </summary>
    Private Function PChkBill(ByVal myRow As DataRow, ByVal sTName As String) As Boolean
        Dim bReturn As Boolean = False
        If Not myRow.Item("JID") = -1 Then '-1为期初
            If myRow.Item("JUseID") = -1 Then
                objMsg.PMsgIDFromXml(60098)
            Else
                Select Case sTName
                    Case "TRepairBill"

                        ' For TRepairBill, the approver column depends on iFunctionID: 121799 uses
                        ' JMarkChkID and 121899 uses JChkrID. Any other iFunctionID skips the
                        ' stamping but still saves.
                        If myRow.Item("JMarkChkID") > 0 And iFunctionID = 121799 Then
                            objMsg.PMsgIDFromXml(60099)
                            Return False
                        ElseIf myRow.Item("JChkrID") > 0 And iFunctionID = 121899 Then
                            objMsg.PMsgIDFromXml(60099)
                            Return False
                        Else
                            Dim iReturnValue, iMulityChkCount, iCurLevel As Integer
                            ' When a multi-level setup exists for this bill type and department,
                            ' PMulitLevelUpdate decides the outcome. A result of 1 returns True, 2
                            ' ends with False, and any value not handled falls through to the
                            ' ordinary save below.
                            If PGetMulitLevelChk(myRow("JBillType"), CStr(myRow("JDeptID")), iMulityChkCount) = True Then
                                iCurLevel = PGetCurLevel(myRow, iMulityChkCount, 0)
                                iReturnValue = PMulitLevelUpdate(myRow, sTName, iCurLevel)
                                If iReturnValue = 0 Then
                                    GoTo ContinueIf
                                ElseIf iReturnValue = 1 Then
                                    Return True
                                ElseIf iReturnValue = 2 Then
                                    GoTo Continue1
                                End If
                            End If

                            Dim tDataSetTemp As DataSet
                            ' The saved copy is a fresh select of the bill by JID, not myRow, so
                            ' only the columns set below change.
                            tDataSetTemp = objClientData.PSelect(sTName, " Where JID =" & CType(myRow.Item("JID"), String), True)
                            Select Case iFunctionID
                                Case 121799
                                    tDataSetTemp.Tables(0).Rows(0).Item("JMarkChkID") = ClientPara.iUserID
                                Case 121899
                                    tDataSetTemp.Tables(0).Rows(0).Item("JChkrID") = ClientPara.iUserID
                            End Select

                            If tDataSetTemp.Tables(0).Columns.Contains("JUseID") Then
                                Dim iJUseID As Integer = CType(tDataSetTemp.Tables(0).Rows(0).Item("JUseID"), Integer)
                                ' VB's Mod keeps the dividend's sign, so this matches negative
                                ' values ending in 5. For example, -35 becomes -35 \ 10 = -3, then
                                ' Abs gives 3.
                                If iJUseID < 0 And iJUseID Mod 10 = -5 Then
                                    iJUseID = Math.Abs(iJUseID \ 10)
                                    tDataSetTemp.Tables(0).Rows(0).Item("JUseID") = iJUseID
                                End If
                            End If

                            If objClientData.PUpdateNotChk(tDataSetTemp, 35040, 0) Then
                                bReturn = True
                            End If
                        End If
                    Case Else

                        ' A negative JChkrID satisfies neither test, so such a bill returns False
                        ' without a message.
                        If (myRow.Item("JChkrID") > 0) Then
                            objMsg.PMsgIDFromXml(60099)
                        ElseIf (myRow.Item("JChkrID") = 0) Then
                            Dim iReturnValue, iMulityChkCount, iCurLevel As Integer
                            If PGetMulitLevelChk(myRow("JBillType"), CStr(myRow("JDeptID")), iMulityChkCount) = True Then
                                iCurLevel = PGetCurLevel(myRow, iMulityChkCount, 0)
                                iReturnValue = PMulitLevelUpdate(myRow, sTName, iCurLevel)
                                ' 0 continues to the ordinary approval at ContinueIf. 1 means
                                ' PMulitLevelUpdate already finished the work. 2 jumps to
                                ' Continue1 with bReturn still False.
                                If iReturnValue = 0 Then
                                    GoTo ContinueIf
                                ElseIf iReturnValue = 1 Then
                                    Return True
                                ElseIf iReturnValue = 2 Then
                                    GoTo Continue1
                                End If
                            End If
ContinueIf:
                            Dim tDataSetTemp As DataSet
                            Select Case sTName
                                Case "TMemberCardReplace"
                                    '更新会员卡
                                    If objClientData.PCheckMemberCardReplace(myRow.Item("JID")) > 0 Then
                                        bReturn = True
                                    End If
                                Case "TPosAdjBill"
                                    tDataSetTemp = objClientData.PSelect(sTName, " Where JID =" & CType(myRow.Item("JID"), String), True)
                                    tDataSetTemp.Tables(0).Rows(0).Item("JChkrID") = ClientPara.iUserID
                                    ' PChangePosPriceByProc runs only after the save succeeds, and
                                    ' its result is not checked.
                                    If objClientData.PUpdateNotChk(tDataSetTemp, 35040, 0) Then
                                        bReturn = True
                                        objClientData.PChangePosPriceByProc("CPosPriceAdjust", CType(myRow.Item("JAdjustType"), Integer), CType(myRow.Item("JID"), Integer), CType(myRow.Item("JSecondDeptID"), Integer))
                                    End If
                                    '检查库存
                                Case Else
                                    ' With the short-stock option on, detail rows come from
                                    ' objDataSet2 if it is loaded, otherwise from listDataset.
                                    ' CurrentRows leaves out deleted rows. A failed stock check
                                    ' returns before anything is saved.
                                    If ClientPara.bchkShortStock Then
                                        Dim oDv As DataView
                                        If Not objDataSet2 Is Nothing Then
                                            oDv = New DataView(objDataSet2.Tables(0), Nothing, Nothing, DataViewRowState.CurrentRows)
                                        Else
                                            oDv = New DataView(listDataset.Tables(0), Nothing, Nothing, DataViewRowState.CurrentRows)
                                        End If

                                        If PChkStockQtyInBill(oDv, myRow) = False Then
                                            Return False
                                        End If
                                    End If
                                    tDataSetTemp = objClientData.PSelect(sTName, " Where JID =" & CType(myRow.Item("JID"), String), True)
                                    tDataSetTemp.Tables(0).Rows(0).Item("JChkrID") = ClientPara.iUserID
                                    '更新销售单自编单号     
                                    If tDataSetTemp.Tables(0).Columns.Contains("JCustomBillCode") And myRow.Table.Columns.Contains("JCustomBillCode") Then
                                        tDataSetTemp.Tables(0).Rows(0).Item("JCustomBillCode") = myRow.Item("JCustomBillCode")
                                    End If
                                    If tDataSetTemp.Tables(0).Columns.Contains("JUseID") Then
                                        Dim iJUseID As Integer = CType(tDataSetTemp.Tables(0).Rows(0).Item("JUseID"), Integer)
                                        If iJUseID < 0 And iJUseID Mod 10 = -5 Then
                                            iJUseID = Math.Abs(iJUseID \ 10)
                                            tDataSetTemp.Tables(0).Rows(0).Item("JUseID") = iJUseID
                                        End If
                                    End If
                                    ' Unlike the other saves, this one passes
                                    ' ClientPara.iOutInBillMustChk as the last argument instead of
                                    ' 0.
                                    If objClientData.PUpdateNotChk(tDataSetTemp, 35040, ClientPara.iOutInBillMustChk) Then
                                        bReturn = True
                                    End If
                            End Select

                        End If


                End Select
            End If
        End If
' Reached by the GoTo on a PMulitLevelUpdate result of 2, and by every path that ends normally.
Continue1:
        Return bReturn
    End Function

    ''' <summary>
    ''' Returns False as soon as one bill of this type in the current or a later period still has
    ''' JChkrID 0. With no such rows it returns True. Periods compare as year*100+month, so month 3
    ''' of year Y is Y*100+3. Rows with JUseID -1 are excluded, and negative JChkrID values count as
    ''' approved.
    ''' </summary>
    Public Function PGetOnBill(ByVal iBillType As Integer) As Boolean
        Dim bReturn As Boolean = True
        Dim myTmpBillInfo As DataSet = objClientData.PRunSelectCmd("select JBillTable from tbillinfo where jid=" & iBillType, True)
        ' The bill table name comes from tbillinfo. An unknown bill type leaves no row, and
        ' Rows(0) throws.
        Dim myTmpBll As DataSet = objClientData.PRunSelectCmd("select JChkrID from " & myTmpBillInfo.Tables(0).Rows(0).Item("JBillTable") & " where jBillType=" & iBillType & " AND JUseID<>-1 AND year(JBillDate)*100+month(JBillDate)>=" & ClientPara.iCurYear * 100 + ClientPara.iCurMonth, True)
        For Each myRow As DataRow In myTmpBll.Tables(0).Rows
            If myRow.Item("JChkrID") = 0 Then
                bReturn = False
                Exit For
            End If
        Next
        Return bReturn
    End Function

    ''' <summary>
    ''' Gate before un-approving the column named by sFileName. It returns False after showing 60032
    ''' (bill in a closed period), 610019 (user does not own the column), a blocking next-level
    ''' message, or the voucher message.
    ''' </summary>
    Public Function PMulitLevelReChk(ByVal sFileName As String, ByVal objMDRow As DataRow) As Boolean
        Dim bReturn As Boolean = True
        Dim tDate As Date
        tDate = objMDRow("JBillDate")
        '判断单据是否已经过账；----已经过账的不能审核所在期间之前的单据
        If tDate.Year * 100 + tDate.Month < ClientPara.iCurrYearMonth Then
            objMsg.PMsgIDFromXml(60032)
            bReturn = False
            ' This jumps to [Continue], not ErrHandler, so the voucher check still runs and may
            ' show a second message. The result stays False either way.
            GoTo [Continue]
        End If
        '判断是否为制单人或设置的人员
        '逐级审核
        If Math.Abs(objMDRow(sFileName)) <> ClientPara.iUserID Then
            objMsg.PMsgIDFromXml(610019)
            bReturn = False
            GoTo ErrHandler
        Else
            '是否逐级审核
            If objMDRow("JRetEachGradeCheck") = 1 Then
                ' The level number is read from the 8th character onward. Under JCheckLevel 3,
                ' JchkrID2 looks at JchkrID3, and JchkrID3 looks at the final JChkrID. JchkrID5
                ' always looks at JChkrID.
                If sFileName <> "JChkrID" Then
                    Dim tChkName As String = ""
                    '判断下一级是否已被审核----如果已经被下一级审核，那么就不能使用取消审核；
                    If sFileName <> "JchkrID5" Then
                        If Convert.ToInt32(sFileName.Substring(7)) = objMDRow("JCheckLevel") Then
                            tChkName = "JChkrID"
                        Else
                            Dim iJCheckLevel As Integer
                            iJCheckLevel = Convert.ToInt32(sFileName.Substring(7)) + 1
                            tChkName = "JchkrID" + iJCheckLevel.ToString
                        End If
                    ElseIf sFileName = "JchkrID5" Then
                        tChkName = "JChkrID"
                    End If
                    ' Any nonzero value in the next column blocks, including a negative forwarded
                    ' stamp. The user list is looked up at Jlevel+1 for this bill type.
                    If objMDRow(tChkName) <> 0 Then
                        '不能被取消审核
                        bReturn = False
                        Dim tLevel As Integer = objMDRow("Jlevel") + 1
                        Dim sSelect As String = "SELECT tu.jid,JUserName FROM TSetLevelCheckBill tsb left outer join  TSetLevelCheckgrid tsg on tsb.jid=tsg.jbillid" _
                                        & " LEFT OUTER JOIN TUser tu on tu.jid=tsg.JUserID WHERE JBillType=" & objMDRow("JBillType") & " AND tsg.Jlevel=" & tLevel
                        Dim objDS As DataSet = objClientData.PRunSelectCmd(sSelect, True)
                        ' Picks the next-level user whose JID equals the value in the blocking
                        ' column, sign ignored. The name is left empty if no such user row exists.
                        Dim oUserRows() As DataRow = objDS.Tables(0).Select("JID=" & Math.Abs(CInt(objMDRow(tChkName))))
                        Dim sUserName As String = ""
                        If oUserRows.Length > 0 Then sUserName = oUserRows(0).Item("JUserName").ToString()
                        objMsg.PMsgString("本单据需要逐级反审核，需要以下操作员处理：" & sUserName)
                        GoTo ErrHandler
                    End If
                End If
            End If
        End If
[Continue]:
        ' Un-approval is refused while PReIsBuildAcountAcc reports a generated voucher.
        If Not PReIsBuildAcountAcc(objMDRow("JID"), objMDRow("JBillType"), "") Then
            bReturn = False
        End If
ErrHandler:
        Return bReturn
    End Function

    ' ------------------------------------------------------
    ' <Description>
    '   判断是否已生成凭证？
    ' </Description>
    Public Function PReIsBuildAcountAcc(ByVal iJID As Integer, ByVal iBillType As Integer, Optional ByVal sBillCode As String = "") As Boolean
        Dim bIsBuildAcc As Boolean = True
        ' An unknown bill type or bill ID leaves no row, so Rows(0) throws.
        Dim myTmpBillInfo As DataSet = objClientData.PRunSelectCmd("select JBillTable from tbillinfo where jid=" & iBillType, True)
        Dim myTmpBll As DataSet = objClientData.PRunSelectCmd("select * from " & myTmpBillInfo.Tables(0).Rows(0).Item("JBillTable") & " where jid=" & iJID, True)
        Dim myTmpRow As DataRow = myTmpBll.Tables(0).Rows(0)

        ' Tables without JAccJID always pass. Otherwise any positive JAccJID fails, and the
        ' message is prefixed with sBillCode.
        If myTmpBll.Tables(0).Columns.Contains("JAccJID") Then
            If myTmpRow.Item("JAccJID") > 0 Then
                bIsBuildAcc = False
                objMsg.PMsgString("操作失败，" & sBillCode & "此单据已经生成凭证，请先取消凭证！")
            Else
                bIsBuildAcc = True
            End If
        Else
            bIsBuildAcc = True
        End If
        Return bIsBuildAcc
    End Function

    ''' <summary>
    ''' Gate before approving column sFileName at level iLevel. With JEachGradeCheck 1 the previous
    ''' level must be stamped. Otherwise the final column needs every lower level stamped. An amount
    ''' limit can then still refuse the approval.
    ''' </summary>
    Public Function PReMulitLevelChk(ByVal sFileName As String, ByVal objMDRow As DataRow, ByVal iLevel As Integer, ByVal sbalance As String) As Boolean
        Dim bReturn As Boolean = True
        If objMDRow("JEachGradeCheck") = 1 Then

            ' JchkrID2 is the first level, so it has no predecessor to check.
            If sFileName <> "JchkrID2" Then
                Dim tChkName As String
                ' The final column's predecessor is the configured last level. For example,
                ' JCheckLevel 4 gives JchkrID4, and JchkrID4 itself gives JchkrID3.
                If sFileName = "JChkrID" Then
                    tChkName = "JchkrID" & objMDRow("JCheckLevel")
                Else
                    Dim iJCheckLevel As Integer
                    iJCheckLevel = Convert.ToInt32(sFileName.Substring(7)) - 1
                    tChkName = "JchkrID" + iJCheckLevel.ToString
                End If
                ' Only 0 counts as unapproved, so a negative forwarded stamp lets the next level
                ' proceed.
                If objMDRow(tChkName) = 0 Then
                    bReturn = False
                    Dim tChkStr As String = "", tLevel As Integer
                    tLevel = objMDRow("Jlevel") - 1
                    Dim sSelect As String = "SELECT JUserName FROM TSetLevelCheckBill tsb left outer join  TSetLevelCheckgrid tsg on tsb.jid=tsg.jbillid" _
                                        & " LEFT OUTER JOIN TUser tu on tu.jid=tsg.JUserID WHERE JBillType=" & objMDRow("JBillType") & " AND tsg.Jlevel=" & tLevel
                    Dim objDS As DataSet = objClientData.PRunSelectCmd(sSelect, True)
                    Dim objRow As DataRow
                    For Each objRow In objDS.Tables(0).Rows
                        tChkStr = tChkStr & "," & objRow("JUserName")
                    Next
                    ' Names are joined with a leading comma, which is stripped here. An empty
                    ' result leaves the message without names.
                    If tChkStr.Length > 0 Then tChkStr = tChkStr.Substring(1)

                    objMsg.PMsgString("本单据需要逐级审核，需要以下操作员先审核：" & tChkStr)
                    GoTo ErrHandler
                End If

            End If
        Else

            If sFileName = "JChkrID" Then
                '	 非逐级审核

                Select Case iLevel
                    Case 2
                        If objMDRow("JchkrID2") = 0 Then
                            bReturn = False
                        End If
                    Case 3
                        If objMDRow("JchkrID2") = 0 Then
                            bReturn = False
                        End If
                        If objMDRow("JchkrID3") = 0 Then
                            bReturn = False
                        End If
                    Case 4
                        If objMDRow("JchkrID2") = 0 Then
                            bReturn = False
                        End If
                        If objMDRow("JchkrID3") = 0 Then
                            bReturn = False
                        End If
                        If objMDRow("JchkrID4") = 0 Then
                            bReturn = False
                        End If

                    Case 5
                        If objMDRow("JchkrID2") = 0 Then
                            bReturn = False
                        End If
                        If objMDRow("JchkrID3") = 0 Then
                            bReturn = False
                        End If
                        If objMDRow("JchkrID4") = 0 Then
                            bReturn = False
                        End If
                        If objMDRow("JchkrID5") = 0 Then
                            bReturn = False
                        End If
                End Select


                If bReturn = False Then
                    objMsg.PMsgIDFromXml(610020)
                    GoTo ErrHandler
                End If
            End If

        End If

        ' JCheckType 0 compares the user's limit JCheckAmt with sbalance parsed as a decimal.
        ' Other types compare it with the absolute bill amount. When the limit is lower, the
        ' result is False even if the user agrees to forward the bill.
        If objMDRow("JUseAmtToCheck") = 1 Then
            ' Reads all of TBillInfo and filters on the client. A bill type missing from it makes
            ' the (0) index throw.
            Dim myTmpBillInfo As DataSet = objClientData.PRunSelectCmd("Select * From TBillInfo", True)
            Dim BillTableName As String = myTmpBillInfo.Tables(0).Select("JID=" & objMDRow("JBillType"))(0).Item("JBillTable")
            Dim iBillID As Integer
            ' Accepts both header rows keyed by JID and rows that carry the bill ID as JBillID.
            If objMDRow.Table.Columns.Contains("JID") Then
                iBillID = objMDRow("JID")
            Else
                iBillID = objMDRow("JBillID")
            End If
            If objMDRow("JCheckType") = 0 Then
                '按余额
                If objMDRow("JCheckAmt") < Convert.ToDecimal(sbalance) Then
                    bReturn = False
                    If objMsg.PMsgAskForYesOrNoString("你的应收(付)余额限制为：" & Val(objMDRow("JCheckAmt")) & "，不够权限审核，是否提请下级审核？") Then
                        If sFileName <> "JChkrID" Then
                            ' Forwarding writes the negative user ID into the level column, for
                            ' example user 12 becomes -12. Only non-final columns are forwarded
                            ' this way.
                            Dim sUpdateChkCmd As String = "Update " & BillTableName & " set " & sFileName & "=-" & ClientPara.iUserID & " where JID=" & iBillID
                            objClientData.PUpdateBillByCmd(sUpdateChkCmd, iBillID, objMDRow("JBillType"), CStr(objMDRow("JDeptID")), 0, "")
                        End If
                    End If
                End If
            Else
                '金额
                If objMDRow("JCheckAmt") < Math.Abs(objMDRow("JBillAmt")) Then
                    bReturn = False
                    If objMsg.PMsgAskForYesOrNoString("你的单据金额限制为：" & Val(objMDRow("JCheckAmt")) & "，不够权限审核，是否提请下级审核？") Then
                        If (sFileName <> "JChkrID") Then
                            Dim sUpdateChkCmd As String = "Update " & BillTableName & " set " & sFileName & "=-" & ClientPara.iUserID & " where JID=" & iBillID
                            objClientData.PUpdateBillByCmd(sUpdateChkCmd, iBillID, objMDRow("JBillType"), CStr(objMDRow("JDeptID")), 0, "")
                        End If
                    End If
                End If
            End If

        End If
ErrHandler:
        Return bReturn
    End Function

    ''' <summary>
    ''' Returns True when a multi-level setup exists for the bill type and department, and passes
    ''' its JCheckLevel out through LevelCount. Only the first matching row is used.
    ''' </summary>
    Public Function PGetMulitLevelChk(ByVal iFunID As Integer, ByVal sDeptID As String, Optional ByRef LevelCount As Integer = 0) As Boolean
        Dim bReturn As Boolean
        ' Quotes are doubled so the department ID can sit inside SQL string literals.
        sDeptID = Replace(sDeptID, "'", "''")
        ' JUseDept matches when it is '0', equals the department, or lists it first, last or in
        ' the middle of a comma-separated list. For example, department 7 matches "3,7", "7,9" and
        ' "3,7,9" but not "17,9".
        Dim tDataSet As DataSet = objClientData.PSelectByFields("TSetLevelCheckBill", " JCheckLevel", " where JCheckLevel is not null and JBillType=" & iFunID & " and ( JUseDept in('0', '" & sDeptID & "') or JUseDept LIKE '%," & sDeptID & "' or JUseDept LIKE '" & sDeptID & ",%' or JUseDept LIKE '%," & sDeptID & ",%' ) ", True)
        If tDataSet.Tables(0).Rows.Count > 0 Then
            bReturn = True
            LevelCount = CType(tDataSet.Tables(0).Rows(0).Item("JCheckLevel"), Integer)
        Else
            bReturn = False
        End If
        Return bReturn
    End Function
End Class
