' Turns entries in a bill query form's text boxes, combo boxes and pick buttons into numbered
' query conditions. Each condition lives in a slot: iJID(n) holds a flag or a looked-up ID, and
' sSelectCondition(n) holds an SQL fragment beginning with " and ". The handlers here always write
' the two together, and clearing a field sets the flag to zero. Code fields follow a common cycle:
' GotFocus stores the trimmed text in sIdxTxChange, and Leave resolves the code to an ID and name
' through PCodetoIDName. The bPressQuickKey flag makes the next Leave exit early whenever the code
' moves focus back itself. Several branches depend on iBillFunctionID, the current bill function.
Imports ClientDataManage
Imports SystemShare

Partial Public Class TSBillQueryConditionForm
    Inherits ClientShare.UISupportForm


    '功能描述：    设置nudMin和nudMax最小值
    '创建时间：2011-7-4
    Protected Sub PSetNudMinValue()
        ' Only bill function 61751 limits the level spinners; every other function leaves nudMin
        ' and nudMax unchanged.
        If Me.iBillFunctionID <> 61751 Then Exit Sub
        Dim iAccLevel As Integer = 0
        ' A nonzero iJID(51) means an account is chosen, so the spinners may not go below that
        ' account's level; with no account chosen, both floors go back to 1.
        If iJID(51) > 0 Then
            ' The JID/JParentID account table is loaded once and kept in oAccDS, so later calls
            ' reuse it rather than querying again.
            If Me.oAccDS Is Nothing Then
                Me.oAccDS = objClientData.PSelectByFields("TAccount", "JID,JParentID", "", True)
            End If

            ' PGetAccLevel receives the parent-linked account table and the chosen account;
            ' iAccLevel is then used as the lowest level both spinners accept.
            PGetAccLevel(Me.oAccDS.Tables(0), iJID(51), iAccLevel)
            Me.nudMin.Minimum = iAccLevel
            Me.nudMax.Minimum = iAccLevel
            ' If the current value is below the new level, it is raised to that level, so the
            ' shown range never starts above the chosen account.
            If Me.nudMin.Value < iAccLevel Then
                Me.nudMin.Value = iAccLevel
            End If
            If Me.nudMax.Minimum < iAccLevel Then
                Me.nudMax.Value = iAccLevel
            End If
        Else
            Me.nudMin.Minimum = 1
            Me.nudMax.Minimum = 1
        End If
    End Sub


    '功能描述：idxJAccountID获得焦点ID
    '创建时间:2009-11-1   
    Private Sub idxJAccountID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles idxJAccountID.GotFocus
        ' Stores the code as it was before editing, in the shared sIdxTxChange field that the
        ' code-field handlers use.
        sIdxTxChange = Trim(idxJAccountID.Text)
    End Sub

    Private Sub cmbJPropertiesID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJPropertiesID.SelectedIndexChanged
        ' Slot 53: index 0 means all and clears the slot; indexes 1 and 2 filter JPropertiesID to
        ' 0 and 1.
        Select Case cmbJPropertiesID.SelectedIndex
            Case 0
                iJID(53) = 0
                sSelectCondition(53) = ""
            Case 1
                iJID(53) = 53
                sSelectCondition(53) = " and JPropertiesID = 0"
            Case 2
                iJID(53) = 53
                sSelectCondition(53) = " and JPropertiesID = 1"
        End Select
    End Sub

    Private Sub cmbJKeepID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJKeepID.SelectedIndexChanged
        ' Slot 54 uses the reverse order: index 1 filters JKeepID = 1 and index 2 filters JKeepID
        ' = 0.
        Select Case cmbJKeepID.SelectedIndex
            Case 0
                iJID(54) = 0
                sSelectCondition(54) = ""
            Case 1
                iJID(54) = 54
                sSelectCondition(54) = " and JKeepID = 1"
            Case 2
                iJID(54) = 54
                sSelectCondition(54) = " and JKeepID = 0"
        End Select
    End Sub

    Private Sub chkIncludeNoMarkBill_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeNoMarkBill.CheckedChanged
        ' Slot 55's meaning depends on the bill function.
        Select Case iBillFunctionID
            ' These four functions leave slot 55 as it is.
            Case 61751, 61752, 61753, 61763
            ' For 61782 a ticked box turns on flag 55 with an empty fragment, so only the flag
            ' carries the choice.
            Case 61782
                Select Case chkIncludeNoMarkBill.Checked
                    Case True
                        iJID(55) = 55
                        sSelectCondition(55) = ""
                    Case False
                        iJID(55) = 0
                        sSelectCondition(55) = ""
                End Select
            ' For all other functions the filter works the other way: an unticked box adds
            ' JMakerID > 0, and a ticked box clears the slot so bills of every maker are included.
            Case Else
                Select Case chkIncludeNoMarkBill.Checked
                    Case True
                        iJID(55) = 0
                        sSelectCondition(55) = ""
                    Case False
                        iJID(55) = 55
                        sSelectCondition(55) = " and JMakerID > 0"
                End Select
        End Select
    End Sub

    '功能描述:对应查询的变量赋值
    '参数说明:处理对应条件
    '创建时间:2009-11-19   
    Private Sub btnJContractBillID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJContractBillID.Click
        ' A contract bill can only be chosen after slot 4 holds an ID. Otherwise message 60064 is
        ' shown and nothing else happens.
        If iJID(4) = 0 Then
            objMsg.PMsgIDFromXml(60064)
        Else
            ' The chooser is opened with slot 4's ID, and the picked row is read from oRecRow once
            ' it returns.
            PShowChooseForm(30094, iJID(4))
            If Not Me.oRecRow Is Nothing Then
                iJID(56) = CInt(oRecRow("JID"))
                idxJContractBillID.Text = oRecRow("JSheetNumber")
                ' Sending Tab moves focus off the field once the chosen sheet number has been
                ' written.
                SendKeys.Send("{TAB}")
            End If
        End If
    End Sub

    Protected Sub PDispFirstAcc()
        Dim objds As DataSet
        ' Selects the lowest JAccCode among accounts shared by all departments (JDeptID 0) or
        ' owned by the department in slot 1. For department 3 the condition is "JDeptID in (0,3)".
        objds = objClientData.PSelectByOrderFields("TAccount", " top 1 JAccCode ", " where JDeptID in (0," + iJID(1).ToString + ") ", " order by JAccCode")
        ' A missing data set or an empty result leaves the account field as it is.
        If objds Is Nothing Then Exit Sub
        If objds.Tables(0).Rows.Count = 0 Then Exit Sub
        idxJAccountID.Text = objds.Tables(0).Rows(0).Item("JAccCode")
        ' The starting code is also kept in sStartAccCode; PDispFirstAccPerson does not set it.
        sStartAccCode = objds.Tables(0).Rows(0).Item("JAccCode")
        ' Calls the field's Leave handler directly, with no sender, so the code is resolved just
        ' as if the user had typed it and left the field.
        idxJAccountID_Leave(Nothing, Nothing)
    End Sub
    Protected Sub PDispFirstAccPerson()
        Dim objds As DataSet
        ' Same as PDispFirstAcc, but limited to accounts with a positive JID that are linked to
        ' auxiliary type 2 in TAccountAuxiliaty.
        objds = objClientData.PSelectByOrderFields("TAccount", " top 1 JAccCode ", " where JDeptID in (0," + iJID(1).ToString + ") and JID > 0 and JID in(select JAccountID from TAccountAuxiliaty where JAuxiliatyID=2)", " order by JAccCode")
        If objds Is Nothing Then Exit Sub
        If objds.Tables(0).Rows.Count = 0 Then Exit Sub
        idxJAccountID.Text = objds.Tables(0).Rows(0).Item("JAccCode")
        idxJAccountID_Leave(Nothing, Nothing)
    End Sub


    '功能描述:得到机器列
    Protected Sub PDisMachineList()
        Dim objData As DataSet
        Dim i As Integer
        ' Reads each distinct machine ID from TPosPara, ordered by ID.
        objData = objClientData.PSelectByFields("TPosPara", " distinct(JMachineID)", " order by JMachineID", True)
        If objData Is Nothing Then Exit Sub
        ' With no machines the combo gets no items at all, not even the all entry.
        If objData.Tables(0).Rows.Count = 0 Then Exit Sub
        ' The "全部" entry is added first, so index 0 always means every machine and real machine
        ' IDs start at index 1.
        cmbJMachineID.Items.Add("全部")
        For i = 0 To objData.Tables(0).Rows.Count - 1
            cmbJMachineID.Items.Add(objData.Tables(0).Rows(i).Item("JMachineID"))
        Next
        ' Selecting index 0 raises cmbJMachineID_SelectedIndexChanged.
        cmbJMachineID.SelectedIndex = 0
    End Sub

    Private Sub txtJAgency_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJAgency.Leave
        If Trim(txtJAgency.Text) <> "" Then
            iJID(61) = 61
            ' The text is trimmed, and each single quote is doubled so it stays inside the SQL
            ' literal. It is then matched anywhere in the agency of the bill's TMarketResearchGrid
            ' rows, which are linked through JBillID.
            sSelectCondition(61) = " and JID in (select JBillID from TMarketResearchGrid where JAgency like '%" + Trim(Me.txtJAgency.Text).Replace("'", "''") + "%') "
        Else
            ' A blank field resets the flag and leaves the old fragment in place.
            iJID(61) = 0
        End If
    End Sub

    Private Sub txtJArea_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJArea.Leave
        If Trim(txtJArea.Text) <> "" Then
            iJID(62) = 62
            ' Matches directly on the bill's JArea column, with no grid subquery.
            sSelectCondition(62) = " and JArea like '%" + Trim(Me.txtJArea.Text).Replace("'", "''") + "%' "
        Else
            iJID(62) = 0
        End If
    End Sub

    Private Sub txtJBrand_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJBrand.Leave
        If Trim(txtJBrand.Text) <> "" Then
            iJID(63) = 63
            ' Brand uses the same grid-row subquery as agency, in slot 63.
            sSelectCondition(63) = " and JID in (select JBillID from TMarketResearchGrid where JBrand like '%" + Trim(Me.txtJBrand.Text).Replace("'", "''") + "%') "
        Else
            iJID(63) = 0
        End If
    End Sub

    Private Sub txtJDescribe_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJDescribe.Leave
        If Trim(txtJDescribe.Text) <> "" Then
            iJID(64) = 64
            ' Description searches the grid rows, while JDescribe1 and JDescribe2 below search the
            ' bill's own columns.
            sSelectCondition(64) = " and JID in (select JBillID from TMarketResearchGrid where JDescribe like '%" + Trim(Me.txtJDescribe.Text).Replace("'", "''") + "%') "
        Else
            iJID(64) = 0
        End If
    End Sub

    Private Sub txtJDescribe1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJDescribe1.Leave
        If Trim(txtJDescribe1.Text) <> "" Then
            iJID(65) = 65
            sSelectCondition(65) = " and JDescribe1 like '%" + Trim(Me.txtJDescribe1.Text).Replace("'", "''") + "%' "
        Else
            iJID(65) = 0
        End If
    End Sub

    Private Sub txtJDescribe2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJDescribe2.Leave
        If Trim(txtJDescribe2.Text) <> "" Then
            iJID(66) = 66
            sSelectCondition(66) = " and JDescribe2 like '%" + Trim(Me.txtJDescribe2.Text).Replace("'", "''") + "%' "
        Else
            iJID(66) = 0
        End If
    End Sub

    Private Sub txtJHandleName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJHandleName.Leave
        If Trim(txtJHandleName.Text) <> "" Then
            iJID(67) = 67
            sSelectCondition(67) = " and JHandleName like '%" + Trim(Me.txtJHandleName.Text).Replace("'", "''") + "%' "
        Else
            iJID(67) = 0
        End If
    End Sub

    Private Sub txtJTitle_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJTitle.Leave
        If Trim(txtJTitle.Text) <> "" Then
            iJID(68) = 68
            ' Slot 68 is also written by txtJCardCode_Leave for most bill functions, so whichever
            ' field was left last sets the condition.
            sSelectCondition(68) = " and JTitle like '%" + Trim(Me.txtJTitle.Text).Replace("'", "''") + "%' "
        Else
            iJID(68) = 0
        End If
    End Sub

    Private Sub cmbJGridType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJGridType.SelectedIndexChanged
        ' Index 1 selects grid type 3001. Index 2 covers two types, 3002 or 3003, and needs
        ' parentheses so the OR stays inside this fragment's " and ".
        Select Case cmbJGridType.SelectedIndex
            Case 0
                iJID(7) = 0
                sSelectCondition(7) = ""
            Case 1
                iJID(7) = 7
                sSelectCondition(7) = " and JGridType=3001"
            Case 2
                iJID(7) = 7
                sSelectCondition(7) = " and (JGridType=3002 or JGridType=3003)"
        End Select
    End Sub

    Private Sub txtPreDay_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPreDay.Leave
        ' Only passes the box to objSystemLogic.PAskForInt; no condition slot is changed here.
        objSystemLogic.PAskForInt(txtPreDay, "")
    End Sub

    Private Sub txtJGoodsName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJGoodsName.Leave
        If Trim(txtJGoodsName.Text) <> "" Then
            iJID(20) = 20
            sSelectCondition(20) = " and JGoodsName like '%" + Trim(Me.txtJGoodsName.Text).Replace("'", "''") + "%' "
        Else
            iJID(20) = 0
        End If
    End Sub
    ''' <summary>
    ''' Empty and Protected Overridable, so it does nothing here and a derived form can override it.
    ''' </summary>
    Protected Overridable Sub cmbJMachineID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJMachineID.SelectedIndexChanged
    End Sub

    Private Sub btnJClientID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJClientID.Click
        oSupClientBrowseForm = New SupClientBrowseForm
        ' Opens a new client browse form each time, passing code 30700, 3 and the department in
        ' slot 1. Nothing changes if no row comes back.
        oRecRow = PUseBrowseForm(oSupClientBrowseForm, 30700, 3, iJID(1), 0)
        If Not oRecRow Is Nothing Then
            ' PIsChoose receives the client field, the JSupClientName column and slot 4.
            PIsChoose(idxJClientID, "JSupClientName", 4)
        End If
    End Sub

    Private Sub cmbJSaleType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJSaleType.SelectedIndexChanged
        Dim strSaleTypeName As String
        ' Matches on the item text, not the index, so the same handler works for both lists that
        ' PAddSaleType builds.
        strSaleTypeName = cmbJSaleType.SelectedItem.ToString
        If strSaleTypeName = "全部" Then
            ' "All" gives flag 4 and no fragment. Every other type uses its JSaleType code as the
            ' flag, so product sales (code 0) give flag 0 even though a JSaleType=0 fragment is
            ' written.
            iJID(69) = 4
            sSelectCondition(69) = ""
        ElseIf strSaleTypeName = "售卡" Then
            iJID(69) = 3
            sSelectCondition(69) = " and JSaleType=3 "
        ElseIf strSaleTypeName = "卡充值" Then
            iJID(69) = 2
            sSelectCondition(69) = " and JSaleType=2 "
        ElseIf strSaleTypeName = "产品销售" Then
            iJID(69) = 0
            sSelectCondition(69) = " and JSaleType=0 "
        ElseIf strSaleTypeName = "服务项目" Then
            iJID(69) = 1
            sSelectCondition(69) = " and JSaleType=1 "
        End If
    End Sub

    '功能描述:加载销售类型
    '创建时间:20010-9-14
    Protected Sub PAddSaleType()
        ' Functions 61316 and 61317 start the list with "全部". For 61322 it starts with "售卡", so
        ' index 0 there filters card sales. Other functions leave the combo untouched.
        Select Case iBillFunctionID
            Case 61316, 61317
                Me.cmbJSaleType.Items.Clear()
                Me.cmbJSaleType.Items.Add("全部")
                Me.cmbJSaleType.Items.Add("售卡")
                Me.cmbJSaleType.Items.Add("卡充值")
                Me.cmbJSaleType.Items.Add("产品销售")
                Me.cmbJSaleType.Items.Add("服务项目")
                ' After Clear the index is -1, so setting it to 0 raises the change handler, which
                ' fills slot 69 at once.
                Me.cmbJSaleType.SelectedIndex = 0
            Case 61322
                Me.cmbJSaleType.Items.Clear()
                Me.cmbJSaleType.Items.Add("售卡")
                Me.cmbJSaleType.Items.Add("卡充值")
                Me.cmbJSaleType.Items.Add("产品销售")
                Me.cmbJSaleType.Items.Add("服务项目")
                Me.cmbJSaleType.SelectedIndex = 0
        End Select
    End Sub

    Private Sub cmbJOutMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJOutMethod.SelectedIndexChanged
        ' Index -1, with no selection, leaves slot 70 as it is.
        If Me.cmbJOutMethod.SelectedIndex >= 0 Then
            ' The flag is the index plus one, so the first entry still gives a nonzero flag. For
            ' example, index 0 gives flag 1 with the filter JOutMethod = 0.
            iJID(70) = cmbJOutMethod.SelectedIndex + 1
            sSelectCondition(70) = " and JOutMethod =" & cmbJOutMethod.SelectedIndex
        End If
    End Sub

    Private Sub cmbJInOutType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJInOutType.SelectedIndexChanged
        If Me.cmbJInOutType.SelectedIndex >= 0 Then
            ' Same scheme as the out method, but written to slot 69, which is also set by
            ' cmbJSaleType. The last combo changed wins.
            iJID(69) = cmbJInOutType.SelectedIndex + 1
            sSelectCondition(69) = " and JInOutType =" & cmbJInOutType.SelectedIndex
        End If
    End Sub

    Private Sub txtJCardCode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJCardCode.Leave
        ' For bill function 1906 the card code is looked up among TMemberCard rows with JNoUse =
        ' 0, and the result goes into slot 16 through PGetOrClearCondition.
        If iBillFunctionID = 1906 Then
            If PChkIdxText(txtJCardCode.Text) Then
                sVSelectCondition = " Where JNoUse = 0 and JEmpCode = '" + Trim(txtJCardCode.Text).Replace("'", "''") + "'"
                oIDName = PCodetoIDName(sVSelectCondition, "TMemberCard", "JEmpCode", "JID")
                PGetOrClearCondition(txtJCardCode, 16)
            Else
                ' Only a blank field clears flag 16; text that PChkIdxText rejects leaves the slot
                ' as it is.
                If Trim(Me.txtJCardCode.Text) = "" Then iJID(16) = 0
            End If
        Else
            If Trim(Me.txtJCardCode.Text) <> "" Then
                iJID(68) = 68
                ' Other functions use a prefix match: "A12" finds "A123" but not "XA12". This is
                ' unlike the contains match the other text fields use.
                sSelectCondition(68) = " and JCardCode like '" + Trim(Me.txtJCardCode.Text).Replace("'", "''") + "%' "
            Else
                iJID(68) = 0
            End If
        End If

    End Sub

    Private Sub txtClientName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClientName.Leave
        If txtClientName.Text.Trim <> "" Then
            iJID(77) = 77
            ' Client name is a contains match in slot 77.
            sSelectCondition(77) = " and JClientName like '%" + txtClientName.Text.Trim.Replace("'", "''") + "%'"
        Else
            iJID(77) = 0
        End If
    End Sub


    '功能描述:选择班号后置文本
    Private Sub btnJToDeptID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJToDeptID.Click
        ' Opens chooser 30101 and passes the class name column and slot 78 to PIsChoose.
        PShowChooseForm(30101)
        PIsChoose(idxJToDeptID, "JClassName", 78)
    End Sub

    Private Sub idxJToDeptID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJToDeptID.GotFocus
        sIdxTxChange = Trim(idxJToDeptID.Text)
    End Sub

    '功能描述:选择班号离开文本
    Private Sub idxJToDeptID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJToDeptID.Leave
        ' A Leave that was raised while this code moved focus itself just lowers the flag and
        ' returns.
        If bPressQuickKey = True Then
            bPressQuickKey = False : Exit Sub
        End If
        If PChkIdxText(idxJToDeptID.Text) Then
            ' The class code is resolved only among the current user's rows in VUserDeptFunc,
            ' which gives a JDeptID and a class name.
            sVSelectCondition = " Where JClassCode = '" + Trim(idxJToDeptID.Text).Replace("'", "''") + "' and JUserID =" + CStr(ClientPara.iUserID)
            oIDName = PCodetoIDName(sVSelectCondition, "VUserDeptFunc", "JClassName", "JDeptID")
            ' An ID of 0 means no match. Focus is returned to the field with bPressQuickKey
            ' raised, so the Leave that comes from this does nothing, and then the text is
            ' cleared.
            If oIDName.iID = 0 Then
                bPressQuickKey = True : idxJToDeptID.Focus() : bPressQuickKey = False
                idxJToDeptID.Text = ""
            Else
                ' The field then shows the class name, not the code, and slot 78 filters JToDeptID
                ' to the found department ID.
                idxJToDeptID.Text = oIDName.sName
                iJID(78) = oIDName.iID
                sSelectCondition(78) = " and JToDeptID = " + CStr(iJID(78))
            End If

        End If
        ' Runs on every path, so an unknown code (cleared above) or an empty field resets flag 78.
        If Trim(idxJToDeptID.Text) = "" Then iJID(78) = 0
    End Sub

    '功能描述:交款状态选择
    '创建时间:2011-4-1
    Private Sub cmbJPayCollID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJPayCollID.SelectedIndexChanged
        ' Slot 81: index 1 filters JPayCollID = 1 and index 2 filters 0.
        Select Case cmbJPayCollID.SelectedIndex
            Case 0
                iJID(81) = 0
                sSelectCondition(81) = ""
            Case 1
                iJID(81) = 81
                sSelectCondition(81) = " and JPayCollID = 1"
            Case 2
                iJID(81) = 81
                sSelectCondition(81) = " and JPayCollID = 0"
        End Select
    End Sub

    '创建时间:2011-5-3
    Private Sub txtJMemberCosum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJMemberCosum.Leave
        If Trim(Me.txtJMemberCosum.Text) <> "" Then
            ' The flag is set for any bill function, but only 61901 builds a fragment.
            iJID(82) = 82
            Select Case iBillFunctionID
                Case 61901
                    ' Finds bills whose collection grid rows, in either the current or the history
                    ' table (joined by union all), used the settlement with JMarkID 5 and the
                    ' member card with the entered JEmpCode.
                    sSelectCondition(82) = " and JID in(select JBillID from tposcollectgrid  Where JSettlementID =(select JID from TPosSettlement where JMarkID =5) and JSaveCardID =(select JID from TMemberCard where JEmpCode ='" + Trim(Me.txtJMemberCosum.Text).Replace("'", "''") + "')  union all  select JBillID from tposcollectgridhist Where JSettlementID =(select JID from TPosSettlement where JMarkID =5) and JSaveCardID =(select JID from TMemberCard where JEmpCode ='" + Trim(Me.txtJMemberCosum.Text).Replace("'", "''") + "')) "
            End Select
        Else
            iJID(82) = 0
        End If
    End Sub
    Private Sub idxJGoodsCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJGoodsCode.Leave
        If Trim(Me.txtJGoodsCode.Text) <> "" Then
            iJID(83) = 83
            ' Because And binds tighter than Or, the version test applies only to 61823; 61833 and
            ' 61834 take this branch on any version.
            If iBillFunctionID = 61833 Or iBillFunctionID = 61834 Or iBillFunctionID = 61823 And SystemPara.iVerID = 60 Then
                ' This branch doubles the quotes around the pattern and writes four quotes for
                ' each user quote, one level of escaping more than the other branches. For
                ' example, O'Neil becomes O''''Neil.
                sSelectCondition(83) = " and JGoodsCode like ''%" + Trim(Me.txtJGoodsCode.Text).Replace("'", "''''") + "%'' "
            ElseIf iBillFunctionID = 1201 AndAlso iSeekType = 2 AndAlso sGridTName = "VStockIOGrid" Then
                ' For function 1201 with seek type 2 on VStockIOGrid, bills are matched through
                ' their grid rows, not a JGoodsCode column on the bill.
                sSelectCondition(83) = " and JID in (select jbillid from VStockIOGrid where JGoodsCode like '%" + Trim(Me.txtJGoodsCode.Text).Replace("'", "''") + "%')  "
            Else
                sSelectCondition(83) = " and JGoodsCode like '%" + Trim(Me.txtJGoodsCode.Text).Replace("'", "''") + "%' "
            End If
        Else
            iJID(83) = 0
        End If
    End Sub

    '功能描述:价格属性选择
    '创建时间:2011-7-18
    Private Sub cmbJPriceAttID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJPriceAttID.SelectedIndexChanged
        ' Index -1 leaves slot 84 as it is.
        If Me.cmbJPriceAttID.SelectedIndex >= 0 Then
            Select Case cmbJPriceAttID.SelectedIndex
                Case 0
                    iJID(84) = 0
                    sSelectCondition(84) = ""
                ' The flag is normally the price attribute value. Index 1 filters attribute 0 but
                ' uses flag 100, keeping the flag nonzero.
                Case 1
                    iJID(84) = 100
                    sSelectCondition(84) = " and JPriceAttID=0"
                Case 2
                    iJID(84) = 2
                    sSelectCondition(84) = " and JPriceAttID=2"
                ' Index 3 uses flag 5 but matches attribute 5 or 6.
                Case 3
                    iJID(84) = 5
                    sSelectCondition(84) = " and (JPriceAttID=5 or JPriceAttID=6)"
                Case 4
                    iJID(84) = 10
                    sSelectCondition(84) = " and JPriceAttID=10"
                Case 5
                    iJID(84) = 1
                    sSelectCondition(84) = " and JPriceAttID=1"
                Case 6
                    iJID(84) = 3
                    sSelectCondition(84) = " and JPriceAttID=3"
                Case 7
                    iJID(84) = 4
                    sSelectCondition(84) = " and JPriceAttID=4"
                Case 8
                    iJID(84) = 11
                    sSelectCondition(84) = " and JPriceAttID=11"
                Case 9
                    iJID(84) = 13
                    sSelectCondition(84) = " and JPriceAttID = 13"
                Case 10
                    iJID(84) = 14
                    sSelectCondition(84) = " and JPriceAttID = 14"
                Case 11
                    iJID(84) = 15
                    sSelectCondition(84) = " and JPriceAttID = 15"
                Case 12
                    iJID(84) = 16
                    sSelectCondition(84) = " and JPriceAttID = 16"
                Case 13
                    iJID(84) = 17
                    sSelectCondition(84) = " and JPriceAttID = 17"
                Case 14
                    iJID(84) = 18
                    sSelectCondition(84) = " and JPriceAttID = 18"
            End Select
        End If
    End Sub

    '功能描述:展业人员不含清空
    '创建时间:2011-8-17
    Private Sub txtJMaster_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJMaster.Leave
        ' IIf evaluates both branches before choosing one, so the fragment string is always built;
        ' only the choice depends on the text being blank.
        sSelectCondition(86) = IIf(Trim(Me.txtJMaster.Text) <> "", " and JMaster like '%" + Trim(Me.txtJMaster.Text).Replace("'", "''") + "%'", "")
        ' IIf returns Object, and the result is converted implicitly into the integer slot: 86
        ' when there is text, 0 when blank.
        iJID(86) = IIf(Trim(Me.txtJMaster.Text) <> "", 86, 0)
    End Sub
    '功能描述:客户地址不为空清空
    '创建时间:2011-8-17
    Private Sub txtJClientAddr_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJClientAddr.Leave
        ' Same pattern as txtJMaster_Leave, for client address in slot 87.
        sSelectCondition(87) = IIf(Trim(Me.txtJClientAddr.Text) <> "", " and JClientAddr like '%" + Trim(Me.txtJClientAddr.Text).Replace("'", "''") + "%'", "")
        iJID(87) = IIf(Trim(Me.txtJClientAddr.Text) <> "", 87, 0)
    End Sub

    Private Sub cmbJReply_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJReply.SelectedIndexChanged
        ' Slot 88: index 1 means replied (JReply = 1) and index 2 means not replied.
        Select Case cmbJReply.SelectedIndex
            Case 0
                sSelectCondition(88) = ""
                iJID(88) = 0
            Case 1
                sSelectCondition(88) = " and JReply =1 "
                iJID(88) = 88
            Case 2
                sSelectCondition(88) = " and JReply =0 "
                iJID(88) = 88
        End Select
    End Sub

    Private Sub cmbJFillInID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJFillInID.SelectedIndexChanged
        ' Indexes 1 to 4 map to JFillInID values 0 to 3, each one less than its index.
        Select Case cmbJFillInID.SelectedIndex
            Case 0
                sSelectCondition(89) = ""
                iJID(89) = 0
            Case 1
                sSelectCondition(89) = " and JFillInID =0 "
                iJID(89) = 89
            Case 2
                sSelectCondition(89) = " and JFillInID =1 "
                iJID(89) = 89
            Case 3
                sSelectCondition(89) = " and JFillInID =2 "
                iJID(89) = 89
            Case 4
                sSelectCondition(89) = " and JFillInID =3 "
                iJID(89) = 89
        End Select
    End Sub

    Private Sub cmbJGoodsConfirmID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJGoodsConfirmID.SelectedIndexChanged
        ' Index 2 uses > 0, so any nonzero confirmation value matches.
        Select Case cmbJGoodsConfirmID.SelectedIndex
            Case 0
                sSelectCondition(90) = ""
                iJID(90) = 0
            Case 1
                sSelectCondition(90) = " and JGoodsConfirmID =0 "
                iJID(90) = 90
            Case 2
                sSelectCondition(90) = " and JGoodsConfirmID >0 "
                iJID(90) = 90
        End Select
    End Sub

    Private Sub cmbJBuildState_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJBuildState.SelectedIndexChanged
        ' Build state only sets a flag and never a fragment: index 0 gives 1, index 1 gives 2, and
        ' index 2 gives 0.
        Select Case cmbJBuildState.SelectedIndex
            Case 0
                sSelectCondition(91) = ""
                iJID(91) = 1
            Case 1
                sSelectCondition(91) = ""
                iJID(91) = 2
            Case 2
                sSelectCondition(91) = ""
                iJID(91) = 0
        End Select
    End Sub

    '功能描述:结算状态选择时前置文本
    '创建时间:2012-3-5
    Private Sub idxJSettlementID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJSettlementID.GotFocus
        sIdxTxChange = Trim(idxJSettlementID.Text)
    End Sub

    '功能描述:结算状态选择时后置文本
    '创建时间:2012-3-5
    Private Sub idxJSettlementID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJSettlementID.Leave
        If bPressQuickKey = True Then
            bPressQuickKey = False : Exit Sub
        End If

        ' The settlement code is resolved against TPosSettlement's JClassCode, and the result goes
        ' into slot 10 through PGetOrClearCondition.
        If PChkIdxText(idxJSettlementID.Text) Then
            sVSelectCondition = " Where JClassCode = '" + Trim(idxJSettlementID.Text).Replace("'", "''") + "'"
            oIDName = PCodetoIDName(sVSelectCondition, "TPosSettlement", "JClassName", "JID")
            PGetOrClearCondition(Me.idxJSettlementID, 10)
        Else
            ' Only a blank field clears flag 10; text that PChkIdxText rejects leaves the slot as
            ' it is.
            If Trim(idxJSettlementID.Text) = "" Then iJID(10) = 0
        End If
    End Sub



    '功能描述:Excel模板选择
    '创建时间:2012-06-27
    Private Sub btnJExcelModel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJExcelModel.Click
        Dim oBrowseFrom As New SelectExcelModel
        oBrowseFrom.ShowDialog()
        ' Whatever bExcelModel holds after the dialog closes is written to the field as text.
        Dim sExcelModel As String = oBrowseFrom.bExcelModel.ToString()
        idxJExcelModel.Text = sExcelModel
        ' The slot 92 fragment is written only when a model name came back. Slot 92's flag is not
        ' set here.
        If sExcelModel <> "" Then
            sSelectCondition(92) = " and JExcelModel='" + idxJExcelModel.Text.Replace("'", "''") + "'"
        End If

    End Sub

    '功能描述:新科目代码清除
    '创建时间:2012-05-31
    Private Sub btnJLastAcountID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJLastAcountID.Click
        Dim oBrowseFrom As New AccBrowse
        ' Opens the account browser in choose mode 3, limited to the department in slot 1.
        oBrowseFrom.iAccChooseID = 3
        oBrowseFrom.iDeptID = iJID(1)
        oBrowseFrom.ShowDialog()
        oRecRow = oBrowseFrom.oReturnRow
        If Not oRecRow Is Nothing Then
            ' The chosen account's code goes into sOverAccCode, its ID into slot 93, and its name
            ' into the field. No fragment is written for slot 93 here.
            sOverAccCode = oRecRow("JAccCode")
            iJID(93) = oRecRow("JID")
            idxJLastAccountID.Text = oRecRow("JAccName")
            SendKeys.Send("{TAB}")
        End If

    End Sub
    Private Sub idxJLastAccountID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJLastAccountID.GotFocus
        sIdxTxChange = Trim(idxJLastAccountID.Text)
    End Sub

    Private Sub idxJLastAccountID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJLastAccountID.Leave
        If bPressQuickKey = True Then
            bPressQuickKey = False : Exit Sub
        End If
        ' The lookup condition is built step by step. For example, code 1001 with department 3 and
        ' class 2 gives " where JAccCode = '1001' and JDeptID in (0,3) and JClassID = 2".
        If PChkIdxText(idxJLastAccountID.Text) Then
            Dim strLastAccCode As String
            strLastAccCode = Trim(idxJLastAccountID.Text)
            sVSelectCondition = " where JAccCode = '" + Trim(idxJLastAccountID.Text).Replace("'", "''") + "'"
            sOverAccCode = Trim(idxJLastAccountID.Text)
            ' A department filter is added only when slot 1 holds a positive ID.
            Select Case iJID(1)
                Case Is > 0
                    sVSelectCondition = sVSelectCondition + " and JDeptID in (0," + iJID(1).ToString + ")"
            End Select
            If iJID(50) > 0 Then
                sVSelectCondition = sVSelectCondition + " and JClassID = " + iJID(50).ToString
            End If
            Select Case iBillFunctionID

                ' Function 61752 accepts only top-level accounts, those with JParentID = 0.
                Case 61752
                    sVSelectCondition += " and JParentID = 0"
            End Select
            oIDName = PCodetoIDName(sVSelectCondition, "TAccount", "JAccName", "JID")
            ' With no match, slot 93 and the field are cleared and focus goes back, with
            ' bPressQuickKey raised around Focus so the Leave that follows returns at once.
            If oIDName.iID = 0 Then
                iJID(93) = 0
                idxJLastAccountID.Text = ""
                bPressQuickKey = True : idxJLastAccountID.Focus() : bPressQuickKey = False
            Else
                idxJLastAccountID.Text = oIDName.sName
                iJID(93) = oIDName.iID
                ' On a match the field shows the account name, while sOverAccCode keeps the typed
                ' code.
                sOverAccCode = strLastAccCode

            End If
        Else
            ' A blank field clears both the flag and the fragment of slot 93.
            If Trim(Me.idxJLastAccountID.Text) = "" Then
                iJID(93) = 0
                sSelectCondition(93) = ""

            End If
        End If
    End Sub

End Class
