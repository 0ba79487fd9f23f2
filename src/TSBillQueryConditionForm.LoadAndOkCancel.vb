' Builds the SQL filter text for a bill query from the choices made on this form. On load it hides
' every field, shows the ones the current bill function ID uses and sets a default JUseID filter.
' On OK it checks the input, writes a date-range WHERE clause into sSelectCondition(0), adds
' department limits, appends each numbered condition whose iJID slot is nonzero, then adds
' bill-type filters. The chooser buttons and the code-entry handlers fill those slots. Each index
' in iJID flags whether the same index in sSelectCondition is used, so zeroing the iJID entry is
' enough to drop a condition.
Imports System.Windows.Forms
Imports ClientDataManage
Partial Public Class TSBillQueryConditionForm
    Inherits UISupportForm

    '***********************************************************************************************************************
    'Remarks: ***Public控件变量定义区***

    Protected Sub PGetOrClearCondition(ByVal oidxControl As TextBox, ByVal iJIDNumber As Integer, ByVal iJFunctionID As Integer, ByVal sConFieldName As String)
        ' Reads oIDName, so the caller must fill it first, as the Leave handler does through
        ' PCodetoIDName. An ID of 0 means the typed code matched nothing: the slot is switched
        ' off, the box is emptied and focus is sent back.
        If oIDName.iID = 0 Then
            iJID(iJIDNumber) = 0
            oidxControl.Text = ""
            ' The flag is True only while Focus runs; handlers that test it, such as
            ' idxJSupClientClassID_Leave, skip their work when it is set.
            bPressQuickKey = True : oidxControl.Focus() : bPressQuickKey = False
        Else
            oidxControl.Text = oIDName.sName
            iJID(iJIDNumber) = oIDName.iID
            '获得所有的子类ID
            Dim odsChild As DataSet = objClientData.PSelectByFields("TBasicSort", "JID,JParentID", " where JFunctionID = " & iJFunctionID, True)
            ' Loads every class row of this function ID so that PGetChildClassSqlText can gather
            ' the chosen class together with its descendants.
            Dim sChildClassIDString As String = PGetChildClassSqlText(odsChild.Tables(0), oIDName.iID)
            ' The first character of the returned ID list is dropped before it goes inside
            ' in(...), so a list like ",5,12" becomes " and JSupClientClassID in(5,12)".
            sSelectCondition(iJIDNumber) = " and " & sConFieldName & " in(" & Strings.Right(sChildClassIDString, Len(sChildClassIDString) - 1) & ")"
        End If
    End Sub

    Protected Overridable Sub BillQueryConditionForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A bill function ID of 0 skips all layout work; only PSetPurchSaleMethodControl still
        ' runs at the end.
        If iBillFunctionID <> 0 Then
            x = 20
            y = 20
            ixRemove = 206
            iyRemove = 35
            PHideControl()        '隐藏所有的控件
            PChooseBill()         '显示所用到控件
            Select Case iBillFunctionID
                Case 1000, 20016, 20019, 30720, 30730, 30761
                ' In VB a Boolean is -1 or 0 when it meets an Integer in And, so "1301 And
                ' (iSeekType = 4)" is 1301 when iSeekType is 4 and 0 otherwise. Since the ID is
                ' nonzero here, a 0 never matches. Matching IDs get no default JUseID filter.
                Case 20042, 1001, 1301 And (iSeekType = 4), 1303 And (iSeekType = 4), 1304 And (iSeekType = 4), 1206 And (iSeekType = 4), 1106 And (iSeekType = 4), 1906 And (iSeekType = 0)
                ' The upper bound is "1303 And (iSeekType = 0)". With seek type 0 the range is
                ' 1301 To 1303. Any other seek type gives 1301 To 0, which matches nothing.
                Case 1301 To 1303 And (iSeekType = 0)
                    ' Slot 20 holds the default status filter; any nonzero value in iJID(20) makes
                    ' the OK handler append sSelectCondition(20).
                    iJID(20) = 20
                    sSelectCondition(20) = " and JUseID <> -1"
                Case 20018
                    iJID(20) = 20
                    sSelectCondition(20) = " and (JUseID >= 0 or JUseID%10=-5 or juseid=-2)"
                Case 30908
                Case Else
                    ' The default keeps rows with JUseID >= 0, plus rows whose JUseID ends in -5
                    ' under SQL modulo. For example, -15 % 10 is -5.
                    iJID(20) = 20
                    sSelectCondition(20) = " and (JUseID >= 0 or JUseID%10=-5)"
            End Select
            If iBillFunctionID = 1505 Or iBillFunctionID = 1601 Then
                cmbJOperationType.SelectedIndex = 0
            End If
            PAutoDispose(grbBillQuery)
            PGetHightOfContainer(grbBillQuery, 20)
            POkAndCancel(pnlOkAndCancel, grbBillQuery, 20)
        End If
        PSetPurchSaleMethodControl()
    End Sub

    Protected Overridable Sub btnPOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPOk.Click
        ' Every early exit below leaves the form open with bIsCarryOut unchanged, so the user can
        ' correct the input and press OK again.
        If PComQueryDate() = False Then Exit Sub

        If iBillFunctionID = 20016 Then
            If iJID(8) = 0 Then
                objMsg.PMsgIDFromXml(60183)
                Return
            End If
        End If
        ' The bill-type box is required only when it is shown and the seek type is 3.
        If idxJBillType.Visible AndAlso (iSeekType = 3 And idxJBillType.Text = "") Then
            objMsg.PMsgIDFromXml(60133)
            Exit Sub
        End If
        If iBillFunctionID = 30631 Then
            If iJID(1) = 0 Then
                objMsg.PMsgIDFromXml(60800)
                Exit Sub
            End If
            ' A negative state ID only shows message 60132; the method then goes on to build the
            ' query.
            If ClientPara.iJStateID < 0 Then
                objMsg.PMsgIDFromXml(60132)
            Else
                ' Looks for any POS bill in or after the current period, comparing year*100+month.
                ' For example, year Y and month 3 give Y*100+3.
                Dim ods As DataSet = objClientData.PSelectByFields("TPosBill", "top 1 JID", " where  year(jbilldate)*100 +month(jbilldate)>=" & ClientPara.iCurYear * 100 + ClientPara.iCurMonth, True)
                If Not ods Is Nothing Then
                    If ods.Tables(0).Rows.Count > 0 Then
                        ' If such bills exist, the user must agree and hold right 35010 under
                        ' 20015 before PPosDayClear runs; a refusal or a missing right ends the
                        ' method.
                        If objMsg.PMsgAskForYesOrNo(60801, "") Then
                            If objClientData.PChkPower(20015, 35010) Then
                                objClientData.PPosDayClear()
                            Else
                                objMsg.PMsgIDFromXml(60091) : Return
                            End If
                        Else
                            Exit Sub
                        End If
                    End If
                    If objMsg.PMsgAskForYesOrNo(60802, "") Then
                        ' The integral clear for the member chosen in slot 1 runs here, before the
                        ' query text is built.
                        If objClientData.PClearMemberIntegral(iJID(1)) Then
                            objMsg.PMsgIDFromXml(6080)
                        Else
                            objMsg.PMsgIDFromXml(6081)
                        End If
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If
        Dim i As Integer
        Dim iBeginDate As Integer
        Dim iEndDate As Integer
        Dim iBeginDate2 As Integer
        Dim iEndDate2 As Integer
        If iBillFunctionID = 30720 Or iBillFunctionID = 30730 Then
            sSelectCondition(0) = " where JID>0"
        ElseIf iBillFunctionID = 30761 Then
            '卡信息 选择日期范围，过滤有效期,售卡时间
            If cmbJCardType.SelectedIndex = 0 Then
                ' With the end date moved one day on and compared with <, every time within the
                ' last chosen day is included.
                sSelectCondition(0) = " where JInputDate > = '" & Format(dtpJBillDate1.Value.Date, "yyyy-MM-dd") & "' and JInputDate < '" & Format(dtpJBillDate2.Value.Date.AddDays(1), "yyyy-MM-dd") & "'"
            ElseIf cmbJCardType.SelectedIndex = 1 Then
                sSelectCondition(0) = " where JSendOutDate > = '" & Format(dtpJBillDate1.Value.Date, "yyyy-MM-dd") & "' and JSendOutDate < '" & Format(dtpJBillDate2.Value.Date.AddDays(1), "yyyy-MM-dd") & "'"
            End If
        ElseIf iBillFunctionID = 1300 Then
            sSelectCondition(0) = " Where year(JBillDate)*100+month(JBillDate)>=" & ClientPara.iCurYear * 100 + ClientPara.iCurMonth
        Else
            ' Packs a date into one integer as year*10000+month*100+day. Month 7 and day 5 end in
            ' 0705, so numeric order matches date order, and the SQL side is packed the same way.
            iBeginDate = dtpJBillDate1.Value.Year * 10000 + dtpJBillDate1.Value.Month * 100 + dtpJBillDate1.Value.Day
            iEndDate = dtpJBillDate2.Value.Year * 10000 + dtpJBillDate2.Value.Month * 100 + dtpJBillDate2.Value.Day
            '在首个sSelectCondition条件里加入日期范围
            sSelectCondition(0) = " where year(JBillDate)*10000+month(JBillDate)*100+day(JBillDate) >= " & iBeginDate & " and year(JBillDate)*10000+month(JBillDate)*100+day(JBillDate) <= " & iEndDate
            If iBillFunctionID = 1101 And iSeekType = 0 Then
                iBeginDate2 = dtpJPayDate.Value.Year * 10000 + dtpJPayDate.Value.Month * 100 + dtpJPayDate.Value.Day
                iEndDate2 = dtpJPayDate1.Value.Year * 10000 + dtpJPayDate1.Value.Month * 100 + dtpJPayDate1.Value.Day
                ' Keeps bills with no JReceiveDaten, plus those whose receive date falls inside
                ' the second date pair.
                sSelectCondition(0) = sSelectCondition(0) & " and JUseID<>-1 and (JReceiveDaten is null or  (year(JReceiveDaten)*10000+month(JReceiveDaten)*100+day(JReceiveDaten) >= " & iBeginDate2 & " and year(JReceiveDaten)*10000+month(JReceiveDaten)*100+day(JReceiveDaten) <= " & iEndDate2 & "))"
            End If
        End If
        Select Case iBillFunctionID
            Case 1410, 1414
                If chkInCludeCanBill.Checked = False Then
                    ' Slot 91 is filled without setting its iJID flag; the append loop below only
                    ' picks up a slot whose iJID entry is nonzero.
                    sSelectCondition(91) = " and JUseID >= 0"
                End If
                If Not sSelectCondition(13) Is Nothing And sSelectCondition(13) <> "" Then
                    ' For these two functions the amount filter in slot 13 is pointed at JBuyAmt
                    ' instead of JBillAmt.
                    sSelectCondition(13) = sSelectCondition(13).Replace("JBillAmt", "JBuyAmt")
                End If
            Case 1203 And (iSeekType = 1), 1301 And (iSeekType = 4), 1206 And (iSeekType = 4), 1106 And (iSeekType = 4), 1303 And (iSeekType = 4), 1303 And (iSeekType = 3), 1303 And (iSeekType = 1), 1950, 30180
            Case 1218, 121899
                If iJID(78) = 0 Then
                    ' With no department picked, the widest department limit is used for
                    ' JToDeptID, and 78 is stored only as a nonzero flag.
                    sSelectCondition(78) = PGetMaxDeptLimCondition("JToDeptID")
                    iJID(78) = 78
                End If
            Case 20016, 20017, 20018, 20042, 20046
                If iJID(8) = 0 Then
                    sSelectCondition(8) = PGetMaxDeptLimCondition("JSecondDeptID")
                    ' 10000 is just a nonzero marker meaning "limit set by default", not a
                    ' department ID.
                    iJID(8) = 10000
                End If
            ' Matches 1901 only when iDALPara(3) is 80008; otherwise the label is 0 and never
            ' matches a nonzero ID. The query is then tied to the client's own department.
            Case 1901 And (BasicClientData.iDALPara(3) = 80008)
                sSelectCondition(1) = " and JDeptID =" & ClientPara.iDeptID
                iJID(1) = 1
            Case 30761 And (BasicClientData.iDALPara(3) = 80008)
                sSelectCondition(1) = " and JDeptID =" & ClientPara.iDeptID
                iJID(1) = 1
            Case 1313
            Case 1415
                iJID(1) = 0
            Case 30908
                iJID(92) = 92
            Case Else
                If iJID(1) = 0 Then
                    ' For 1205 and 1216, a value in slot 8 replaces the default department limit
                    ' on JDeptID.
                    If (iJID(8) <> 0) And (iBillFunctionID = 1205 Or iBillFunctionID = 1216) Then Exit Select
                    If iBillFunctionID = 1503 Or iBillFunctionID = 1504 Then
                        sSelectCondition(1) = PGetMaxDeptLimCondition("JDeptID", True)
                    Else
                        sSelectCondition(1) = PGetMaxDeptLimCondition("JDeptID")
                    End If
                    iJID(1) = 10000
                End If
        End Select
        ' Slot 0 is the base WHERE clause, so appending starts at 1 and runs in index order.
        For i = 1 To UBound(iJID)
            If iJID(i) <> 0 Then
                sSelectCondition(0) = sSelectCondition(0) & sSelectCondition(i)
            End If
        Next i
        Select Case iBillFunctionID
            Case 1410, 1411, 1414, 1416, 1417
                ' Adds an upper bound on JEndDate, packed the same way as the bill date.
                sSelectCondition(0) = sSelectCondition(0) & " and YEAR(JEndDate) * 10000 + MONTH(JEndDate) * 100 + DAY(JEndDate) <= " & (dtpJEndDate.Value.Year * 10000 + dtpJEndDate.Value.Month * 100 + dtpJEndDate.Value.Day)
            Case 1000, 20016, 20019, 20042, 1415, 1300, 20017
            Case 1001
                sSelectCondition(0) = sSelectCondition(0) & " and JBillType <>1303"
            Case 20018
                sSelectCondition(0) = sSelectCondition(0) & " and JBillType =1303"
            Case 20046
                sSelectCondition(0) = sSelectCondition(0) & " and JBillType =1303 and JChkrID > 0 and jid not in (select jbillid from tordergrid where juseid3>0 and jusebilltype3=1303) "
            Case 30720
                sSelectCondition(0) = sSelectCondition(0) & " and JClassID = 1501"
            Case 30730
                sSelectCondition(0) = sSelectCondition(0) & " and JClassID = 1301"
            Case 30761
                ' iCardType is reused here to hold the card-type combo index, and the Case Else
                ' branch below also reads it.
                iCardType = cmbJCardType.SelectedIndex
                If iCardType = 0 Then
                    sSelectCondition(0) = sSelectCondition(0) & " and JStateID >0"
                ElseIf iCardType = 1 Then
                    sSelectCondition(0) = sSelectCondition(0) & " and JStateID =3"
                End If
            Case 1313
                If ClientPara.iRole > 0 Then sSelectCondition(0) = sSelectCondition(0) & " and JChkrID >0"
                sSelectCondition(0) = sSelectCondition(0) & " and JBillType = " & iBillFunctionID
            Case 30094
                If iJID(2) = 0 Then
                    objMsg.PMsgIDFromXml(60003)
                    ' These checks run after sSelectCondition(0) is built, and pressing OK again
                    ' rebuilds it from slot 0, so the early exit needs no cleanup.
                    Exit Sub
                End If
                If iJID(56) = 0 Then
                    objMsg.PMsgIDFromXml(60398)
                    Exit Sub
                End If
                ' This function passes its range through dBeginDate and dEndDate as well as the
                ' SQL text.
                dBeginDate = dtpJBillDate1.Value      '设置起始时间
                dEndDate = dtpJBillDate2.Value        '设置终止时间
            Case 1903
            Case 1200
                If cmbChkLevel.SelectedIndex <> 0 Then
                    sSelectCondition(0) = sSelectCondition(0) & "  and Jlevel=" & cmbChkLevel.SelectedIndex
                End If
            Case 121799  '柜台维修
            Case 121899
                ' The repair-bill functions add sSelectCondition(3) again after their own
                ' repairman filter.
                sSelectCondition(0) = sSelectCondition(0) & " and JRepairmanID > 0  " & sSelectCondition(3)
            Case 121999
                sSelectCondition(0) = sSelectCondition(0) & " and JRepairmanID > 0  and JChkrID > 0 " & sSelectCondition(3)
            Case 1218
                sSelectCondition(0) = sSelectCondition(0) & " and JMarkChkID > 0 and JRepairmanID = 0 "
            Case 1219
                sSelectCondition(0) = sSelectCondition(0) & " and JRepairmanID > 0 and JSatisfacion = 0 and JChkrID > 0  " & sSelectCondition(3)
            Case 30908
                sSelectCondition(0) = sSelectCondition(0) & " and JTicketType<>-1 and JBillType=0 "
            Case 30180
                sSelectCondition(0) = sSelectCondition(0) & " and JBillType = 1951"
            Case Else
                ' For iCardType 1102 or 1202 with no chosen bill function, the filter uses
                ' iPayCollectID; for 1206 with iSeleBillFunctionID 1106 it also needs JRedkey=1.
                ' Every other case filters on the form's own ID.
                If iCardType = 1102 Then
                    If iSeleBillFunctionID = 0 Then
                        sSelectCondition(0) = sSelectCondition(0) & " and JBillType = " & iPayCollectID
                    Else
                        sSelectCondition(0) = sSelectCondition(0) & " and JBillType = " & iBillFunctionID
                    End If
                Else
                    If iCardType = 1202 Then
                        If iSeleBillFunctionID = 0 Then
                            sSelectCondition(0) = sSelectCondition(0) & " and JBillType = " & iPayCollectID
                        Else
                            sSelectCondition(0) = sSelectCondition(0) & " and JBillType = " & iBillFunctionID
                        End If
                    Else    '柜台维修(添加到此处)
                        If iCardType = 1206 Then
                            If iSeleBillFunctionID = 1106 Then
                                sSelectCondition(0) = sSelectCondition(0) & " and JRedkey=1 and JBillType = " & iBillFunctionID
                            Else
                                sSelectCondition(0) = sSelectCondition(0) & " and JBillType = " & iBillFunctionID
                            End If
                        Else
                            sSelectCondition(0) = sSelectCondition(0) & " and JBillType = " & iBillFunctionID
                        End If
                    End If
                End If
        End Select

        ' Text form of the chosen range, joined with "至" between the two dates.
        sDateSpace = Me.dtpJBillDate1.Value.Date & " 至 " & Me.dtpJBillDate2.Value.Date
        ' OK is the only path that sets bIsCarryOut to True; Cancel sets it to False.
        bIsCarryOut = True
        Me.Close()
    End Sub
    
    Private Sub btnPCancer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPCancel.Click
        bIsCarryOut = False
        Me.Close()
    End Sub

    Private Sub btnJDeptID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJDeptID.Click
        ' Picks the chooser by function ID. For example, 1415 has four digits and opens 30101,
        ' while 61805 has five digits and is caught earlier with extra argument 31.
        If (iBillFunctionID = 1301 Or iBillFunctionID = 1303) And iSeekType = 1 Then
            PShowChooseForm(30105)
        ElseIf iBillFunctionID = 1503 Or iBillFunctionID = 1504 Then
            PShowChooseForm(30108)
        ElseIf iBillFunctionID = 61805 Or iBillFunctionID = 61821 Or iBillFunctionID = 61823 Then
            PShowChooseForm(30112, 31)
        ElseIf iBillFunctionID = 20018 Or iBillFunctionID = 20046 Then
            PShowChooseForm(20018, iJID(8))
        ElseIf iBillFunctionID.ToString.Length = 4 Or iBillFunctionID.ToString.Length = 6 Or iBillFunctionID = 20016 _
               Or iBillFunctionID = 30761 Or iBillFunctionID = 30094 Or iBillFunctionID = 20042 Or iBillFunctionID = 31202 Or _
               iBillFunctionID = 30631 Or iBillFunctionID = 30908 Then
            PShowChooseForm(30101)
            If iBillFunctionID = 1415 Then
                ' oRecRow holds the row returned by the chooser; only 1415 keeps its department in
                ' iSeekDeptID.
                iSeekDeptID = oRecRow("JDeptID")
            End If
        Else
            PShowDeptChooseForm()
        End If
        ' Writes the chosen name into idxJDeptID and fills slot 1 of iJID and sSelectCondition.
        PIsChoose(idxJDeptID, "JClassName", 1)
        Select Case iBillFunctionID
            Case 1106, 1206, 1507, 1508, 61211, 61105, 61518, 61519, 61520, 61521, 61213, 61212, 61214, 61215, 61311, 61220, 61221
            Case Else
                ' When slot 1 no longer equals iJIDChange, the selections that depend on the
                ' department are cleared, except for the listed function IDs.
                If iJID(1) <> iJIDChange Then PClearChildByDept()
        End Select
    End Sub

    Private Sub btnJStockID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJStockID.Click
        ' With seek type 1, bill 1203 browses warehouses from the source side and needs no
        ' department first.
        If iSeekType = 1 And iBillFunctionID = 1203 Then '库房
            PStockChooseForm(30200, iFunctionType.FromStockNo)
            PIsChoose(idxJStockID, "JClassName", 2)
            Exit Sub
        End If
        ' Otherwise a department must be chosen, because the chooser is opened against the target
        ' department side.
        If iJID(1) <> 0 Then
            PStockChooseForm(30200, iFunctionType.ToDeptNo)
            PIsChoose(idxJStockID, "JClassName", 2)
        Else
            objMsg.PMsgIDFromXml(60002) '请先选择【部门】信息！
            idxJDeptID.Focus()          '将焦点转移回指定控件
        End If
    End Sub

    Private Sub btnJHandleID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJHandleID.Click
        If iSeekType = 1 And iBillFunctionID = 1203 Then
            PStockChooseForm(31200, iFunctionType.FromStockNo)
            ' Handler choices go to slot 3.
            PIsChoose(idxJHandleID, "JEmpName", 3)
            Exit Sub
        End If
        If iJID(1) <> 0 Then
            PStockChooseForm(31200, iFunctionType.ToDeptNo)
            PIsChoose(idxJHandleID, "JEmpName", 3)
        Else
            objMsg.PMsgIDFromXml(60002) '请先选择【部门】信息！
            idxJDeptID.Focus()          '将焦点转移回指定控件
        End If

    End Sub

    Private Sub btnJHandleID2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJHandleID2.Click
        If iSeekType = 1 And iBillFunctionID = 1203 Then '库房
            PStockChooseForm(31200, iFunctionType.FromStockNo)
            ' Same as the handler button, but the choice goes to slot 13 so both handler filters
            ' can be active together.
            PIsChoose(idxJHandleID2, "JEmpName", 13)
            Exit Sub
        End If
        If iJID(1) <> 0 Then
            PStockChooseForm(31200, iFunctionType.ToDeptNo)
            PIsChoose(idxJHandleID2, "JEmpName", 13)
        Else
            objMsg.PMsgIDFromXml(60002) '请先选择【部门】信息！
            idxJDeptID.Focus()          '将焦点转移回指定控件
        End If
    End Sub

    Private Sub btnJSupClientClassID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJSupClientClassID.Click
        ' A new browse form is made on each click, and iAllowChinldClass is set to 1 before it
        ' opens.
        oBasicDataListForm = New BasicDataListForm
        oBasicDataListForm.iAllowChinldClass = 1
        ' 30400 and 30500 select the class tree; the last argument names the column the condition
        ' is written against. Function IDs not listed open nothing.
        Select Case iBillFunctionID
            Case 61204, 61219, 61227, 61315, 61325, 1201, 61210
                oRecRow = PUseBrowseForm(oBasicDataListForm, 30400, 0)
                PIsChoose(idxJSupClientClassID, 30, 30400, "JSupClientClassID")
            Case 61103, 61228
                oRecRow = PUseBrowseForm(oBasicDataListForm, 30500, 0)
                PIsChoose(idxJSupClientClassID, 30, 30500, "JSupClientClassID")
            Case 61517
                oRecRow = PUseBrowseForm(oBasicDataListForm, 30400, 0)
                PIsChoose(idxJSupClientClassID, 30, 30400, "JClassID")
            Case 61507
                oRecRow = PUseBrowseForm(oBasicDataListForm, 30500, 0)
                PIsChoose(idxJSupClientClassID, 30, 30500, "JClassID")
        End Select
        ' Keeps a copy of the class condition in sMaxSupClientClassCon even when no chooser ran.
        sMaxSupClientClassCon = sSelectCondition(30)
        ' A changed class empties the supplier slot 4 so that a supplier outside the new class
        ' cannot stay selected.
        If iJID(30) <> iJIDChange Then
            iJID(4) = 0
            idxJSupClientID.Text = ""
        End If

    End Sub

    Private Sub idxJSupClientClassID_GotFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJSupClientClassID.GotFocus
        ' Stores the text on entry so the Leave handler can tell whether the user changed it.
        sIdxTxChange = idxJSupClientClassID.Text
    End Sub

    Private Sub idxJSupClientClassID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJSupClientClassID.Leave
        ' The flag is set while code moves focus; it is cleared here so that only one Leave is
        ' skipped.
        If bPressQuickKey = True Then
            bPressQuickKey = False
            Exit Sub
        End If
        If PChkIdxText(idxJSupClientClassID.Text) = True Then
            iJID(4) = 0
            idxJSupClientID.Text = ""
            Select Case iBillFunctionID
                Case 61204, 61219, 61227, 61315, 61325, 1201, 61210
                    ' Single quotes are doubled before the typed code is put into the SQL string.
                    sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJSupClientClassID.Text), "'", "''") & _
                                        "' and JFunctionID = " & 30400
                    ' Fills oIDName, which PGetOrClearCondition reads on the next line.
                    oIDName = PCodetoIDName(sVSelectCondition, "TBasicsort", "JClassName", "JID")
                    PGetOrClearCondition(idxJSupClientClassID, 30, 30400, "JSupClientClassID")
                Case 61103, 61228
                    sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJSupClientClassID.Text), "'", "''") & _
                                        "' and JFunctionID = " & 30500
                    oIDName = PCodetoIDName(sVSelectCondition, "TBasicsort", "JClassName", "JID")
                    PGetOrClearCondition(idxJSupClientClassID, 30, 30500, "JSupClientClassID")
                Case 61517
                    sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJSupClientClassID.Text), "'", "''") & _
                                        "' and JFunctionID = " & 30400
                    oIDName = PCodetoIDName(sVSelectCondition, "TBasicsort", "JClassName", "JID")
                    PGetOrClearCondition(idxJSupClientClassID, 30, 30400, "JClassID")
                Case 61507
                    sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJSupClientClassID.Text), "'", "''") & _
                                        "' and JFunctionID = " & 30500
                    oIDName = PCodetoIDName(sVSelectCondition, "TBasicsort", "JClassName", "JID")
                    PGetOrClearCondition(idxJSupClientClassID, 30, 30500, "JClassID")
            End Select
            sMaxSupClientClassCon = sSelectCondition(30)
        ElseIf Trim(idxJSupClientClassID.Text) = "" And Trim(idxJSupClientClassID.Text) <> sIdxTxChange Then
            iJID(30) = 0
            iJID(4) = 0
            idxJSupClientID.Text = ""
        End If
    End Sub

End Class
