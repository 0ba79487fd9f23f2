' Turns the code typed into the supplier/client box into an ID and name when the box loses focus,
' by building a SQL WHERE clause in sVSelectCondition and passing it to PCodetoIDName. The bill
' function ID in iBillFunctionID picks the table (TDepartment or TSupClient), the rows allowed,
' and the field name given to PGetOrClearCondition. The chosen department in iJID(1),
' isupclienttype, the bill-name combo and iJID(30) narrow the choice further. The outcome is kept
' in shared form state: oIDName, slot 4 of iJID and of sSelectCondition. The bPressQuickKey flag
' is raised around programmatic Focus calls.
Imports ClientDataManage
Partial Public Class TSBillQueryConditionForm
    Inherits UISupportForm
#Region "表单事件"
    ''' <summary>
    ''' The lookup runs only when PChkIdxText accepts the text. Otherwise the last branch handles
    ''' only an all-blank box. Each branch builds one condition, calls PCodetoIDName with table,
    ''' name column and "JID", then calls PGetOrClearCondition for slot 4.
    ''' </summary>
    Private Sub idxJSupClientID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJSupClientID.Leave
        ' When the flag is set, the handler resets it and returns without a lookup. The flag is
        ' set around the Focus calls further down.
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If
        ' Holds the department filter that goes inside the TInnerDeptPSObject subquery. Only the
        ' department branches fill it.
        Dim sByWhere As String = ""
        ' Spaces are trimmed and single quotes doubled so the code fits inside the quoted SQL
        ' literals below. For example, " O'K " becomes O''K.
        Dim sCodeText As String = Replace(Trim(idxJSupClientID.Text), "'", "''")

        If PChkIdxText(idxJSupClientID.Text) Then
            ' Any function ID not listed in an earlier Case ends in the shared supplier/client
            ' branch at smexend. The 61305 group's types 21 and 22 also end there.
            Select Case iBillFunctionID
                Case 1106, 110600, 1507, 150700
                    ' These bills need a department in iJID(1) first. With none, message 60002 is
                    ' shown, the box is emptied and nothing is looked up.
                    If iJID(1) = 0 Then ''操作人员所在部门
                        objMsg.PMsgIDFromXml(60002)
                        idxJSupClientID.Text = ""
                        Exit Sub
                    End If
                    If iJID(1) = 0 Then
                        sByWhere = " and JDeptID  in (select JDeptID from VUserDeptFunc where JUserID =" & _
                        ClientPara.iUserID & ")"

                    Else
                        sByWhere = " and JDeptID =" & iJID(1)
                    End If
                    ' Matches department class codes, limited to departments listed as JPSDeptID
                    ' in TInnerDeptPSObject with JPSType 1 or 3 for the chosen department.
                    sVSelectCondition = " Where JClassCode ='" & sCodeText & _
                    "' and JID in (select JPSDeptID from TInnerDeptPSObject where JPSType in (1,3) " & sByWhere & ") "
                    oIDName = PCodetoIDName(sVSelectCondition, "TDepartment", "JClassName", "JID")
                    PGetOrClearCondition(idxJSupClientID, 4, "JSupClientID")
                ' This group does the same lookup without requiring a department. When iJID(1) is
                ' 0, the subquery covers every department of the current user in VUserDeptFunc.
                Case 61105, 61520, 61521
                    If iJID(1) = 0 Then
                        sByWhere = " and JDeptID  in (select JDeptID from VUserDeptFunc where JUserID =" & _
                        ClientPara.iUserID & ")"

                    Else
                        sByWhere = " and JDeptID =" & iJID(1)
                    End If
                    sVSelectCondition = " Where JClassCode ='" & sCodeText & _
                    "' and JID in (select JPSDeptID from TInnerDeptPSObject where JPSType in (1,3) " & sByWhere & ") "
                    oIDName = PCodetoIDName(sVSelectCondition, "TDepartment", "JClassName", "JID")
                    PGetOrClearCondition(idxJSupClientID, 4, "JSupClientID")
                Case 1508, 150800, 1206, 120600
                    ' With no department, this group shows message 60002 and returns without
                    ' emptying the box.
                    If iJID(1) = 0 Then ''操作人员所在部门
                        objMsg.PMsgIDFromXml(60002)
                        Exit Sub
                    End If
                    If iJID(1) = 0 Then
                        sByWhere = " and JDeptID  in (select JDeptID from VUserDeptFunc where JUserID =" & _
                        ClientPara.iUserID & ")"

                    Else
                        sByWhere = " and JDeptID =" & iJID(1)
                    End If
                    ' JPSType 2 or 3 is used here instead of 1 or 3, so a different set of
                    ' TInnerDeptPSObject links qualifies.
                    sVSelectCondition = " Where JClassCode ='" & sCodeText & _
                    "' and JID in (select JPSDeptID from TInnerDeptPSObject where JPSType in (2,3) " & sByWhere & ") "
                    oIDName = PCodetoIDName(sVSelectCondition, "TDepartment", "JClassName", "JID")
                    PGetOrClearCondition(idxJSupClientID, 4, "JSupClientID")
                Case 61211, 61845, 61215, 61214, 61213, 61212, 61216, 61220, 61221, 61311, 61518, 61519, 61304
                    If iJID(1) = 0 Then
                        sByWhere = " and JDeptID  in (select JDeptID from VUserDeptFunc where JUserID =" & _
                        ClientPara.iUserID & ")"

                    Else
                        sByWhere = " and JDeptID =" & iJID(1)
                    End If
                    sVSelectCondition = " Where JClassCode ='" & sCodeText & _
                    "' and JID in (select JPSDeptID from TInnerDeptPSObject where JPSType in (2,3) " & sByWhere & ") "
                    oIDName = PCodetoIDName(sVSelectCondition, "TDepartment", "JClassName", "JID")
                    ' The department found here is passed under the field name JSecondDeptID
                    ' instead of JSupClientID.
                    PGetOrClearCondition(idxJSupClientID, 4, "JSecondDeptID")
                Case 1301 And isupclienttype = 1
                    ' No department scope is applied; any department with JDeptType 30 and the
                    ' typed class code matches.
                    sVSelectCondition = " where JClassCode = '" & sCodeText & "' and JDeptType =30 "
                    oIDName = PCodetoIDName(sVSelectCondition, "TDepartment", "JClassName", "JID")
                    PGetOrClearCondition(idxJSupClientID, 4, "JSecondDeptID")
                Case 61305, 61306, 31210, 31215
                    ' isupclienttype picks the department types that qualify. 10 means types 1 to
                    ' 19 except the chosen department, 11 means type 30 and 12 means type 20.
                    Select Case isupclienttype
                        Case 10
                            sVSelectCondition = " where JClassCode = '" & sCodeText & "' and (JDeptType between 1 and 19) and JID <> " & iJID(1)
                        Case 11
                            sVSelectCondition = " where JClassCode = '" & sCodeText & "' and JDeptType = 30 "
                        Case 12
                            sVSelectCondition = " where JClassCode = '" & sCodeText & "' and JDeptType = 20 "
                        ' Types 21 and 22 skip the department lookup and jump into the Case Else
                        ' branch to be resolved as a supplier/client.
                        Case 21, 22
                            GoTo smexend
                    End Select
                    oIDName = PCodetoIDName(sVSelectCondition, "TDepartment", "JClassName", "JID")
                    PGetOrClearCondition(idxJSupClientID, 4, "JSupClientID")
                Case 61903
                    ' From here the code is matched against TSupClient by either JSupClientCode or
                    ' JPYCode, and only rows with JNoUse 0 are kept. JFunctionID 30800 and 30700
                    ' separate the two kinds of supplier/client records used below.
                    sVSelectCondition = " Where JNoUse = 0 and (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "') and JFunctionID =  30800"
                    oIDName = PCodetoIDName(sVSelectCondition, "TSupClient", "JSupClientName", "JID")
                    PGetOrClearCondition(idxJSupClientID, 4)
                Case 61103, 61228, 61104, 61844
                    ' With no department chosen, candidates are suppliers linked in TSupplyDept to
                    ' any department of the current user. Otherwise they are suppliers linked to
                    ' the chosen department.
                    If iJID(1) = 0 Then
                        sVSelectCondition = " Where JNoUse = 0 and (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "') and JFunctionID =  30800 and JID in (select JSupplyID from TSupplyDept where JDeptID in (select JDeptID from VUserDeptFunc where JUserID=" & ClientPara.iUserID & "))"
                    Else
                        sVSelectCondition = " Where JNoUse = 0 and  (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "')  and JFunctionID =  30800 and JID in (select JSupplyID from TSupplyDept where JDeptID=" & iJID(1).ToString() & ")"
                    End If
                    oIDName = PCodetoIDName(sVSelectCondition, "TSupClient", "JSupClientName", "JID")
                    PGetOrClearCondition(idxJSupClientID, 4)
                Case 61507, 61506, 61601
                    If iJID(1) = 0 Then
                        ' This group also accepts 30700 records whose jpropertiesid is 1.
                        sVSelectCondition = " Where JNoUse = 0 and (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "')  and (JFunctionID =  30800 or (JFunctionID =  30700 and jpropertiesid=1)) and JID in (select JSupplyID from TSupplyDept where JDeptID in (select JDeptID from VUserDeptFunc where JUserID=" & ClientPara.iUserID & "))"
                    Else
                        sVSelectCondition = " Where JNoUse = 0 and  (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "') and (JFunctionID =  30800 or (JFunctionID =  30700 and jpropertiesid=1)) and JID in (select JSupplyID from TSupplyDept where JDeptID=" & iJID(1).ToString() & ")"
                    End If
                    oIDName = PCodetoIDName(sVSelectCondition, "TSupClient", "JSupClientName", "JID")
                    PGetOrClearCondition(idxJSupClientID, 4)

                Case 61517, 61204, 61227, 61516, 61206, 61208, 61209, 61210, 61205, 61508, 61607, 61502, 61504, 61515, 61522, 61523, 61222, 61602, 61315, 61323, 61324, 61325, 61530
                    If iJID(1) = 0 Then
                        sVSelectCondition = " Where JNoUse = 0 and  (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "') and JFunctionID =  30700 and JID in (select JSupplyID from TSupplyDept where JDeptID in (select JDeptID from VUserDeptFunc where JUserID=" & ClientPara.iUserID & "))"
                    Else
                        sVSelectCondition = " Where JNoUse = 0 and  (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "')  and JFunctionID =  30700 and JID in (select JSupplyID from TSupplyDept where JDeptID=" & iJID(1).ToString() & ")"
                    End If
                    oIDName = PCodetoIDName(sVSelectCondition, "TSupClient", "JSupClientName", "JID")
                    PGetOrClearCondition(idxJSupClientID, 4)
                Case 61327
                    ' tabname and namefield are set per combo choice, so one PCodetoIDName call
                    ' serves both the supplier and the department lookups.
                    Dim tabname, namefield As String
                    tabname = ""
                    namefield = ""
                    ' The combo index picks the lookup: 0 is 30700 suppliers, 1 is 30800 suppliers
                    ' and 2 is department class codes linked in TSupplyDept. The user's
                    ' departments come from TUserDeptFunc here, not VUserDeptFunc. Supplier
                    ' choices append sMaxSupClientClassCon with JSupClientClassID renamed to
                    ' JClassID.
                    Select Case cmbJBillName.SelectedIndex
                        Case 0
                            tabname = "TSupClient"
                            namefield = "JSupClientName"

                            If iJID(1) = 0 Then
                                sVSelectCondition = " Where JNoUse = 0 and  (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "')  and JFunctionID =  30700 and JID in (select JSupplyID from TSupplyDept where JDeptID in (select JDeptID from  TUserDeptFunc where JUserID = " & ClientPara.iUserID & "))" & Replace(sMaxSupClientClassCon, "JSupClientClassID", "JClassID")
                            Else
                                sVSelectCondition = " Where JNoUse = 0 and  (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "')  and JFunctionID =  30700 and JID in (select JSupplyID from TSupplyDept where JDeptID=" & iJID(1).ToString() & ")" & Replace(sMaxSupClientClassCon, "JSupClientClassID", "JClassID")
                            End If
                        Case 1
                            tabname = "TSupClient"
                            namefield = "JSupClientName"

                            If iJID(1) = 0 Then
                                sVSelectCondition = " Where JNoUse = 0 and  (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "')  and JFunctionID =  30800 and JID in (select JSupplyID from TSupplyDept where JDeptID in (select JDeptID from  TUserDeptFunc where JUserID = " & ClientPara.iUserID & "))" & Replace(sMaxSupClientClassCon, "JSupClientClassID", "JClassID")
                            Else
                                sVSelectCondition = " Where JNoUse = 0 and  (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "')  and JFunctionID =  30800 and JID in (select JSupplyID from TSupplyDept where JDeptID=" & iJID(1).ToString() & ")" & Replace(sMaxSupClientClassCon, "JSupClientClassID", "JClassID")
                            End If

                        Case 2
                            tabname = "TDepartment"
                            namefield = "JClassName"
                            If iJID(1) = 0 Then
                                sVSelectCondition = " Where  JClassCode = '" & sCodeText & "' and JID in (select JSupplyID from TSupplyDept where JDeptID in (select JDeptID from  TUserDeptFunc where JUserID = " & ClientPara.iUserID & "))"
                            Else
                                sVSelectCondition = " Where JClassCode = '" & sCodeText & "' and JID in (select JSupplyID from TSupplyDept where JDeptID=" & iJID(1).ToString() & ")"
                            End If
                    End Select
                    oIDName = PCodetoIDName(sVSelectCondition, tabname, namefield, "JID")
                    PGetOrClearCondition(idxJSupClientID, 4)
                Case 61766, 61768 '物流客户账目查询
                    Dim factoryid As Integer
                    ' 61766 looks up 30700 records and 61768 looks up 30800 records. Only these
                    ' two IDs reach this branch, so factoryid is always one of them.
                    If iBillFunctionID = 61766 Then
                        factoryid = 30700
                    ElseIf iBillFunctionID = 61768 Then
                        factoryid = 30800
                    End If
                    If iJID(1) = 0 Then
                        sVSelectCondition = " Where JNoUse = 0 and  (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "') and JFunctionID =  " & factoryid & " and JID in (select JSupplyID from TSupplyDept where JDeptID in (select JDeptID from VUserDeptFunc where JUserID=" & ClientPara.iUserID & "))"
                    Else
                        sVSelectCondition = " Where JNoUse = 0 and  (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "')  and JFunctionID = " & factoryid & " and JID in (select JSupplyID from TSupplyDept where JDeptID=" & iJID(1).ToString() & ")"
                    End If
                    oIDName = PCodetoIDName(sVSelectCondition, "TSupClient", "JSupClientName", "JID")
                    PGetOrClearCondition(idxJSupClientID, 4)
                    ' This branch then sets slot 4 itself. With no match, it zeroes the ID,
                    ' empties the box and refocuses it with bPressQuickKey raised. With a match,
                    ' it writes back the name, stores the ID and filters on JAuxSupClientID.
                    If oIDName.iID = 0 Then
                        iJID(4) = 0
                        idxJSupClientID.Text = ""
                        bPressQuickKey = True : idxJSupClientID.Focus() : bPressQuickKey = False
                    Else
                        idxJSupClientID.Text = oIDName.sName
                        iJID(4) = oIDName.iID
                        sSelectCondition(4) = " and JAuxSupClientID = " & iJID(4)
                    End If
                Case Else
' Shared supplier/client lookup, reached by unlisted function IDs and by the GoTo above. With a
' department chosen, the bill ID decides between 30700 and 30800 records. Without one, only 20021
' is looked up.
smexend:
                    If iJID(1) <> 0 Then
                        Select Case iBillFunctionID
                            ' Bills in this list look up 30700 suppliers of the chosen department.
                            Case 1302, 1201, 1199, 1202, 1402, 1502, 61302, 61604, 61606, 61208, 61209, 61802, 61814, 61816, 61306, 31215, 61307, 61512, 61219, 1307, 1309, 61312, 1310, 61313, 20021, 119900, 120100, 120200, 140200, 150200, 1214, 31207, 64002
                                Select Case iBillFunctionID
                                    Case 31207 '委托生产加工（转入）单
                                        ' For 31207 the code must equal JSupClientCode; JPYCode is
                                        ' not accepted, and the class filter is always appended.
                                        If iJID(1) = 0 Then
                                            sVSelectCondition = " Where JNoUse = 0 and JSupClientCode = '" & sCodeText & "' and JFunctionID =  30700 and JID in (select JSupplyID from TSupplyDept where JDeptID in (select JDeptID from  TUserDeptFunc where JUserID = " & ClientPara.iUserID & "))" & Replace(sMaxSupClientClassCon, "JSupClientClassID", "JClassID")
                                        Else
                                            sVSelectCondition = " Where JNoUse = 0 and JSupClientCode = '" & sCodeText & "' and JFunctionID =  30700 and JID in (select JSupplyID from TSupplyDept where JDeptID=" & iJID(1).ToString() & ")" & Replace(sMaxSupClientClassCon, "JSupClientClassID", "JClassID")
                                        End If
                                    Case Else
                                        ' When iJID(30) is above zero, sMaxSupClientClassCon is
                                        ' appended with its column renamed to JClassID. Otherwise
                                        ' supplier class is not restricted.
                                        If iJID(30) > 0 Then
                                            sVSelectCondition = " Where JNoUse = 0 and (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "') and JFunctionID =  30700 and JID in (select JSupplyID from TSupplyDept where JDeptID=" & iJID(1).ToString() & ")" & Replace(sMaxSupClientClassCon, "JSupClientClassID", "JClassID")
                                        Else
                                            sVSelectCondition = " Where JNoUse = 0 and  (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "')  and JFunctionID =  30700 and JID in (select JSupplyID from TSupplyDept where JDeptID=" & iJID(1).ToString() & ")"
                                        End If
                                End Select

                            ' Bills here look up 30800 suppliers of the chosen department, with
                            ' the same iJID(30) rule for the class filter.
                            Case 1301, 1101, 1299, 1102, 1404, 1501, 61301, 61303, 61501, 61503, 61505, 61104, 61510, 61806, 61813, 61815, 61305, 31210, 61309, 61511, 30094, 1311, 110100, 110200, 129900, 140400, 150100, 1114, 61230, 151500, 61314, 61225, 61226 ' 委托加工承揽单 取代发票
                                If iJID(30) > 0 Then
                                    sVSelectCondition = " Where JNoUse = 0 and  (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "') and JFunctionID =  30800 and JID in (select JSupplyID from TSupplyDept where JDeptID=" & iJID(1).ToString() & ")" & Replace(sMaxSupClientClassCon, "JSupClientClassID", "JClassID")
                                Else
                                    sVSelectCondition = " Where JNoUse = 0 and  (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "')  and JFunctionID =  30800 and JID in (select JSupplyID from TSupplyDept where JDeptID=" & iJID(1).ToString() & ")"
                                End If
                            Case Else
                                ' An ID in neither list shows message 60001 and returns without
                                ' changing the box or slot 4.
                                objMsg.PMsgIDFromXml(60001)
                                Exit Sub
                        End Select

                        oIDName = PCodetoIDName(sVSelectCondition, "TSupClient", "JSupClientName", "JID")
                        PGetOrClearCondition(idxJSupClientID, 4)
                    ElseIf iBillFunctionID = 20021 Then '代入库查询
                        ''20110804 产品销售出库拆分  物流点没有进销存 所以不要判断仓库是不是本部门
                        sVSelectCondition = " Where  (JSupClientCode = '" & sCodeText & "' or JPYCode = '" & sCodeText & "')  and JFunctionID = 30700  and JID in ( Select JSupplyID from tsupplydept where jdeptid in (Select JDeptID From VUserDeptFunc Where JNoUse = 0 and JUserID =" & ClientPara.iUserID & " ))"

                        ' For 20021 with no department, suppliers of any department the user holds
                        ' with JNoUse 0 in VUserDeptFunc qualify. The supplier's own JNoUse is not
                        ' checked.
                        oIDName = PCodetoIDName(sVSelectCondition, "TSupClient", "JSupClientName", "JID")
                        PGetOrClearCondition(idxJSupClientID, 4)

                    Else
                        ' Any other bill without a department gets message 60002 and an emptied
                        ' box. Focus then moves to the department box with bPressQuickKey raised
                        ' around the call.
                        objMsg.PMsgIDFromXml(60002)
                        idxJSupClientID.Text = ""
                        bPressQuickKey = True : idxJDeptID.Focus() : bPressQuickKey = False
                    End If

            End Select
        Else
            ' Only an all-blank box resets slot 4's ID and condition. Other rejected text leaves
            ' the earlier selection in place.
            If Trim(idxJSupClientID.Text) = "" Then
                iJID(4) = 0
                sSelectCondition(4) = ""
            End If
        End If
    End Sub
#End Region
End Class
