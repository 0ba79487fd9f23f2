' Event handlers that turn this query form's inputs into SQL filter fragments. Each handler writes
' a flag or ID into a numbered slot of iJID and a matching " and ..." clause into the same slot of
' sSelectCondition (95, 96, 99, 102, 103). Text boxes work in GotFocus/Leave pairs: GotFocus saves
' the trimmed text in sIdxTxChange, and Leave resolves the typed code to an ID and name through
' PCodetoIDName against a table. Browse buttons fill the same slots from a chosen row. Setting
' bPressQuickKey around a programmatic Focus call makes the next Leave skip its lookup once.
Imports ClientDataManage

Partial Public Class TSBillQueryConditionForm
    Inherits UISupportForm

    '***********************************************************************************************************************

    Private Sub idxJHandleID2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJHandleID2.Leave
        ' The flag is reset as it is read, so only a single Leave event is skipped.
        If bPressQuickKey Then      '--如果是通过PM快捷键触发的Leave事件，则退出知识约束，直接到焦点转移
            bPressQuickKey = False
            Exit Sub
        End If
        If PChkIdxText(Me.idxJHandleID2.Text) Then   ' --有输入值
            ' Employee lookup is limited to the department ID held in iJID(1). With no department
            ' chosen, message 60002 is shown, the box is cleared and focus moves to the department
            ' box.
            If iJID(1) <> 0 Then
                ' Single quotes are doubled so the typed code stays one SQL literal. Only rows
                ' with JNoUse = 0 are matched.
                sVSelectCondition = " Where JNoUse = 0 and JEmpCode = '" & Replace(Trim(Me.idxJHandleID2.Text), "'", "''") & "' and JDeptID IN(" & iJID(1) & " )"
                oIDName = PCodetoIDName(sVSelectCondition, "TEmployee", "JEmpName", "JID")  ' --将TextBox中输入的Code转换为ID和Name
                PGetOrClearCondition(Me.idxJHandleID2, 13)
            Else
                objMsg.PMsgIDFromXml(CStr(60002))
                Me.idxJHandleID2.Text = ""
                ' Setting the flag around Focus makes the Leave raised by this move return at once
                ' instead of validating again.
                bPressQuickKey = True : Me.idxJDeptID.Focus() : bPressQuickKey = False
            End If
        Else    ' --没有输入值（一般不会发生）
            If Trim(Me.idxJHandleID2.Text) = "" Then iJID(13) = 0
        End If
    End Sub


    '加入可根据部门注册的配置而控制是否可输入
    Private Sub btnJGoodsID2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJGoodsID2.Click
        Dim frm商品 As New GoodsBrowseForm
        frm商品.bPressQuickKey = True
        ' The browse list is narrowed by the goods condition built from iDeptType and the
        ' department. When iDeptGoods is 1, the department ID is also passed to the browser.
        frm商品.sRecSeleCon = PGetInSupGoodsCon(iDeptType, iJID(1))
        If ClientPara.iDeptGoods = 1 Then
            frm商品.iJVID = iJID(1)
        End If
        oRecRow = PUseBrowseForm(frm商品, 0, 2) '其中的2代表关联商品
        If Not oRecRow Is Nothing Then
            ' Function 61840 filters bills directly on JProductGoodsID. Other functions filter
            ' through the detail table in sGridTName. For goods ID 57 this gives " and JID in
            ' (select JBillID from <table> where JGoodsID = 57)". With no table name, nothing is
            ' set.
            Select Case iBillFunctionID
                Case 61840     '---- 生产加工详细信息查询
                    Me.idxJGoodsID2.Text = oRecRow.Item("JGoodsName")
                    iJID(95) = CInt(oRecRow.Item("JID"))
                    sSelectCondition(95) = " and JProductGoodsID = " & iJID(95)
                Case Else
                    If sGridTName <> "" Then
                        Me.idxJGoodsID2.Text = oRecRow.Item("JGoodsName")
                        iJID(95) = CInt(oRecRow.Item("JID"))
                        sSelectCondition(95) = " and JID in (select JBillID from " & sGridTName & " where JGoodsID = " & iJID(95) & ")"
                    End If
            End Select
        End If
    End Sub

    Private Sub idxJGoodsID2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJGoodsID2.GotFocus
        ' Keeps the entry text so a later handler can tell whether it changed.
        sIdxTxChange = Trim(Me.idxJGoodsID2.Text)
    End Sub


    '加入可根据部门注册的配置而控制是否可输入
    Private Sub idxJGoodsID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJGoodsID2.Leave
        If bPressQuickKey Then      '--如果是通过PM快捷键触发的Leave事件，则退出知识约束，直接到焦点转移
            bPressQuickKey = False
            Exit Sub
        End If
        If PChkIdxText(Me.idxJGoodsID2.Text) Then ' -- 有输入值
            ' The same typed text is matched against both the goods code and the barcode.
            sVSelectCondition = " Where JNoUse = 0 and (JGoodsCode = '" & Replace(Trim(Me.idxJGoodsID2.Text), "'", "''") & "' or JBarCode = '" & Replace(Trim(Me.idxJGoodsID2.Text), "'", "''") & "')" & PGetInSupGoodsCon(iDeptType, iJID(1))
            If ClientPara.iDeptGoods = 1 Then
                ' With department goods on, an item must be shared (JShareUse = 0) or be listed in
                ' TDeptGoods for this department.
                sVSelectCondition = sVSelectCondition & "  and (JShareUse=0 or JID in( select JGoodsID from TDeptGoods where  JDeptID =" & iJID(1) & ")) "
            End If
            oIDName = PCodetoIDName(sVSelectCondition, "TGoods", "JGoodsName", "JID")  ' --将TextBox中输入的Code转换为ID和Name
            ' When nothing matches, the ID and text are cleared and focus returns to the box. The
            ' flag keeps that refocus from triggering another lookup.
            If oIDName.iID = 0 Then
                iJID(95) = 0
                Me.idxJGoodsID2.Text = ""
                bPressQuickKey = True : Me.idxJGoodsID2.Focus() : bPressQuickKey = False
            Else
                Select Case iBillFunctionID
                    Case 61840     '---- 生产加工详细信息查询
                        Me.idxJGoodsID2.Text = oIDName.sName
                        iJID(95) = oIDName.iID
                        sSelectCondition(95) = " and JProductGoodsID = " & iJID(95)
                    Case Else
                        Me.idxJGoodsID2.Text = oIDName.sName
                        iJID(95) = oIDName.iID
                        ' Text and ID are still updated when sGridTName is empty, but slot 95's
                        ' clause is then left as it was.
                        If sGridTName <> "" Then
                            sSelectCondition(95) = " and JID in (select JBillID from " & sGridTName & " where JGoodsID = " & iJID(95) & ")"
                        End If
                End Select
            End If
        Else
            If Trim(Me.idxJGoodsID2.Text) = "" Then iJID(95) = 0 : sSelectCondition(95) = ""
        End If
    End Sub

    Private Sub cmbJPayType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJPayType.SelectedIndexChanged
        ' The choice is matched by displayed text. iJID(96) holds 1 to 3 while the stored JPayType
        ' is one less, so "现金" gives iJID(96) = 2 and " and JPayType = 1 ".
        Select Case cmbJPayType.Text
            Case "卡内余额"
                iJID(96) = 1
                sSelectCondition(96) = " and JPayType = 0 "
            Case "现金"
                iJID(96) = 2
                sSelectCondition(96) = " and JPayType = 1 "
            Case "卡内积分"
                iJID(96) = 3
                sSelectCondition(96) = " and JPayType = 2 "
            Case Else    '----------如果查全部，则不查询该列，防止数据库中没有这个列--------
                iJID(96) = 0
                sSelectCondition(96) = ""
        End Select
    End Sub

    Private Sub cmbJAccJID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJAccJID.SelectedIndexChanged
        ' Items 1 and 2 both set the flag to 1, and only the clause tells them apart (= 0 versus >
        ' 0). Index 0, or no selection, clears the slot.
        Select Case cmbJAccJID.SelectedIndex
            Case 1  '--选择了"未挂账"
                iJID(99) = 1
                sSelectCondition(99) = " and JAccJID =0"
            Case 2  '--选择了"已挂账"
                iJID(99) = 1
                sSelectCondition(99) = " and JAccJID >0"
            Case Else
                iJID(99) = 0
                sSelectCondition(99) = ""
        End Select
    End Sub

    '******************************************************************************************************************************

    Private Sub btnJMemParentID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJMemParentID.Click
        PShowGridChoose(30680) '--选入会员
        ' The chosen row is passed to PIsChoose with display column JEmpName and slot 100.
        PIsChoose(Me.txtJMemParentID, "JEmpName", 100)
    End Sub

    Private Sub btnJMoveType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJMoveType.Click
        PShowChooseForm(30161)
        PIsChoose(Me.idxJMoveType, "JClassName", 101)
    End Sub


    Private Sub btnJAuxDeptID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJAuxDeptID.Click
        ' Sub-departments depend on a department already being chosen in iJID(1).
        If iJID(1) = 0 Then
            objMsg.PMsgIDFromXml(CStr(60002))
        Else
            ' The chooser receives the department ID from iJID(1).
            PShowChooseForm(30112, 35, iJID(1))
            PIsChoose(Me.idxJAuxDeptID, "JClassName", 102) '            -- 进行 是否有选择的 关联处理
        End If
    End Sub

    Private Sub idxJAuxDeptID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJAuxDeptID.GotFocus
        sIdxTxChange = Trim(Me.idxJAuxDeptID.Text)
    End Sub

    Private Sub idxJAuxDeptID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJAuxDeptID.Leave
        If bPressQuickKey Then      '--如果是通过PM快捷键触发的Leave事件，则退出知识约束，直接到焦点转移
            bPressQuickKey = False
            Exit Sub
        End If
        If PChkIdxText(Me.idxJAuxDeptID.Text) Then ' -- 有输入值
            If iJID(1) = 0 Then
                objMsg.PMsgIDFromXml(CStr(60002))
            Else
                ' Accepts either a child department of iJID(1) with that code or the department
                ' itself when its own code is typed.
                sVSelectCondition = " Where (JClassCode ='" & Replace(Trim(Me.idxJAuxDeptID.Text), "'", "''") & "' and JParentID =" & iJID(1) & ") or (JID =" & iJID(1) & " and JClassCode ='" & Replace(Trim(Me.idxJAuxDeptID.Text), "'", "''") & "')"
                oIDName = PCodetoIDName(sVSelectCondition, "TDepartment", "JClassName", "JID")  ' --将TextBox中输入的Code转换为ID和Name
                PGetOrClearCondition(Me.idxJAuxDeptID, 102)
            End If
        Else
            ' A single-line If also makes the second statement conditional, so both slot values
            ' are cleared only when the box is blank.
            If Trim(Me.idxJAuxDeptID.Text) = "" Then iJID(102) = 0 : sSelectCondition(102) = ""
        End If

    End Sub

    Private Sub cmbChkLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChkLevel.SelectedIndexChanged
        ' This applies only under function 1200. Level index 0 resets the check-state combo to its
        ' first item, zeroes iState and locks the combo. Any other level unlocks it.
        If iFunctionID = 1200 Then
            If cmbChkLevel.SelectedIndex = 0 Then
                cmbJChkState.SelectedIndex = 0
                iState = 0
                cmbJChkState.Enabled = False
            Else
                cmbJChkState.Enabled = True
            End If
        End If
    End Sub

    '是否挂帐
    Private Sub cmbJReceipt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJReceipt.SelectedIndexChanged
        ' Follows the same pattern as cmbJAccJID, but on JReceipt with the values 0 and 1.
        Select Case cmbJReceipt.SelectedIndex
            Case 1  '--选择了"未挂账"
                iJID(103) = 1
                sSelectCondition(103) = " and JReceipt =0"
            Case 2  '--选择了"已挂账"
                iJID(103) = 1
                sSelectCondition(103) = " and JReceipt =1"
            Case Else
                iJID(103) = 0
                sSelectCondition(103) = ""
        End Select
    End Sub

End Class
