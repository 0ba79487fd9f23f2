Imports ClientDataManage

Partial Public Class TSReportQueryConditionForm
    Inherits TSBillQueryConditionForm

    ''' <summary>
    ''' Handles the OK button. Four checks run first, and the first that returns False ends the
    ''' click with the form still open. A few reports then get a year-month guard. If
    ''' PChooseMustFillText passes, the method does the following in order: builds the base clause
    ''' in sSelectCondition(0) for the chosen iReportJID; adds the scope, supplier, goods and
    ''' department defaults; folds every active condition slot into sSelectCondition(0),
    ''' sOpenSelectCondition and sSeleCon3; turns the chosen grouping radio name into column names;
    ''' and finally saves the result and closes.
    ''' </summary>
    Protected Overrides Sub btnPOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The checks run in this order, and each one can stop the click on its own. For example, a
        ' bad date range stops it before the year-month, ladder-day or account-level checks run.
        If PComQueryDate() = False Then Exit Sub
        If PComQueryYM() = False Then Exit Sub
        If PChkLadderDay() = False Then Exit Sub
        If PChkAccLevel() = False Then Exit Sub
        ' This is the loop counter for the slot-folding loop further down. It is the only place
        ' the counter is used.
        Dim i As Integer

        ' Reports 61846 and 61847 take their own path. Their start month is checked against the
        ' current period and then clamped to the earliest month held in the fixed-asset tables.
        ' Every other report goes through the per-report guards in the Else branch.
        If iReportJID = 61846 OrElse iReportJID = 61847 Then
            ' Both sides are packed as year*100+month, the same way iCurYM is built in the Load
            ' handler. A start of Y*100+5 against a current period of Y*100+3 compares as larger,
            ' so it is rejected and focus moves to the start year box.
            If iFirstYM > iCurYM Then
                objMsg.PMsgIDFromXml(60849)
                Me.txtJYear1.Focus()
                Exit Sub
            Else
                ' The query returns one row holding the earliest packed year-month from the
                ' history table and the current table together. MIN ignores NULL, so if one table
                ' is empty the other table's minimum wins. If both tables are empty the result is
                ' NULL, which the check below catches.
                Dim dsStartYM As DataSet = objClientData.PRunSelectCmd("SELECT JStartTime = MIN(JStartTime) " & vbLf & _
                                                                       "FROM   ( " & vbLf & _
                                                                       vbTab & "    SELECT JStartTime = MIN(JYear * 100 + JMonth) " & vbLf & _
                                                                       vbTab & "    FROM   TFixAssetAccHist " & vbLf & _
                                                                       "        UNION ALL " & vbLf & _
                                                                       "        SELECT JStartTime = MIN(JYear * 100 + JMonth) " & vbLf & _
                                                                       "        FROM   TFixAssetAcc " & vbLf & _
                                                                       ") AS TStart ", True)
                ' None of these four exits shows a message or closes the form. A missing dataset,
                ' table, row or value just ends the click quietly, and no conditions are saved.
                If dsStartYM Is Nothing Then Exit Sub
                If dsStartYM.Tables.Count <= 0 Then Exit Sub
                If dsStartYM.Tables(0).Rows.Count <= 0 Then Exit Sub
                If dsStartYM.Tables(0).Rows(0).Item("JStartTime") Is DBNull.Value Then Exit Sub
                ' The Object from the row is compared to the integer by late binding. The start is
                ' only moved forward when it lies before the earliest stored month; a later start
                ' is kept as typed.
                If iFirstYM < dsStartYM.Tables(0).Rows(0).Item("JStartTime") Then
                    iFirstYM = dsStartYM.Tables(0).Rows(0).Item("JStartTime")
                    ' Mid works on the integer's text form. For a six-digit value YYYYMM, the
                    ' first four characters are the year and characters 5 and 6 are the month, for
                    ' example "07". This split relies on a four-digit year. Only sJYear1 and
                    ' sJMonth1 change; the text boxes keep what the user typed.
                    sJYear1 = Mid(iFirstYM, 1, 4)
                    sJMonth1 = Mid(iFirstYM, 5, 2)
                End If
            End If
        Else
            ' These are per-report guards that stop a query whose end month (or start month) lies
            ' after the current period. Each guard shows its own message and focuses the offending
            ' box.
            Select Case iReportJID
                Case 61211, 61801, 61213
                    ' This guard uses the end month iLastYM, so for these reports a start month in
                    ' the future is not caught here.
                    If iLastYM > iCurYM Then
                        objMsg.PMsgIDFromXml(60155)
                        Me.txtJYear2.Focus()
                        Exit Sub
                    End If
                Case 62000, 61990, 61223, 61224, 62001
                    If iFirstYM > iCurYM Then
                        objMsg.PMsgIDFromXml(60849)
                        Me.txtJYear1.Focus()
                        Exit Sub
                    End If
                Case 61706
                    ' For 61706 the end of the range comes from the date picker, not from the year
                    ' and month boxes. It is packed the same way: the end date's year*100 plus its
                    ' month.
                    If (CDate(dtpJBillDate2.Value).Year * 100 + CDate(dtpJBillDate2.Value).Month) > iCurYM Then
                        objMsg.PMsgIDFromXml(60155)
                        Me.dtpJBillDate2.Focus()
                        Exit Sub
                    End If
            End Select
        End If
        ' When PChooseMustFillText returns False, nothing below runs and the Else branch at the
        ' end shows the must-fill message instead.
        If PChooseMustFillText() = True Then
            ' The first pass sets the base clause in slot 0 for each report. Most cases start it
            ' with PGetDateCondition or a literal " where". Some cases start it with " and"
            ' (61207, 61216, 61506/61516 when a settlement state is chosen); later per-report
            ' steps turn a leading " and" into " Where" for only some reports. Cases with no
            ' assignment keep whatever slot 0 already held.
            Select Case iReportJID
                Case 61835
                    ' The date condition is extended with a fixed filter on jfillinid.
                    sSelectCondition(0) = Me.PGetDateCondition() & " and jfillinid=2  "
                Case 61406, 61407
                    ' The start date is packed as year*10000 + month*100 + day. For day 9 of month
                    ' 4 of year Y, this gives Y*10000+409. The value goes into iJID(0), not into a
                    ' clause.
                    iJID(0) = CDate(Me.dtpJBillDate1.Value).Year * 10000 + CDate(Me.dtpJBillDate1.Value).Month * 100 + CDate(Me.dtpJBillDate1.Value).Day
                Case 61801
                    ' Trim(...) * 100 + Trim(...) is late-bound arithmetic on text. Both strings
                    ' are converted to numbers, so a year Y and month "7" give Y*100+7 before &
                    ' joins the result into the SQL. Text that is not numeric throws an
                    ' InvalidCastException here instead of reaching the database.
                    sSelectCondition(0) = " where year(JBillDate)*100+month(JBillDate) >= " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and  year(JBillDate)*100+month(JBillDate) <= " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text)
                    ' This sets where the opening balance comes from. A start before the current
                    ' period reads the earliest month in range from TStockAccHist, and a start
                    ' equal to the current period reads that month exactly. A start after the
                    ' current period leaves sOpenSelectCondition as it was.
                    If Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) < iCurrentYear * 100 + iCurrentMonth Then
                        sOpenSelectCondition = " where JYear*100+JMonth = (select min(JYear*100+JMonth) from TStockAccHist where JYear*100+JMonth between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & ")"
                    ElseIf Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) = iCurrentYear * 100 + iCurrentMonth Then
                        sOpenSelectCondition = " where JYear*100+JMonth = " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text)
                    End If
                Case 61501, 61503, 61511
                    ' Both ends are packed as yyyymmdd from the date parts only, so BETWEEN takes
                    ' in the whole end day whatever its time of day.
                    sSelectCondition(0) = " where year(JBillDate)*10000+month(jbilldate)*100+day(jbilldate)  between " & CDate(Me.dtpJBillDate1.Value).Date.Year * 10000 + CDate(Me.dtpJBillDate1.Value).Date.Month * 100 + CDate(Me.dtpJBillDate1.Value).Date.Day & " and " & CDate(Me.dtpJBillDate2.Value).Date.Year * 10000 + CDate(Me.dtpJBillDate2.Value).Date.Month * 100 + CDate(Me.dtpJBillDate2.Value).Date.Day & " and JUseID > = 0 and JBillType = 1501"
                Case 61502, 61504, 61512
                    ' Three bill types are accepted here, on top of the date range and the JUseID
                    ' filter.
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JUseID > = 0 and JBillType in (1502,1302,1201)"
                Case 61229
                    sSelectCondition(0) = Me.PGetDateCondition()
                Case 61930, 61931
                    sSelectCondition(0) = Me.PGetDateCondition()
                Case 61415, 61416, 61940
                    sSelectCondition(0) = Me.PGetDateCondition()
                ' 64002 gets only the date condition. The account range and zero-amount filter
                ' below apply to 61754 alone.
                Case 61754, 64002
                    sSelectCondition(0) = Me.PGetDateCondition()
                    If iReportJID = 61754 Then
                        ' Each account code's length becomes the prefix length used in the
                        ' comparisons. If a code is empty, the matching level keeps its earlier
                        ' value. For a start code "1002", LEFT(jacccode,4) >= '1002' takes in
                        ' "1002" and every longer code that starts with it.
                        If sStartAccCode <> "" Then iLevel1 = sStartAccCode.Length
                        If sOverAccCode <> "" Then iLeve12 = sOverAccCode.Length
                        ' Which of the three range forms is used depends on which account text
                        ' boxes hold text. If neither does, sCondition93 is left as it was.
                        If idxJAccountID.Text <> "" And idxJLastAccountID.Text <> "" Then
                            sCondition93 = " and  LEFT(jacccode," & CStr(iLevel1) & ")>=LEFT('" & sStartAccCode & "'," & CStr(iLevel1) & ") AND LEFT(jacccode," & CStr(iLeve12) & ")<= LEFT('" & sOverAccCode & "'," & CStr(iLeve12) & ")"
                        ElseIf idxJAccountID.Text <> "" And idxJLastAccountID.Text = "" Then
                            sCondition93 = " and  LEFT(jacccode," & CStr(iLevel1) & ")>= LEFT('" & sStartAccCode & "'," & CStr(iLevel1) & ")"
                        ElseIf idxJAccountID.Text = "" And idxJLastAccountID.Text <> "" Then
                            sCondition93 = " AND LEFT(jacccode," & CStr(iLeve12) & ")<= LEFT('" & sOverAccCode & "'," & CStr(iLeve12) & ")"
                        End If
                        ' Slot 94 gets flag 1, so the folding loop appends the non-zero-amount
                        ' filter to slot 0. sCondition94 keeps its own copy of the same text.
                        If chkJNomoney.Checked = True Then
                            iJID(94) = 1
                            sSelectCondition(94) = " and (JDebitAmt<>0 OR  JCreditAmt <>0)"
                            sCondition94 = sSelectCondition(94)
                        End If
                    End If
                Case 61751
                    ' 61751 filters on the stored JYear and JMonth columns, packed the same way as
                    ' the year and month boxes.
                    sSelectCondition(0) = " where (JYear*100+JMonth between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & ")"
                    If sStartAccCode <> "" Then iLevel1 = sStartAccCode.Length
                    If sOverAccCode <> "" Then iLeve12 = sOverAccCode.Length
                    If idxJAccountID.Text <> "" And idxJLastAccountID.Text <> "" Then
                        sCondition93 = " and  LEFT(jacccode," & CStr(iLevel1) & ")>=LEFT('" & sStartAccCode & "'," & CStr(iLevel1) & ") AND LEFT(jacccode," & CStr(iLeve12) & ")<= LEFT('" & sOverAccCode & "'," & CStr(iLeve12) & ")"
                    ElseIf idxJAccountID.Text <> "" And idxJLastAccountID.Text = "" Then
                        sCondition93 = " and  LEFT(jacccode," & CStr(iLevel1) & ")>= LEFT('" & sStartAccCode & "'," & CStr(iLevel1) & ")"
                    ElseIf idxJAccountID.Text = "" And idxJLastAccountID.Text <> "" Then
                        sCondition93 = " AND LEFT(jacccode," & CStr(iLeve12) & ")<= LEFT('" & sOverAccCode & "'," & CStr(iLeve12) & ")"
                    End If
                    ' This variant also keeps rows whose opening or ending amount is non-zero, not
                    ' just rows with debit or credit activity.
                    If chkJNomoney.Checked = True Then
                        iJID(94) = 1
                        sSelectCondition(94) = " and (JOpenAmt<>0 or JDebitAmt<>0 OR  JCreditAmt <>0 or JEndAmt <>0)"
                        sCondition94 = sSelectCondition(94)
                    End If
                Case 61803, 61217, 61218, 61991
                    ' These four reports share one period filter on the stored year and month,
                    ' with no bill-type restriction.
                    sSelectCondition(0) = " where (JYear*100+JMonth between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & ")"
                Case 61708
                    sSelectCondition(0) = Me.PGetDateCondition()
                Case 61505
                    ' PGetDateCondition is called without parentheses here, which VB treats the
                    ' same as PGetDateCondition().
                    sSelectCondition(0) = Me.PGetDateCondition & " and JBillType in (1101,1109,1299)"
                Case 61515
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JBillType in (1201,1209,1199,1207)"
                Case 61103
                    sSelectCondition(0) = Me.PGetDateCondition() & "  and JBillType in (1101,1299,1404,1109) "
                Case 61228
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JBillType in (1101,1299,1404,1109) "
                Case 61225
                    ' This is a period range on JYear and JMonth, restricted to two bill types and
                    ' to rows with JUseID >= 0.
                    sSelectCondition(0) = " where JYear*100+JMonth >= " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and  JYear*100+JMonth <= " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & " and JBillType in (1101,1102)  and JUseID >=0 "
                Case 61226
                    ' Unlike 61225, this case matches the single month in the start boxes; the end
                    ' boxes are not read.
                    sSelectCondition(0) = " where JYear*100+JMonth = " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and JBillType in (1101,1102)  and JUseID >=0 "
                Case 61325, 61205, 61204, 61227
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JBillType in (1201,1199,1402,1209) "
                Case 61315
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JBillType =1302 "
                Case 62301
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JBillType =1301 "
                Case 61206
                    sSelectCondition(0) = Me.PGetDateCondition() & "  and JBillType in (1201,1199,1402,1209) "
                Case 61506, 61516
                    ' For 61516, a set slot 25 becomes the base clause and its flag is cleared.
                    ' This stops the folding loop from appending slot 25 a second time. sCon25
                    ' keeps the text so the settlement branches can prefix it.
                    Dim sCon25 As String = ""
                    If iJID(25) <> 0 And iReportJID = 61516 Then
                        sSelectCondition(0) = sSelectCondition(25)
                        sCon25 = sSelectCondition(25)
                        iJID(25) = 0
                    End If
                    Dim sDeptCon As String = ""
                    ' iJID(1) holds one department ID, so the IN list built here has a single
                    ' value.
                    If iJID(1) > 0 Then
                        sDeptCon = " and JDeptID in(" & iJID(1) & ")"
                    End If
                    If iReportJID = 61516 Then
                        ' Settlement state: index 0 adds nothing, index 1 keeps bills with a
                        ' non-zero balance in VPSClrBalance, and index 2 keeps bills with a zero
                        ' balance. A row is matched through its own JID when JUseID is 0, or
                        ' through JUseID when JUseID is non-zero.
                        Select Case cmbSettState.SelectedIndex
                            Case 0
                            Case 1
                                sSelectCondition(0) = sCon25 & " and ((JID in(select JID from VPSClrBalance where JClrbalance<>0 and JBillType in(1199,1201,1207,1402,1209) and  (JUseID >= 0 or JUseID%10=-5) " & sDeptCon & " ) and JUseID=0) or (JUseID  in (select JID from VPSClrBalance where JClrbalance<>0 and JBillType in(1199,1201,1207,1402,1209) and  (JUseID >= 0 or JUseID%10=-5) " & sDeptCon & " ) and JUseID <> 0))"
                            Case 2
                                sSelectCondition(0) = sCon25 & " and(( JID in(select JID from VPSClrBalance where JClrbalance=0 and JBillType in(1199,1201,1207,1402,1209) and  (JUseID >= 0 or JUseID%10=-5) " & sDeptCon & " ) and JUseID=0 ) or (JUseID  in (select JID from VPSClrBalance where JClrbalance=0 and JBillType in(1199,1201,1207,1402,1209) and  (JUseID >= 0 or JUseID%10=-5) " & sDeptCon & " ) and JUseID <> 0))"
                            Case Else
                        End Select
                    Else
                        ' 61506 uses the same two balance filters with its own bill-type list.
                        ' These strings start with " and" and replace slot 0 entirely.
                        Select Case cmbSettState.SelectedIndex
                            Case 0
                            Case 1
                                sSelectCondition(0) = " and ((JID in(select JID from VPSClrBalance where JClrbalance<>0 and JBillType in(1101,1299,1404,1513,1515,1109) and  (JUseID >= 0 or JUseID%10=-5) " & sDeptCon & " ) and JUseID=0) or (JUseID  in (select JID from VPSClrBalance where JClrbalance<>0 and JBillType in(1101,1299,1404,1513,1515,1109) and  (JUseID >= 0 or JUseID%10=-5) " & sDeptCon & " ) and JUseID <> 0))"
                            Case 2
                                sSelectCondition(0) = " and(( JID in(select JID from VPSClrBalance where JClrbalance=0 and JBillType in(1101,1299,1404,1513,1515,1109) and  (JUseID >= 0 or JUseID%10=-5) " & sDeptCon & " ) and JUseID=0 ) or (JUseID  in (select JID from VPSClrBalance where JClrbalance=0 and JBillType in(1101,1299,1404,1513,1515,1109) and  (JUseID >= 0 or JUseID%10=-5) " & sDeptCon & " ) and JUseID <> 0))"
                            Case Else
                        End Select
                    End If
                    ' The function ID filter picks which side of VPayCollectGather the opening
                    ' balance reads: 30800 for 61506 and 30700 for 61516.
                    Dim sFuncCon As String = String.Empty
                    If iReportJID = 61506 Then
                        sFuncCon = " and JFunctionID =30800"
                    ElseIf iReportJID = 61516 Then
                        sFuncCon = " and JFunctionID =30700"
                    End If
                    ' The opening balance uses the earliest month in VPayCollectGather whose
                    ' packed year-month lies between the two date pickers' months.
                    sOpenSelectCondition = " where JYear*100+JMonth = (select min(JYear*100+JMonth) from VPayCollectGather  where JYear*100+JMonth between " & CDate(Me.dtpJBillDate1.Value).Year * 100 + CDate(Me.dtpJBillDate1.Value).Month & " and " & CDate(Me.dtpJBillDate2.Value).Year * 100 + CDate(Me.dtpJBillDate2.Value).Month & ")" & sFuncCon
                Case 61507, 61609
                    ' Slot 3 becomes a supplier filter through the handler stored in TSupClient.
                    ' It is folded in later because iJID(3) is non-zero whenever it is set.
                    If iReportJID = 61507 And iJID(3) <> 0 Then
                        sSelectCondition(3) = " and JSupClientID in (select JID from TSupClient where JHandleID = " & iJID(3) & ")"
                    End If
                    sSelectCondition(0) = " where (JFunctionID=30800 or (JFunctionID=30700 and JPropertiesID =1))"
                Case 61525
                    sSelectCondition(0) = Me.PGetDateCondition()
                    ' The Leave handler's logic runs here, with Nothing passed for both sender and
                    ' event arguments, so whatever it sets is in place before the conditions are
                    ' saved.
                    nudServiceDate_Leave(Nothing, Nothing)
                Case 61517, 61509
                    If iReportJID = 61517 And iJID(3) <> 0 Then
                        sSelectCondition(3) = " and JSupClientID in (select JID from TSupClient where JHandleID = " & iJID(3) & ")"
                    End If
                    sSelectCondition(0) = " where JFunctionID=30700"
                Case 61601
                    sSelectCondition(0) = Me.PGetDateCondition() & "  and JBillType in (1101,1299,1109,1404,1501,1413) "
                Case 61602
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JBillType in (1302,1201,1199,1209,1402,1502,1207)"
                Case 62000
                    ' Val returns 0 for text that is not numeric instead of throwing, so bad input
                    ' gives year 0 or month 0 rather than an error. The opening condition takes
                    ' every month of that year up to and including the chosen one.
                    sSelectCondition(0) = " where year(JBillDate) = " & Val(Trim(Me.txtJYear1.Text)) & " and month(JBillDate) = " & Val(Trim(Me.txtJMonth1.Text))
                    sOpenSelectCondition = " where year(JBillDate) = " & Val(Trim(Me.txtJYear1.Text)) & " and month(JBillDate) <= " & Val(Trim(Me.txtJMonth1.Text))
                Case 62001
                    ' A short year is padded and written back into the box: one digit "5" becomes
                    ' "2005" and two digits "24" become "2024". Longer entries are left alone.
                    If Trim(Me.txtJYear1.Text).Length = 2 Then
                        Me.txtJYear1.Text = "20" & Me.txtJYear1.Text
                    ElseIf Trim(Me.txtJYear1.Text).Length = 1 Then
                        Me.txtJYear1.Text = "200" & Me.txtJYear1.Text
                    End If
                    ' The month is packed into iJID(0) as year*100+month. CInt throws if either
                    ' box does not hold a number.
                    iJID(0) = CInt(Trim(Me.txtJYear1.Text)) * 100 + CInt(Trim(Me.txtJMonth1.Text))
                Case 80010
                    ' The end bound is the day after the second picker with a strict <, so every
                    ' logout time on the last day counts. Department and input slots are appended
                    ' here when their flags are set.
                    sSelectCondition(0) = " where JLoginTime > = '" & Format(Me.dtpJBillDate1.Value.Date, "yyyy-MM-dd") & "' and JLogoutTime < '" & Format(Me.dtpJBillDate2.Value.Date.AddDays(1), "yyyy-MM-dd") & "'"
                    If iJID(JFieldCode.cJDeptID) <> 0 Then sSelectCondition(0) &= sSelectCondition(JFieldCode.cJDeptID)
                    If iJID(JFieldCode.cJInputrID) <> 0 Then sSelectCondition(0) &= sSelectCondition(JFieldCode.cJInputrID)
                Case 61703, 61701
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JBillType in (1503,1601,1201,1502,1207) "
                    ' With no department chosen, slot 1 is limited to the departments that
                    ' VUserDeptFunc lists for the current user. Setting iJID(1) to 1 also skips
                    ' the default department limit further down, which only runs when iJID(1) is
                    ' 0.
                    If idxJDeptID.Text = "" Then
                        Dim dsPosGroup As DataSet = objClientData.PSelectByFields("VUserDeptFunc", " JDeptID ", " Where JUserID =" & ClientPara.iUserID, True)
                        If dsPosGroup IsNot Nothing Then
                            Dim strChildDeptID As String = ""
                            For Each drow As DataRow In dsPosGroup.Tables(0).Rows
                                ' Each ID is prefixed with a comma, and Substring(1) then drops
                                ' the first one. Rows 3 and 7 give ",3,7", which becomes "3,7".
                                ' With no rows the text becomes "NULL", and "in (NULL)" matches
                                ' nothing.
                                strChildDeptID = strChildDeptID & "," & drow("JDeptID")
                            Next
                            If strChildDeptID = "" Then strChildDeptID = ",NULL"
                            strChildDeptID = strChildDeptID.Substring(1)
                            sSelectCondition(1) = " and JDeptID in (" & strChildDeptID & ")"
                            iJID(1) = 1
                        End If
                    End If
                Case 61704, 61702
                    ' This case repeats the department limiting of the previous case, but filters
                    ' on a single bill type.
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JBillType = 1504 "
                    If idxJDeptID.Text = "" Then
                        Dim dsPosGroup As DataSet = objClientData.PSelectByFields("VUserDeptFunc", " JDeptID ", " Where JUserID =" & ClientPara.iUserID, True)
                        If dsPosGroup IsNot Nothing Then
                            Dim strChildDeptID As String = ""
                            For Each drow As DataRow In dsPosGroup.Tables(0).Rows
                                strChildDeptID = strChildDeptID & "," & drow("JDeptID")
                            Next
                            If strChildDeptID = "" Then strChildDeptID = ",NULL"
                            strChildDeptID = strChildDeptID.Substring(1)
                            sSelectCondition(1) = " and JDeptID in (" & strChildDeptID & ")"
                            iJID(1) = 1
                        End If
                    End If
                Case 61705
                    sSelectCondition(0) = Me.PGetDateCondition()
                ' Each of these reports takes only the date condition as its base. Their other
                ' filters come from the slot-folding loop.
                Case 61301, 61302, 61309, 61308, 61303, 61523, 61522, 61912, 61817, 61818, 61304, 61706, 61907, 61902, 61903, 61915, 61916, 61310, 61311, 61312, 61313, 61524, 61314, 61825, 61826, 61326, 61983, 61783
                    sSelectCondition(0) = Me.PGetDateCondition()
                Case 61307
                    sSelectCondition(0) = Me.PGetDateCondition()
                    ' Slot 6 chooses the bill function: 5002 when it holds 5002 and 5001
                    ' otherwise. It is cleared in both branches so the folding loop does not add
                    ' it as a filter.
                    If iJID(6) = 5002 Then
                        iSeleBillFunctionID = 5002
                        iJID(6) = 0
                    Else
                        iJID(6) = 0
                        iSeleBillFunctionID = 5001
                    End If
                Case 61917
                    ' Clear type 1 filters on JPosOperatorID and any other value filters on
                    ' JPosOperatorID2. Slot 8 is cleared after use so the folding loop does not
                    ' add it again. These reports use PGetDateTimeCondition, which is the
                    ' time-aware form of the date condition.
                    If iClearType = 1 Then
                        If iJID(8) <> 0 Then
                            sSelectCondition(0) = Me.PGetDateTimeCondition & " and JPosOperatorID =" & iJID(8) & " and JUseID > = 0 "
                            iJID(8) = 0
                        Else
                            sSelectCondition(0) = Me.PGetDateTimeCondition & " and JUseID > = 0 "
                        End If
                    Else
                        If iJID(8) <> 0 Then
                            sSelectCondition(0) = Me.PGetDateTimeCondition & " and JPosOperatorID2 =" & iJID(8) & " and JUseID > = 0 "
                            iJID(8) = 0
                        Else
                            sSelectCondition(0) = Me.PGetDateTimeCondition & " and JUseID > = 0 "
                        End If
                    End If
                Case 61910, 61911, 61914, 61904, 61322, 61782
                    sSelectCondition(0) = Me.PGetDateTimeCondition()
                    ' For 61782, a positive iJID(55) turns on bIncludeNoMarkBill, and otherwise it
                    ' is turned off. The slot is not used in the clause here.
                    If iReportJID = 61782 Then
                        If iJID(55) > 0 Then
                            bIncludeNoMarkBill = True
                        Else
                            bIncludeNoMarkBill = False
                        End If
                    End If
                Case 61901
                    sSelectCondition(0) = Me.PGetDateTimeCondition()
                Case 61707
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JUseID > = 0 "
                Case 61207
                    ' This base starts with " and" and has no date condition.
                    sSelectCondition(0) = " and JBillType in (1201,1199,1402,1209) "
                Case 61216
                    sSelectCondition(0) = " and JBillType = 1206 "
                Case 61837, 61836
                    sSelectCondition(0) = Me.PGetDateCondition()
                Case 61208, 61209, 61210
                    sSelectCondition(0) = Me.PGetDateCondition() & "  and JBillType in (1201,1199,1402,1209) "
                    ' When flag 98 is 1 for 61208, slot 98 is added straight onto the base clause.
                    If iJID(98) = 1 AndAlso iReportJID = 61208 Then sSelectCondition(0) = sSelectCondition(0) & sSelectCondition(98)
                Case 61214, 61215
                    sSelectCondition(0) = Me.PGetDateCondition() & "  and JBillType = 1206 "
                Case 61104
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JBillType in (1101,1299,1404,1109) "
                    If iJID(98) = 1 AndAlso iReportJID = 61104 Then sSelectCondition(0) = sSelectCondition(0) & sSelectCondition(98)
                ' No base is set here, so these reports keep the earlier slot 0. Several of them
                ' rebuild or reshape it in the per-report step after the folding loop.
                Case 61905, 61906, 61805, 61821, 61822, 61823, 61909, 61844, 61845, 61321
                Case 20004, 20021
                    sSelectCondition(0) = " where JID >0"
                Case 31206
                    ' The supplier is matched through the promotion's member table. Slot 4's flag
                    ' and text are then cleared so the later supplier defaults and the folding
                    ' loop add nothing for it.
                    If iJID(4) <> 0 Then
                        sSelectCondition(0) = Me.PGetDateCondition() & " and JID in (select JPromoSaleID from TPromoSaleMember  where JSupClientID = " & iJID(4) & ") "
                        iJID(4) = 0
                        sSelectCondition(4) = Nothing
                    Else
                        sSelectCondition(0) = Me.PGetDateCondition()
                    End If
                    If iJID(1) <> 0 Then
                        ' The chosen department or JDeptID 0 both match. Slot 1 is cleared for
                        ' these promotion reports further down, so this is their only department
                        ' filter.
                        sSelectCondition(0) = sSelectCondition(0) & " and (JDeptID=0 or JDeptID=" & iJID(1) & ")"
                    End If
                Case 31202
                    sSelectCondition(0) = Me.PGetDateCondition()
                    If iJID(1) <> 0 Then
                        sSelectCondition(0) = sSelectCondition(0) & " and (JDeptID=0 or JDeptID=" & iJID(1) & ")"
                    End If
                    If ClientPara.iRole = 0 Then
                        sSelectCondition(0) &= sSelectCondition(16)
                    Else
                        sSelectCondition(0) &= sSelectCondition(16)
                    End If
                Case 61401
                    sSelectCondition(0) = " where JYear*100+JMonth between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & " and JClassID=1501 "
                Case 61402, 61404
                    sSelectCondition(0) = " where year(JBillDate)*100+month(JBillDate) between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text)
                    ' The opening balance comes from the earliest month in VInOneAccGather within
                    ' the range, for the account held in iJID(27).
                    sOpenSelectCondition = " where JYear*100+JMonth=(select min(JYear*100+JMonth) from VInOneAccGather  where JYear*100+JMonth between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & " and JAccID = " & iJID(27) & ")"
                Case 61403
                    sSelectCondition(0) = " where JYear*100+JMonth between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & " and JClassID=1301 "
                Case 61990
                    sSelectCondition(0) = " where JYear = " & Val(Trim(Me.txtJYear1.Text)) & " and JMonth = " & Val(Trim(Me.txtJMonth1.Text))
                    sOpenSelectCondition = " where year(JBillDate) = " & Val(Trim(Me.txtJYear1.Text)) & " and month(JBillDate) <= " & Val(Trim(Me.txtJMonth1.Text))
                Case 61211, 61213
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JBillType =1206 "
                Case 61212, 61220, 61221
                    sSelectCondition(0) = Me.PGetDateCondition() & "  and JBillType = 1206 "
                Case 61105
                    sSelectCondition(0) = " where year(JBillDate)*100+month(JBillDate) >= " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and  year(JBillDate)*100+month(JBillDate) <= " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & " and JBillType =1106 "
                Case 61518, 61520
                    sSelectCondition(0) = " where JFunctionID=0"
                Case 61519, 61521
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JBillType in (1206,1508,1106,1507,1418) "
                Case 61607
                    ' CONVERT style 102 renders the date as yyyy.mm.dd, matching the "yyyy.MM.dd"
                    ' format used for today. This lets the text comparison order by date and keep
                    ' rows received up to today.
                    sSelectCondition(0) = " where CONVERT(char(12), JReceiveDaten, 102)<='" & Format(Now.Date, "yyyy.MM.dd") & "' "
                Case 61508
                    ' The opening balance uses the current period only, and keeps rows whose
                    ' ending amount is non-zero.
                    sOpenSelectCondition = " where JFunctionID=30700 and JYear = " & iCurrentYear & " and JMonth = " & iCurrentMonth & " and JEndAmt<>0 "
                    sSelectCondition(0) = " where JFunctionID=30700 and JBillType in (1302,1201,1502,1209,1207,1402,1406) "
                Case 61510
                    sOpenSelectCondition = " where JFunctionID=30800 and JYear = " & iCurrentYear & " and JMonth = " & iCurrentMonth & " and JEndAmt<>0 "
                    sSelectCondition(0) = " where JFunctionID=30800 and JBillType in (1101,1501,1109,1413) "
                Case 61802
                    ' The table name is built from BasicClientData.iDALPara(2). The opening month
                    ' is the earliest one in range, limited to JOperType 33500.
                    sOpenSelectCondition = " where JYear*100+JMonth = (select min(JYear*100+JMonth) from Tmp" & BasicClientData.iDALPara(2) & " where JYear*100+JMonth between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & ")  and JOperType = 33500 "
                    sSelectCondition(0) = " where JYear*100+JMonth between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & " and JOperType = 33500 "
                Case 61806
                    sOpenSelectCondition = " where JYear*100+JMonth = (select min(JYear*100+JMonth) from Tmp" & BasicClientData.iDALPara(2) & " where JYear*100+JMonth between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & ")  and JOperType = 33600 "
                    sSelectCondition(0) = " where JYear*100+JMonth between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & " and JOperType = 33600 "
                Case 61807
                    sSelectCondition(0) = " where JDeptID > 0 "
                Case 61809, 61811
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JBillType = 1103 "
                Case 61810, 61812
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JBillType = 1203 "
                Case 61813, 61815
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JBillType = 1102 "
                Case 61833, 61834
                    sSelectCondition(0) = Me.PGetDateCondition()
                Case 61814, 61816
                    sSelectCondition(0) = Me.PGetDateCondition() & "  and JBillType = 1202 "
                Case 61908
                    sSelectCondition(0) = Me.PGetDateCondition()
                    sOpenSelectCondition = Me.PGetDateCondition()
                Case 61980
                    ' Both the base and the opening condition use the same range. The end is the
                    ' day after the second picker with a strict <, so the whole last day is
                    ' included.
                    sSelectCondition(0) = " where (JBillDate > = '" & Format(Me.dtpJBillDate1.Value.Date, "yyyy-MM-dd") & "' and JBillDate < '" & Format(Me.dtpJBillDate2.Value.Date.AddDays(1), "yyyy-MM-dd") & "')"
                    sOpenSelectCondition = " where (JBillDate > = '" & Format(Me.dtpJBillDate1.Value.Date, "yyyy-MM-dd") & "' and JBillDate < '" & Format(Me.dtpJBillDate2.Value.Date.AddDays(1), "yyyy-MM-dd") & "')"
                Case 61982
                    ' Only the eight status texts listed below produce a JUseState filter in slot
                    ' 72. Any other non-blank item sets flag 72 and leaves the slot text as it
                    ' was. The "全部" item and a blank selection add no filter.
                    If cmbMemberStatus.SelectedItem <> "" And cmbMemberStatus.SelectedItem <> "全部" Then
                        iJID(72) = 1
                        Dim sMemberStatus As String = cmbMemberStatus.SelectedItem.ToString().Trim()
                        Select Case sMemberStatus
                            Case "已使用"
                                sSelectCondition(72) = " and JUseState ='已使用'"
                            Case "已发放"
                                sSelectCondition(72) = " and JUseState ='已发放'"
                            Case "领用中"
                                sSelectCondition(72) = " and JUseState ='领用中'"
                            Case "未使用"
                                sSelectCondition(72) = " and JUseState ='未使用'"
                            Case "停用"
                                sSelectCondition(72) = " and JUseState ='停用'"
                            Case "挂失"
                                sSelectCondition(72) = " and JUseState ='挂失'"
                            Case "作废"
                                sSelectCondition(72) = " and JUseState ='作废'"
                            Case "换卡"
                                sSelectCondition(72) = " and JUseState ='换卡'"
                        End Select
                    End If
                    sSelectCondition(0) = Me.PGetDateCondition()
                    sOpenSelectCondition = Me.PGetDateCondition()
                Case 61851, 61305, 61306
                    sSelectCondition(0) = " where JGoodsID > 0 "
                Case 31210, 31215, 61819, 61222
                    sSelectCondition(0) = " where JDeptID > 0 "
                Case 31204
                    ' Rows are kept when their end date is on or before the second picker's date
                    ' and their JSupClientID is not positive.
                    sSelectCondition(0) = " where JEndDate < = '" & Format(Me.dtpJBillDate2.Value.Date, "yyyy-MM-dd") & "' and JSupClientID <= 0 "
                Case 31207
                    ' The two date tests are joined by OR, so a row passes if either its begin
                    ' date or its end date meets its bound.
                    sSelectCondition(0) = " where (JBeginDate > = '" & Format(Me.dtpJBillDate1.Value.Date, "yyyy-MM-dd") & "' or JEndDate < = '" & Format(Me.dtpJBillDate2.Value.Date.AddDays(1), "yyyy-MM-dd") & "') and JDeptID <= 0 "
                Case 61913
                    sSelectCondition(0) = " where JNoUse = 0 "
                Case 61219
                    sSelectCondition(0) = Me.PGetDateCondition()
                Case 61223, 61224, 61804
                    ' 61804 only copies the check box into bJNomoney. 61223 and 61224 build no
                    ' base at all.
                    If iReportJID = 61804 Then
                        bJNomoney = chkJNomoney.Checked
                    End If
                Case 61230
                    ' Slot 4 is emptied before PGetChildDeptID runs for the cashier summary.
                    sSelectCondition(4) = ""
                    PGetChildDeptID()
                Case 61752
                    sSelectCondition(0) = " where (JYear*100+JMonth between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & ")"
                    sOpenSelectCondition = " where JYear*100+JMonth = (select min(JYear*100+JMonth) from VAccGeneralLedgerGather where JYear*100+JMonth between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & ")"
                    If sStartAccCode <> "" Then iLevel1 = sStartAccCode.Length
                    If sOverAccCode <> "" Then iLeve12 = sOverAccCode.Length
                    If idxJAccountID.Text <> "" And idxJLastAccountID.Text <> "" Then
                        sCondition93 = " and  LEFT(jacccode," & CStr(iLevel1) & ")>=LEFT('" & sStartAccCode & "'," & CStr(iLevel1) & ") AND LEFT(jacccode," & CStr(iLeve12) & ")<= LEFT('" & sOverAccCode & "'," & CStr(iLeve12) & ")"
                    ElseIf idxJAccountID.Text <> "" And idxJLastAccountID.Text = "" Then
                        sCondition93 = " and  LEFT(jacccode," & CStr(iLevel1) & ")>= LEFT('" & sStartAccCode & "'," & CStr(iLevel1) & ")"
                    ElseIf idxJAccountID.Text = "" And idxJLastAccountID.Text <> "" Then
                        sCondition93 = " AND LEFT(jacccode," & CStr(iLeve12) & ")<= LEFT('" & sOverAccCode & "'," & CStr(iLeve12) & ")"
                    End If
                    If chkJNomoney.Checked = True Then
                        iJID(94) = 1
                        sSelectCondition(94) = " and (JDebitAmt<>0 OR  JCreditAmt <>0)"
                        sCondition94 = sSelectCondition(94)
                    End If
                Case 61753, 61763
                    ' The base, the opening condition and the third condition sSeleCon3 are all
                    ' limited to the account in iJID(51). sSeleCon3 adds whatever PGetAccCon
                    ' returns for the department, the account and 3.
                    sSelectCondition(0) = " where (JYear*100+JMonth between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & ") and JAccID = " & iJID(51).ToString()
                    sOpenSelectCondition = " where JYear*100+JMonth = (select min(JYear*100+JMonth) from VAccGeneralLedgerGather where JYear*100+JMonth between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & ") and JAccID = " & iJID(51).ToString()
                    sSeleCon3 = " where (year(JBillDate)*100+month(JBillDate) between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & ")" & PGetAccCon(iJID(1), iJID(51), 3)
                    If sStartAccCode <> "" Then iLevel1 = sStartAccCode.Length
                    If sOverAccCode <> "" Then iLeve12 = sOverAccCode.Length
                    ' sStartCon is reset, then set to a copy of the account range only when one of
                    ' the account boxes holds text. Otherwise it stays empty.
                    sStartCon = ""
                    If idxJAccountID.Text <> "" And idxJLastAccountID.Text <> "" Then
                        sCondition93 = " and  LEFT(jacccode," & CStr(iLevel1) & ")>=LEFT('" & sStartAccCode & "'," & CStr(iLevel1) & ") AND LEFT(jacccode," & CStr(iLeve12) & ")<= LEFT('" & sOverAccCode & "'," & CStr(iLeve12) & ")"
                        sStartCon = sCondition93
                    ElseIf idxJAccountID.Text <> "" And idxJLastAccountID.Text = "" Then
                        sCondition93 = " and  LEFT(jacccode," & CStr(iLevel1) & ")>= LEFT('" & sStartAccCode & "'," & CStr(iLevel1) & ")"
                        sStartCon = sCondition93
                    ElseIf idxJAccountID.Text = "" And idxJLastAccountID.Text <> "" Then
                        sCondition93 = " AND LEFT(jacccode," & CStr(iLeve12) & ")<= LEFT('" & sOverAccCode & "'," & CStr(iLeve12) & ")"
                        sStartCon = sCondition93
                    End If
                    If chkJNomoney.Checked = True Then
                        iJID(94) = 1
                        sSelectCondition(94) = " and (JDebitAmt<>0 OR  JCreditAmt <>0)"
                        sCondition94 = sSelectCondition(94)
                    End If
                Case 61764
                    sSelectCondition(0) = " where (JYear*100+JMonth between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & ") and JAccID = " & iJID(51).ToString()
                    sOpenSelectCondition = " where JYear*100+JMonth = (select min(JYear*100+JMonth) from VAccGeneralLedgerGather where JYear*100+JMonth between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & ") and JAccID = " & iJID(51).ToString()
                    sSeleCon3 = " where (year(JBillDate)*100+month(JBillDate) between " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text) & ")" & PGetAccCon(iJID(1), iJID(51), 3)
                Case 61765, 61766, 61767, 61768, 61755, 61757, 61759, 61760, 61771, 61772, 61775, 61776, 61777, 61778, 61781, 61780
                    ' For these reports the range uses >= and <= on the stored packed year-month,
                    ' with no other base filter.
                    sSelectCondition(0) = " where (JYear*100+JMonth) >= " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and (JYear*100+JMonth) <=" & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text)
                Case 61316, 61317, 61318, 61319, 61320
                    sSelectCondition(0) = Me.PGetDateCondition()
                Case 61323, 61324
                    sSelectCondition(0) = Me.PGetDateCondition() & "  and JBillType = 1303 "
                Case 61919
                    sSelectCondition(0) = Me.PGetDateCondition() & " and JBillType = 1902"
                Case 61203
                    sSelectCondition(0) = Me.PGetDateCondition()
                Case 61327
                    sSelectCondition(0) = Me.PGetDateCondition()
                Case 61920
                    sSelectCondition(0) = Me.PGetDateCondition()
                Case 61839
                    sSelectCondition(0) = Me.PGetDateCondition()
                    ' The chosen department ID from slot 1 is also kept in iJDeptID.
                    iJDeptID = iJID(1)
                Case 61840
                    sSelectCondition(0) = Me.PGetDateCondition()
                    iJDeptID = iJID(1)
                Case 170201
                    ' Type 1 of this report reads the debit/credit radio buttons into slot 86 and
                    ' breaks the two date pickers into year, month and day strings. Other types
                    ' take year and month from the text boxes and set both days to "0".
                    If iReportType = 1 Then
                        If rdbDebit.Checked Then
                            sSelectCondition(86) = " and JDCID=1 "
                            iJID(86) = 1
                        ElseIf rdbCredit.Checked Then
                            sSelectCondition(86) = " and JDCID=-1 "
                            iJID(86) = 1
                        Else
                            sSelectCondition(86) = ""
                            iJID(86) = 0
                        End If
                        sJYear1 = CStr(Me.dtpJBillDate1.Value.Year)
                        sJMonth1 = CStr(Me.dtpJBillDate1.Value.Month)
                        sDay1 = CStr(Me.dtpJBillDate1.Value.Day)
                        sJYear2 = CStr(Me.dtpJBillDate2.Value.Year)
                        sJMonth2 = CStr(Me.dtpJBillDate2.Value.Month)
                        sDay2 = CStr(Me.dtpJBillDate2.Value.Day)
                    Else
                        sJYear1 = Me.txtJYear1.Text.Trim()
                        sJMonth1 = Me.txtJMonth1.Text.Trim()
                        sJYear2 = Me.txtJYear2.Text.Trim()
                        sJMonth2 = Me.txtJMonth2.Text.Trim()
                        sDay1 = "0"
                        sDay2 = "0"
                    End If
                Case 61921
                    sSelectCondition(0) = " where JDeptID>0 "
                Case 61846
                    ' The filters are appended with &= onto slot 0 as it already stands; this case
                    ' never sets a fresh base. Any value of 0 means that filter is not chosen.
                    If idxJFixAssetID.uValue <> 0 Then
                        sSelectCondition(0) &= " and JFixAssetID = " & idxJFixAssetID.uValue
                    End If
                    If idxJFixClassID.uValue <> 0 Then
                        sSelectCondition(0) &= " and JFixClassID = " & idxJFixClassID.uValue
                    End If
                    ' The first combo entry means no filter, so the stored method is the index
                    ' minus one. Index 3 gives JDepreciationMethod = 2.
                    If cmbJDepreciationMethod.SelectedIndex > 0 Then
                        sSelectCondition(0) &= " and JDepreciationMethod = " & (cmbJDepreciationMethod.SelectedIndex - 1)
                    End If
                    If idxJUseStateID.uValue <> 0 Then
                        sSelectCondition(0) &= " and JUseStateID = " & idxJUseStateID.uValue
                    End If
                    If idxJUseDeptID.uValue <> 0 Then
                        sSelectCondition(0) &= " and JFixAssetID in (select JFixAssetID from TFixAssetDept where JDeptID = " & idxJUseDeptID.uValue & ")"
                    End If
                Case 61847
                    ' This uses iFirstYM, which may have been moved forward to the earliest stored
                    ' month by the check at the top.
                    sSelectCondition(0) &= " where YEAR(JBillDate) * 100 + MONTH(JBillDate) >= " & iFirstYM & " and YEAR(JBillDate) * 100 + MONTH(JBillDate) <= " & iLastYM & " and JFixAssetID = " & idxJFixAssetID.uValue
                    iFixAssetID = idxJFixAssetID.uValue
                Case 61922, 61923
                    sSelectCondition(0) = " where year(JBillDate)*100+month(JBillDate) >= " & Trim(Me.txtJYear1.Text) * 100 + Trim(Me.txtJMonth1.Text) & " and  year(JBillDate)*100+month(JBillDate) <= " & Trim(Me.txtJYear2.Text) * 100 + Trim(Me.txtJMonth2.Text)
                Case 61926, 61927
                    sSelectCondition(0) = Me.PGetDateCondition()
                Case 61924
                    sSelectCondition(0) = Me.PGetDateCondition()
            End Select

            ' Single quotes are doubled before the text goes into the LIKE pattern, so a'b becomes
            ' a''b. Reports 61926 and 61927 match the card name; every other report matches the
            ' employee name.
            If txtEmpName.Text.Trim().Length > 0 Then
                If iReportJID = 61926 Or iReportJID = 61927 Then
                    sSelectCondition(0) &= " and JCardName like '%" & txtEmpName.Text.Trim().Replace("'", "''") & "%'"
                Else
                    sSelectCondition(0) &= " and JEmpName like '%" & txtEmpName.Text.Trim().Replace("'", "''") & "%'"
                End If
            End If
            If pnlJMachineID.Visible Then
                If iReportJID = 61837 OrElse iReportJID = 61836 Then
                    ' Index 0 means no machine filter. Any later item is appended as the machine
                    ' number.
                    If cmbJMachineID.SelectedIndex > 0 Then
                        sSelectCondition(0) &= " and JMachineID =" & cmbJMachineID.SelectedItem
                    End If
                End If
            End If
            ' The scope panels add their conditions only when they are both visible and enabled.
            If pnlDeptScope.Visible And pnlDeptScope.Enabled Then
                PGetDeptScopeCon()
            End If
            If pnlClientScope.Visible And pnlClientScope.Enabled Then
                ' 61845 builds slot 8 itself and skips PGetClientScopeCon. No chosen department
                ' clears slot 8. Otherwise the scope combo picks the chosen department alone (0),
                ' the IDs PSonID returns (1) or the IDs PChildID returns (2), over the user's
                ' department tree.
                If iReportJID <> 61845 Then
                    PGetClientScopeCon()
                ElseIf iJID(8) = 0 Then
                    sSelectCondition(8) = ""
                Else
                    Dim dsDeptStock As DataSet = objClientData.PSelectByFields("VUserDpetStockReportByAll", " JDeptID as JID,JParentID ", " Where JUserID =" & ClientPara.iUserID, True)
                    Select Case cmbClientScope.SelectedIndex
                        Case 0
                            If iJID(8) = 0 Then
                                sSelectCondition(8) = ""
                            Else
                                sSelectCondition(8) = " and JSecondDeptID = " & iJID(8)
                            End If
                        Case 1
                            sSelectCondition(8) = " and JSecondDeptID in (" & oTreeRelation.PSonID(dsDeptStock.Tables(0), iJID(8)) & ")"
                        Case 2
                            sSelectCondition(8) = " and JSecondDeptID in (" & oTreeRelation.PChildID(dsDeptStock.Tables(0), iJID(8)) & ")"
                    End Select
                End If
            End If
            ' When the supplier panel is shown, no supplier is chosen and suppliers are limited
            ' per user, slot 4 gains a filter for the user's suppliers from TUserSupClient. It
            ' reaches the clause because flag 4 is later set to 10000 when it is 0.
            If pnlJSupClientID.Visible AndAlso iJID(4) = 0 AndAlso ClientPara.bLimitSupClient Then
                If Not (iReportJID = 61901 Or iReportJID = 61903 Or iReportJID = 61902) Then
                    sSelectCondition(4) &= " and JSupClientID in (Select JSupClientID from TUserSupClient where JUserID = " & ClientPara.iUserID & ")"
                End If
            End If
            If pnlAccLevelID.Visible Then
                PGetAccLevelCon()
            End If
            If pnlAccLevel.Visible Then
                PGetAccLevelConbyNud()
            End If

            ' These three reports skip the default goods, department and supplier limits below.
            Select Case iReportJID
                Case 61851, 61230, 61327
                Case Else
                    ' With no goods chosen and a department type above 20 or below 0, slot 16 is
                    ' built from PGetInSupGoodsCon, combined with the class slot 15 when that is
                    ' set. Flag 16 is set to -1, which counts as active for the folding loop and
                    ' stops the later per-user goods limit, since that limit needs the flag to be
                    ' 0.
                    If iJID(16) = 0 And (iDeptType > 20 Or iDeptType < 0) AndAlso pnlJGoodsID.Visible Then
                        sInSupGoodsCon = PGetInSupGoodsCon(iDeptType, iJID(1))
                        If sInSupGoodsCon.Length > 0 Then
                            If iJID(15) <> 0 Then
                                sSelectCondition(16) = " and JGoodsID in (select JID from TGoods where JNoUse >= 0 " & sSelectCondition(15) & sInSupGoodsCon & ")"
                            Else
                                sSelectCondition(16) = " and JGoodsID in (select JID from TGoods where JNoUse >= 0 " & sInSupGoodsCon & ")"
                            End If
                            iJID(16) = -1
                        End If
                    End If
                    ' These defaults apply only when no department is chosen. 20021 gets no
                    ' department filter, 170201 uses PGetMaxDeptLimCondition with 1 and 0, and
                    ' 61765 leaves slot 1 untouched.
                    If iJID(1) = 0 Then
                        Select Case iReportJID
                            Case 20021
                                sSelectCondition(1) = ""
                            Case 170201
                                sSelectCondition(1) = PGetMaxDeptLimCondition("JDeptID", 1, 0)
                            Case 61765
                            Case Else
                                ' For 61805 with no department grouped by the second auxiliary
                                ' attribute, slot 1 is cleared. User ID 1 leaves it cleared; for
                                ' any other user the checks below run and may set it again.
                                If iReportJID = 61805 And idxJDeptID.Text = "" And sGroupByName = "rdbJAuxAttID2" Then
                                    sSelectCondition(1) = ""
                                    If ClientPara.iUserID = 1 Then Exit Select
                                End If
                                ' When an operator is chosen in slot 8 for these four reports, no
                                ' department filter is used.
                                If iJID(8) <> 0 And (iReportJID = 61817 Or iReportJID = 61818 Or iReportJID = 61825 Or iReportJID = 61826) Then
                                    sSelectCondition(1) = ""
                                Else
                                    ' A non-empty slot 48 replaces slot 1 both in the folding loop
                                    ' and in sMaxDeptCon, so slot 1 is not built here.
                                    If sSelectCondition(48) <> "" Then Exit Select
                                    sSelectCondition(1) = PGetMaxDeptLimCondition("JDeptID", iDeptType, iReportJID)
                                    If iReportJID = 61902 AndAlso BasicClientData.iDALPara(3) = 80008 Then
                                        sSelectCondition(1) = " and JDeptID = " & ClientPara.iDeptID
                                    End If
                                End If
                        End Select
                    End If
                    ' Replace removes each lowercase "and", so a single-condition slot such as "
                    ' and JDeptID in (3)" becomes a bare condition inside the inner WHERE.
                    If ClientPara.iDeptGoods = 1 AndAlso iReportJID = 20004 Then
                        sSelectCondition(1) &= "  and (JShareUse=0 or JGoodsID in(select JGoodsID from TDeptGoods where " & sSelectCondition(1).Replace("and", "") & " )) "
                    End If
                    ' With no supplier chosen, some reports get a department-type limit on
                    ' JSecondDeptID, and 64002 gets none. Flag 4 is set to 10000 in every case, so
                    ' the folding loop appends slot 4 even when its text is empty or only holds
                    ' the user-supplier filter.
                    If iJID(4) = 0 Then
                        Select Case iReportJID
                            Case 61518
                                Select Case iDeptType
                                    Case 1 To 19
                                        sSelectCondition(4) = " and JSecondDeptID in (select JID from TDepartment where JDeptType between 1 and 20) "
                                    Case 30
                                        sSelectCondition(4) = " and JSecondDeptID in (select JID from TDepartment where JDeptType between 1 and 19) "
                                End Select
                            Case 61520
                                Select Case iDeptType
                                    Case 1 To 19
                                        sSelectCondition(4) = " and JSecondDeptID in (select JID from TDepartment  where JDeptType = 30 or JDeptType=1) "
                                    Case 20
                                        sSelectCondition(4) = " and JSecondDeptID in (select JID from TDepartment where JDeptType between 1 and 19) "
                                End Select
                            Case 64002
                                sSelectCondition(4) = ""
                        End Select
                        iJID(4) = 10000
                    End If
            End Select
            ' 10000 is the value set just above when no supplier was chosen, so for 61530 this
            ' removes that default supplier text.
            If iReportJID = 61530 AndAlso iJID(4) = 10000 Then
                sSelectCondition(4) = ""
            End If
            ' These promotion reports build their department filter into the base themselves, so
            ' slot 1 is emptied to keep the loop from adding another one.
            If iReportJID = 31207 Or iReportJID = 31206 Or iReportJID = 31202 Then
                sSelectCondition(1) = ""
            End If
            ' sMaxDeptCon holds the department limit in effect: slot 48 when set, otherwise slot
            ' 1. The bank lookup for 61706 uses it.
            If sSelectCondition(48) <> "" Then
                sMaxDeptCon = sSelectCondition(48)
            Else
                sMaxDeptCon = sSelectCondition(1)
            End If
            Select Case iReportJID
                Case 61902, 61903
                    ' A blank box counts as 0, and both bounds go into BETWEEN. Filling only the
                    ' upper box with 50 gives between 0 and 50. The invariant culture keeps the
                    ' decimal point as "." in the SQL text whatever the client's locale; CDec
                    ' reads the box using the current culture.
                    Dim dPriceExtent1 As Decimal = If(Trim(txtPriceExtent1.Text) = "", 0D, CDec(Trim(txtPriceExtent1.Text)))
                    Dim dPriceExtent2 As Decimal = If(Trim(txtPriceExtent2.Text) = "", 0D, CDec(Trim(txtPriceExtent2.Text)))
                    If dPriceExtent1 > 0 Or dPriceExtent2 > 0 Then
                        iJID(34) = 34
                        sSelectCondition(34) = " and JPointSalePrice between " & dPriceExtent1.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and " & dPriceExtent2.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    End If
                    If iJID(98) = 1 AndAlso iReportJID = 61902 Then
                        sSelectCondition(0) = sSelectCondition(0) & sSelectCondition(98)
                    End If
                Case 61706
                    ' The department limit becomes the bank table's WHERE by replacing every "and"
                    ' with "where". The banks found are listed in slot 23: IDs 2 and 5 build
                    ' ",2,5", and Mid from position 2 gives "2,5". With no banks the filter is
                    ' JBankID = -1. Slot 1 is then cleared because the bank list already carries
                    ' the department limit.
                    Dim dsBank As DataSet = objClientData.PSelectByOrderFieldsWithCut("TBank", "JID", Replace(sMaxDeptCon, "and", "where"), "", True)
                    If dsBank.Tables(0).Rows.Count > 0 Then
                        sSelectCondition(23) = Nothing
                        For Each drBank As DataRow In dsBank.Tables(0).Rows
                            sSelectCondition(23) = sSelectCondition(23) & "," & CStr(drBank("JID"))
                        Next
                        sSelectCondition(23) = " and JBankID in (" & Mid(sSelectCondition(23), 2) & " )"
                    Else
                        sSelectCondition(23) = " and JBankID = -1"
                    End If
                    iJID(23) = 23
                    sSelectCondition(1) = ""
            End Select
            ' This folds the slots in index order. Slot 1 is appended whenever slot 48 is empty,
            ' even with iJID(1) = 0. Every other slot is appended only when its flag is non-zero.
            ' The same text goes onto sOpenSelectCondition and sSeleCon3, adding to whatever they
            ' held. sSelectCondition needs at least UBound(iJID)+1 elements.
            For i = 1 To UBound(iJID)
                If i = 1 Then
                    If sSelectCondition(48) = "" Then
                        sSelectCondition(0) = sSelectCondition(0) & sSelectCondition(i)
                        sOpenSelectCondition &= sSelectCondition(i)
                        sSeleCon3 &= sSelectCondition(i)
                    End If
                ElseIf iJID(i) <> 0 Then
                    sSelectCondition(0) = sSelectCondition(0) & sSelectCondition(i)
                    sOpenSelectCondition &= sSelectCondition(i)
                    sSeleCon3 &= sSelectCondition(i)
                End If
            Next
            Select Case iReportJID
                Case 64001
                    ' Mid from position 5 drops the first four characters. A slot 19 of " and
                    ' JX=1" becomes " Where JX=1". The rest of the folded base is thrown away for
                    ' 64001.
                    sSelectCondition(0) = " Where" & Mid(sSelectCondition(19), 5)
                Case 64004
                    ' The folded base must begin with a four-character " and" for this rewrite to
                    ' give a valid " Where" clause.
                    sSelectCondition(0) = " Where" & Mid(sSelectCondition(0), 5)
                Case 61306, 31215
                    Select Case isupclienttype
                        Case 30
                            ' Supplier type 30 renames every JHandleID in the base to
                            ' JSupClientID.
                            sSelectCondition(0) = Replace(sSelectCondition(0), "JHandleID", "JSupClientID")
                    End Select
                Case 61805, 61821, 61823, 61844, 61845, 61909
                    ' These reports read the opening rows with only the no-use filter plus any
                    ' class and goods slots; the dates and other filters are left out.
                    sOpenSelectCondition = " where JNoUse = 0 "
                    If iJID(15) <> 0 Then sOpenSelectCondition &= sSelectCondition(15)
                    If iJID(16) <> 0 Then sOpenSelectCondition &= sSelectCondition(16)
                    If iJID(16) = 0 AndAlso ClientPara.bLimitGoods = True Then
                        sSelectCondition(0) = sSelectCondition(0) & " and JGoodsID in (select JGoodsID from tusergoods where JUserID=" & ClientPara.iUserID & ") "
                    End If
                    If iJID(98) = 1 AndAlso iReportJID = 61805 Then sSelectCondition(0) = sSelectCondition(0) & sSelectCondition(98)
                    ' A base that starts with " and" is turned into a WHERE clause. A base that
                    ' already starts with " where" is left as it is.
                    If Len(sSelectCondition(0)) <> 0 And Mid(sSelectCondition(0), 1, 4) = " and" Then sSelectCondition(0) = " Where " & Mid(sSelectCondition(0), 5)
                    If iReportJID = 61805 Or iReportJID = 61909 Then
                        If Len(sSelectCondition(0)) <> 0 Then
                            sSelectCondition(0) &= " and JNouse=0"
                        Else
                            sSelectCondition(0) = " where JNouse=0"
                        End If
                    End If
                    If iReportJID = 61909 Then
                        ' sPosDate starts with "and" and no leading space, packed as yyyymmdd from
                        ' the two pickers' date parts.
                        sPosDate = "and (year(JBillDate)*10000+month(jbilldate)*100+day(jbilldate)  between " & CDate(Me.dtpJBillDate1.Value).Date.Year * 10000 + CDate(Me.dtpJBillDate1.Value).Date.Month * 100 + CDate(Me.dtpJBillDate1.Value).Date.Day & " and " & CDate(Me.dtpJBillDate2.Value).Date.Year * 10000 + CDate(Me.dtpJBillDate2.Value).Date.Month * 100 + CDate(Me.dtpJBillDate2.Value).Date.Day & ")"
                        ' The goods code assigns sPosBillCon, and the conditions after it append.
                        ' When no code is given, sPosBillCon starts from its earlier value. Quotes
                        ' are doubled in each LIKE pattern.
                        If Me.txtJGoodsCode.Text.Trim() <> "" Then
                            sPosBillCon = "and JGoodsCode like '%" & txtJGoodsCode.Text.Trim().Replace("'", "''") & "%' "
                        End If
                        If idxJGoodsID.Text.Trim() <> "" Then
                            sPosBillCon += sSelectCondition(16)
                        End If
                        If Me.txtJGoodsName.Text.Trim() <> "" Then
                            sPosBillCon = sPosBillCon & " and JGoodsName like  '%" & txtJGoodsName.Text.Trim().Replace("'", "''") & "%'"
                        End If
                        If Me.txtJModel.Text.Trim() <> "" Then
                            sPosBillCon = sPosBillCon & " and JModel like  '%" & txtJModel.Text.Trim().Replace("'", "''") & "%'"
                        End If
                    End If
                Case 61822
                    ' The first four characters of a non-empty base are dropped without checking
                    ' them, so the base is expected to start with " and".
                    If Len(sSelectCondition(0)) <> 0 Then sSelectCondition(0) = " Where " & Mid(sSelectCondition(0), 5)
                Case 61321
                    If Len(sSelectCondition(0)) <> 0 Then sSelectCondition(0) = " Where " & Mid(sSelectCondition(0), 5)
                Case 61803
                    If Len(sSelectCondition(0)) <> 0 Then
                        sSelectCondition(0) &= " and JNouse=0"
                    Else
                        sSelectCondition(0) = " where JNouse=0"
                    End If
                Case 61901
                    ' With the gift box checked, only price attributes 6 and 11 are kept.
                    ' JSaleType=0 is appended in every case.
                    If Len(sSelectCondition(0)) <> 0 And chkStatPresent.Checked = True Then
                        sSelectCondition(0) &= " and JPriceAttID in (6,11)"
                    ElseIf Len(sSelectCondition(0)) = 0 And chkStatPresent.Checked = True Then
                        sSelectCondition(0) = " where JPriceAttID in (6,11)"
                    End If
                    sSelectCondition(0) &= " and JSaleType=0"
                Case 170201
                    ' Every JDeptID is qualified with the VGather prefix before the leading four
                    ' characters are swapped for " Where ".
                    sSelectCondition(0) = sSelectCondition(0).Replace("JDeptID", "VGather.JDeptID")
                    If Len(sSelectCondition(0)) <> 0 Then sSelectCondition(0) = " Where " & Mid(sSelectCondition(0), 5)
            End Select

            ' With no goods chosen, a per-user goods limit and a visible goods panel, the goods
            ' are limited to the user's own in tusergoods.
            If iJID(16) = 0 And ClientPara.bLimitGoods = True And pnlJGoodsID.Visible = True Then
                sSelectCondition(0) = sSelectCondition(0) & " and JGoodsID in (select JGoodsID from tusergoods where JUserID=" & ClientPara.iUserID & ") "
            End If
            ' For these two values of BasicClientData.iDALPara(3), the result is limited to this
            ' client's stock or machine. 61804 is left unchanged. For 61805 the stock and
            ' department flags are set only after the folding loop, so only the explicit JStockID
            ' condition reaches slot 0.
            If BasicClientData.iDALPara(3) = 80008 Or BasicClientData.iDALPara(3) = 80009 Then
                Select Case iReportJID
                    Case 61804
                    Case 61805
                        iJID(2) = ClientPara.iStockID
                        iJID(1) = ClientPara.iDeptID
                        sSelectCondition(0) = sSelectCondition(0) & " and JStockID = " & _
                                                iJID(2).ToString()
                    Case 61902
                        iJID(1) = ClientPara.iDeptID
                        sSelectCondition(0) = sSelectCondition(0) & " and JMachineID = " & _
                                                ClientPara.iMachineID
                    Case Else
                        sSelectCondition(0) = sSelectCondition(0) & " and JMachineID = " & _
                                                ClientPara.iMachineID
                End Select
            End If

            Select Case iReportJID
                Case 61805, 61823
                    ' sGroupByName holds the chosen radio button's name. Mid from 4 with length
                    ' Len-5 drops "rdb" and the trailing "ID": "rdbJDeptID" becomes "JDept" and
                    ' then sGroupByID "JDeptID". The department and stock forms end in "= " so the
                    ' caller can append a value.
                    sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                    sGroupByID = sGroupByName & "ID"
                    If sGroupByID = "JDeptID" Then
                        sGroupByName = " group by JID,JDeptID having JDeptID = "
                    ElseIf sGroupByID = "JStockID" Then
                        sGroupByName = " group by JID,JDeptID,JStockID having JDeptID = " & iJID(1) & " and JStockID = "
                    End If
                Case 61503, 61504, 61511, 61512
                    If sGroupByName <> "rdbJBillDate" Then
                        ' For a goods grouping, "rdbJGoodsID" becomes "JGoods" and gives the
                        ' column list " JGoodsCode,JGoodsID,JGoodsName". Grouping by bill date
                        ' keeps the radio name unchanged.
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                        sGroupByCode = sGroupByName & "Code"
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID," & sGroupByName & "Name"
                    Else
                        sGroupByName = sGroupByName
                    End If
                Case 61205, 61213
                    sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                    sGroupByID = sGroupByName & "ID"
                    ' Goods groupings also carry model, unit and the four percentage columns.
                    ' Other groupings carry only the three percentage columns.
                    If sGroupByID = "JGoodsID" Then
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID," & sGroupByName & "Name,JModel,JUnit,JSaleQuantityPercent,JSaleAmountPercent,JGPPercent,JSingleGPPercent"
                    Else
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID," & sGroupByName & "Name,JSaleQuantityPercent,JSaleAmountPercent,JGPPercent"
                    End If
                Case 61836
                    sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                    sGroupByID = sGroupByName & "ID"
                    If sGroupByID = "JGoodsID" Then
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID," & sGroupByName & "Name,JModel,JUnit,JSaleQuantityPercent,JSaleAmountPercent,JGPPercent,JSingleGPPercent"
                    Else
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID," & sGroupByName & "Name,JSaleQuantityPercent,JSaleAmountPercent,JGPPercent"
                    End If
                Case 61227, 61315, 62301
                    sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                    sGroupByID = sGroupByName & "ID"
                    If sGroupByID = "JGoodsID" Then
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JModel,JUnit,JSingleGPPercent"
                    ElseIf sGroupByID = "JSupplierID" Then
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JSupplyType,JSingleGPPercent"
                    Else
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JSingleGPPercent"
                    End If
                Case 61204
                    ' The auxiliary attribute names end in a digit, so the generic slice would
                    ' fail: "rdbJAuxAttID2" (13 characters) gives "JAuxAttI". That is why they are
                    ' mapped by hand.
                    If sGroupByName = "rdbJAuxAttID2" Then
                        sGroupByName = "JAuxAttID2,JClassCode2,JClassName2,JSingleGPPercent"
                        sGroupByID = "JAuxAttID2"
                    ElseIf sGroupByName = "rdbJAuxAttID1" Then
                        sGroupByName = "JAuxAttID1,JClassCode1,JClassName1,JSingleGPPercent"
                        sGroupByID = "JAuxAttID1"
                    Else
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                        If sGroupByID = "JGoodsID" Then
                            sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JModel,JUnit,JSingleGPPercent"
                        ElseIf sGroupByID = "JSupplierID" Then
                            sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JSupplyType,JSingleGPPercent"
                        ElseIf sGroupByID = "JMultiUnID" Then
                            sGroupByName = "JMultiUnitID"
                            sGroupByID = "JMultiUnitID"
                        Else
                            sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JSingleGPPercent"
                        End If
                        ' Slot 98 is only appended for the generic groupings, not for the two
                        ' auxiliary attribute groupings above.
                        If iJID(98) = 1 AndAlso iReportJID = 61204 Then
                            sSelectCondition(0) = sSelectCondition(0) & sSelectCondition(98)
                        End If
                    End If
                Case 61325
                    ' Len-3 drops only "rdb", so "rdbJGoodsID" gives the ID "JGoodsID" directly.
                    ' sGroupByName keeps the radio name.
                    sGroupByID = Mid(sGroupByName, 4, Len(sGroupByName) - 3)
                Case 61813, 61814
                    ' As in the Load layout, these two reports only take a grouping when iTradeVer
                    ' is 6.
                    If iTradeVer = 6 Then
                        sGroupByID = Mid(sGroupByName, 4, Len(sGroupByName) - 3)
                    End If
                Case 61317, 61319, 61320, 61321
                    sGroupByID = Mid(sGroupByName, 4, Len(sGroupByName) - 3)
                Case 61206, 61212
                    sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                    sGroupByID = sGroupByName & "ID"
                    If sGroupByID = "JGoodsID" Then
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JModel,JUnit"
                    ElseIf sGroupByID = "JBillDaID" Then
                        sGroupByName = "  JBillDate"
                        sGroupByID = "JBillDate"
                    Else
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name"
                    End If
                Case 61103, 61228
                    sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                    sGroupByID = sGroupByName & "ID"
                    If sGroupByID = "JGoodsID" Then
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JModel,JUnit"
                    Else
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name"
                    End If
                    If iJID(98) = 1 AndAlso iReportJID = 61103 Then sSelectCondition(0) = sSelectCondition(0) & sSelectCondition(98)
                Case 61326
                    ' Bill-date and month groupings pass the radio name through as both name and
                    ' ID, leaving the consumer to read it.
                    If sGroupByName = "rdbJBillDate" Then
                        sGroupByName = sGroupByName
                        sGroupByID = sGroupByName
                    ElseIf sGroupByName = "rdbJMonth" Then
                        sGroupByName = sGroupByName
                        sGroupByID = sGroupByName
                    ElseIf sGroupByName = "rdbJGoodsID" Then
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                        sGroupByCode = sGroupByName & "Code"
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "Name,JModel,JUnit "
                    ElseIf sGroupByName = "rdbJClassID" Then
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                        sGroupByCode = sGroupByName & "Code"
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "Name," & sGroupByName & "ID"
                    ElseIf sGroupByName = "rdbJSupClientID" Then
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                        sGroupByCode = sGroupByName & "Code"
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "Name," & sGroupByName & "ID"
                    ElseIf sGroupByName = "rdbJAuxAttID1" Then
                        sGroupByName = "JAuxAttName1"
                        sGroupByID = "JAuxAttID1"
                        sGroupByCode = "JAuxAttCode1"
                        sGroupByName = " " & sGroupByCode & "," & sGroupByName
                    ElseIf sGroupByName = "rdbJAuxAttID2" Then
                        sGroupByName = "JAuxAttName2"
                        sGroupByID = "JAuxAttID2"
                        sGroupByCode = "JAuxAttCode2"
                        sGroupByName = " " & sGroupByCode & "," & sGroupByName
                    Else
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                        sGroupByCode = sGroupByName & "Code"
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "Name"
                    End If
                Case 61840
                    sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                    sGroupByID = sGroupByName & "ID"
                Case 61902, 61903
                    If sGroupByName = "rdbJBillDate" Then
                        sGroupByName = sGroupByName
                        sGroupByID = sGroupByName
                    ElseIf sGroupByName = "rdbJMonth" Then
                        sGroupByName = sGroupByName
                        sGroupByID = sGroupByName
                    ElseIf sGroupByName = "rdbJGoodsID" Then
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                        sGroupByCode = sGroupByName & "Code"
                        ' Goods grouping for these reports adds the supplier name, goods attribute
                        ' and bar code to the column list.
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "Name,JModel,JUnit ,JSupplierName"
                        sGroupByName = sGroupByName + ",JGoodsAttribute,JBarCode"
                    ElseIf sGroupByName = "rdbJBrandID" Then
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                        sGroupByCode = sGroupByName & "Code"
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "Name"
                    ElseIf sGroupByName = "rdbJSupplierID" Then
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                        sGroupByCode = sGroupByName & "Code"
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "Name,JSupplyType"
                    ElseIf sGroupByName = "rdbJClassID" Then
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                        sGroupByCode = sGroupByName & "Code"
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "Name," & sGroupByName & "ID"
                    ElseIf sGroupByName = "rdbJSupClientID" Then
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                        sGroupByCode = sGroupByName & "Code"
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "Name," & sGroupByName & "ID"
                    ElseIf sGroupByName = "rdbJAuxAttID1" Then
                        sGroupByName = "JAuxAttName1"
                        sGroupByID = "JAuxAttID1"
                        sGroupByCode = "JAuxAttCode1"
                        sGroupByName = " " & sGroupByCode & "," & sGroupByName
                    ElseIf sGroupByName = "rdbJAuxAttID2" Then
                        sGroupByName = "JAuxAttName2"
                        sGroupByID = "JAuxAttID2"
                        sGroupByCode = "JAuxAttCode2"
                        sGroupByName = " " & sGroupByCode & "," & sGroupByName
                    ElseIf sGroupByName = "rdbJTeamCode" Then
                        sGroupByName = "JTeamCode"
                        sGroupByCode = "JTeamCode"
                    ElseIf sGroupByName = "rdbJMachineID" Then
                        sGroupByName = "JMachineID"
                    ElseIf sGroupByName = "rdbJHandleID" Then
                        sGroupByName = "JHandleID,JHandleName"
                    ElseIf sGroupByName = "rdbJMultiUnit" Then
                        sGroupByName = sGroupByName
                        sGroupByID = sGroupByName
                    Else
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                        sGroupByCode = sGroupByName & "Code"
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "Name"
                    End If
                Case 61931
                    sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                    sGroupByID = sGroupByName & "ID"
                Case 61701, 61702
                    If sGroupByName = "rdbJBillDate" Then
                        sGroupByName = sGroupByName
                    ElseIf sGroupByName = "rdbJItemType" Then
                        sGroupByID = "JItemType"
                        sGroupByName = "JItemType,JItemName"
                    Else
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                        sGroupByCode = sGroupByName & "Code"
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID," & sGroupByName & "Name"
                    End If
                Case 61207, 61216
                    sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                    sGroupByID = sGroupByName & "ID"
                    sGroupByCode = sGroupByName & "Code"
                    ' These reports list the code, then the ID, then the name, with no leading
                    ' space. Goods add model and unit.
                    sGroupByName = sGroupByCode & "," & sGroupByID & "," & sGroupByName & "Name"
                    If sGroupByID = "JGoodsID" Then
                        sGroupByName = sGroupByName & ",JModel,JUnit"
                    End If
                Case 61905, 61906
                    sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                    sGroupByID = sGroupByName & "ID"
                    sGroupByCode = sGroupByName & "Code"
                    sGroupByName = sGroupByCode & "," & sGroupByID & "," & sGroupByName & "Name"
                    If sGroupByID = "JGoodsID" Then
                        sGroupByName = sGroupByName & ",JModel,JUnit"
                    End If
                Case 61211
                    ' A client grouping is read from the second-department columns:
                    ' JSecondDeptCode, JSecondDeptID and JSecondDeptName.
                    If sGroupByName = "rdbJSupClientID" Then
                        sGroupByName = "JSecondDept"
                        sGroupByID = "JSecondDeptID"
                    Else
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                    End If
                    If sGroupByID = "JGoodsID" Then
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JModel,JUnit,JSingleGPPercent"
                    Else
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JSingleGPPercent"
                    End If
                Case 61105
                    sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                    sGroupByID = sGroupByName & "ID"
                    If sGroupByID = "JGoodsID" Then
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JModel,JUnit"
                    Else
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name"
                    End If
                Case 61802, 61806
                    sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                    sGroupByID = sGroupByName & "ID"
                    If sGroupByID = "JGoodsID" Then
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JModel,JUnit,JSingleGPPercent"
                    Else
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JSingleGPPercent"
                    End If
                Case 61219
                    sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                    sGroupByID = sGroupByName & "ID"
                    If sGroupByID = "JGoodsID" Then
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JModel,JUnit,JDeptID,JSingleGPPercent"
                    ElseIf sGroupByID = "JDeptID" Then
                        sGroupByName = " " & sGroupByID & ",JDeptID,JSingleGPPercent"
                    ElseIf sGroupByID = "JSupplierID" Then
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JDeptID,JSupplyType,JSingleGPPercent"
                    Else
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JDeptID,JSingleGPPercent"
                    End If
                Case 61220, 61221
                    sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                    sGroupByID = sGroupByName & "ID"
                    If sGroupByID = "JGoodsID" Then
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name,JModel,JUnit"
                    Else
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "ID" & "," & sGroupByName & "Name"
                    End If
                Case 61918
                    ' This replaces slot 0 with the packed date range alone, dropping every filter
                    ' the folding loop added for 61918.
                    sSelectCondition(0) = " where (year(JBillDate)*10000+month(jbilldate)*100+day(jbilldate)  between " & CDate(Me.dtpJBillDate1.Value).Date.Year * 10000 + CDate(Me.dtpJBillDate1.Value).Date.Month * 100 + CDate(Me.dtpJBillDate1.Value).Date.Day & " and " & CDate(Me.dtpJBillDate2.Value).Date.Year * 10000 + CDate(Me.dtpJBillDate2.Value).Date.Month * 100 + CDate(Me.dtpJBillDate2.Value).Date.Day & ")"
                Case 61301, 61302
                    ' The detail option takes no grouping, so the name is left as the radio name.
                    If sGroupByName = "rdbAtDetail" Then Exit Select
                    sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                    sGroupByID = sGroupByName & "ID"
                    If sGroupByID = "JGoodsID" Then
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "Name,JModel,JUnit"
                    Else
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "Name"
                    End If
                Case 61817
                    If iTradeVer = 6 Then
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                        If sGroupByID = "JGoodsID" Then
                            sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "Name,JModel,JUnit"
                        Else
                            sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "Name"
                        End If
                    End If
                Case 61983
                    ' The card type is read only while its panel is shown. The sort order is
                    ' appended inside sGroupByName, so the consumer has to place that text last in
                    ' the query.
                    If pnlJCardType.Visible = True Then
                        iCardType = cmbJCardType.SelectedIndex
                    End If
                    sGroupByName = "JDeptName,JCardName,JEmpCode,JEmpName,JUserName"
                    Select Case cmbMemSort.SelectedIndex
                        Case 0
                            sGroupByName = sGroupByName & " order by JConsumeAmt desc"
                        Case 1
                            sGroupByName = sGroupByName & " order by JConsumeQty desc"
                    End Select
                Case 61809, 61810
                    sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                    sGroupByID = sGroupByName & "ID"
                Case 61827
                    If sGroupByName = "rdbJBillDate" Then
                        ' Len-3 keeps the full "JBillDate" for both the name and the ID.
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 3)
                        sGroupByID = sGroupByName
                    ElseIf sGroupByName = "rdbJGoodsID" Then
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                        sGroupByCode = sGroupByName & "Code"
                        sGroupByName = " " & sGroupByName & "Code," & sGroupByName & "Name,JModel,JUnit "
                    End If
                Case 170201
                    ' Only the type-3 layout, the one that shows the grouping box, maps a grouping
                    ' here.
                    If iReportType = 3 Then
                        sGroupByName = Mid(sGroupByName, 4, Len(sGroupByName) - 5)
                        sGroupByID = sGroupByName & "ID"
                    End If
            End Select
            ' The flag is set first, then the top detail and the query conditions are saved, and
            ' the form closes last. Every condition must be final before PSaveQueryCondition runs.
            bIsCarryOut = True
            Call PGetTopDetail()
            Call PSaveQueryCondition()
            Me.Close()
        Else
            ' The form stays open and no conditions are stored.
            Call PChooseMustFillMsg()
        End If

    End Sub

End Class
