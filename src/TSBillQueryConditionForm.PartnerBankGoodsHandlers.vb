' Handlers for the bill query-condition form that turn the user's choices into filters: department
' type, partner type, suppliers, banks, season, brand, sex, place, auxiliary attribute, bank
' class, savings card, account class and account, plus a date-range check. Most handlers write an
' ID into iJID(n) and a SQL fragment starting with " and " into sSelectCondition(n), using the
' same slot number n for both. Code boxes follow one cycle: GotFocus saves the trimmed text in
' sIdxTxChange, the button or Leave resolves a code to an ID through PIsChoose or PCodetoIDName
' plus PGetOrClearCondition, and bPressQuickKey makes the next Leave return early. Choosing a
' department type clears the department and every condition that depends on it, and rebuilds the
' partner-type list.
#Region " Imports "

Imports System
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports ClientDataManage.BasicClientData
Imports SystemShare.GlobalConstant.GlobalMessage
Imports SystemShare.GlobalConstant.GlobalObject
Imports UseControlLibrary.UseControlLibrary

#End Region

Partial Public Class TSBillQueryConditionForm
    Inherits UISupportForm

#Region " 商品进出库流水索引录入框Enter和Leave事件 "


    ''' <summary>
    ''' 移入仓库索引录入框Enter事件
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub idxJMoveInStockID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJMoveInStockID.GotFocus

        ' 给字串变量sIdxTxChange赋值
        sIdxTxChange = Trim(idxJMoveInStockID.Text)

    End Sub

#End Region

#Region " 部门类型下拉框处理 "

    ''' <summary>
    ''' Sets iDeptType and the slot 32 condition from the chosen text, then resets everything that
    ''' depends on the department. PShowDeptChooseForm and PDispSupClientType both read iDeptType.
    ''' For example, "自营机构" gives iDeptType 1 and " and (JDeptType between 1 and 19)". Text that
    ''' matches no case leaves the earlier iDeptType and condition in place.
    ''' </summary>
    Protected Overridable Sub cmbJDeptType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJDeptType.SelectedIndexChanged

        Select Case cmbJDeptType.Text
            Case "全部"
                ' For these four function IDs "全部" also covers internal departments (JDeptType 0)
                ' and uses iDeptType -2. Every other function excludes them and uses -1.
                ' PShowDeptChooseForm picks a different chooser for each of the two values.
                Select Case iBillFunctionID
                    Case 61701, 61702, 61703, 61704
                        iDeptType = -2
                        sSelectCondition(32) = " and JDeptType >= 0"
                    Case Else
                        iDeptType = -1
                        sSelectCondition(32) = " and JDeptType > 0"
                        '不统计内部部门
                End Select
            Case "自营机构"
                iDeptType = 1
                sSelectCondition(32) = " and (JDeptType between 1 and 19)"
            Case "加盟供应商"
                iDeptType = 30
                sSelectCondition(32) = " and JDeptType = 30"
            Case "加盟分销商"
                iDeptType = 20
                sSelectCondition(32) = " and JDeptType = 20"
            Case "内部部门"
                iDeptType = 0
                sSelectCondition(32) = " and JDeptType = 0"
        End Select

        ' 调整客户类型下拉框 
        PDispSupClientType()

        ' 清空部门及部门的下属条件
        iJID(1) = 0
        ' A department chosen earlier may not match the new type, so its ID and text are cleared,
        ' and the stores, handlers, clients and banks tied to it are cleared too.
        idxJDeptID.Text = ""
        PClearChildByDept()

    End Sub

    ' 清空按部门的下属条件
    Private Sub PClearChildByDept()
        ' 清空仓库条件
        iJID(2) = 0
        ' Each dependent slot is reset as a trio: ID, text box and condition. This keeps the text,
        ' the ID and the SQL fragment from falling out of step.
        idxJStockID.Text = ""
        sSelectCondition(2) = ""

        ' 清空经手人条件
        iJID(3) = 0
        idxJHandleID.Text = ""
        sSelectCondition(3) = ""

        ' 清空客户条件
        iJID(4) = 0
        idxJSupClientID.Text = ""
        sSelectCondition(4) = ""

        ' 清空银行条件
        iJID(23) = 0
        idxJBankID.Text = ""
        sSelectCondition(23) = ""

        ' Slot 37 holds the supplier, 51 the account and 93 the previous-period account. All of
        ' them can be limited by department, so they are cleared as well.
        iJID(37) = 0
        idxJSupplierID.Text = ""
        sSelectCondition(37) = ""
        iJID(51) = 0
        idxJAccountID.Text = ""
        sSelectCondition(51) = ""
        iJID(93) = 0    '用于上期末余
        idxJLastAccountID.Text = "" '用于上期末余
        sSelectCondition(93) = ""

        ' The inputter filter (slot 17) depends on the department only under function 80010.
        If iBillFunctionID = 80010 Then
            iJID(17) = 0
            idxJInputrID.Text = ""
            sSelectCondition(17) = ""
        End If

        ' 清空客户表名及客户条件
        If iBillFunctionID = 61902 Then
            ' Under 61902 a second client box, idxJClientID, also stores into slot 4, so its text
            ' is cleared together with the ID.
            idxJClientID.Text = ""
            iJID(4) = 0
        End If

        ' The second-department filter (slot 8) applies only to functions 61776 and 61778.
        If iBillFunctionID = 61776 Or iBillFunctionID = 61778 Then
            iJID(8) = 0
            idxJSecondDeptID.Text = ""
            sSelectCondition(8) = ""
        End If
        '促销人员设置

        iJID(102) = 0
        ' Slot 102 is cleared under every function. Unlike some slots above, its condition string
        ' is emptied along with the ID.
        idxJAuxDeptID.Text = ""
        sSelectCondition(102) = ""

    End Sub

    ' 显示部门选择窗体
    Private Sub PShowDeptChooseForm()

        ' Passes 30112 and a second argument chosen by department type. For type -1 the argument
        ' is 1 under function 61230 and 22 otherwise. Types 1–19 use 28 when iDALPara(3) is 80013
        ' or the function is 61230, and 23 otherwise. Any iDeptType not listed, such as 21, opens
        ' no form.
        Select Case iDeptType
            Case -1
                If iBillFunctionID = 61230 Then
                    PShowChooseForm(30112, 1)
                Else
                    PShowChooseForm(30112, 22)
                End If
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19
                If ClientDataManage.BasicClientData.iDALPara(3) = 80013 Then
                    PShowChooseForm(30112, 28)
                Else
                    If iBillFunctionID = 61230 Then
                        PShowChooseForm(30112, 28)
                    Else
                        PShowChooseForm(30112, 23)
                    End If

                End If

            Case 20
                PShowChooseForm(30112, 24)
            Case 30
                PShowChooseForm(30112, 25)
            Case -2
                PShowChooseForm(30112, 26)
            Case 0 '内部部门
                PShowChooseForm(30112, 27)
        End Select

    End Sub

    ''' <summary>
    ''' Under function 1301 only isupclienttype changes (0 or 1) and the chosen client is cleared.
    ''' Under other functions the handle panel is first put back, in case the previous choice was
    ''' "职员". Then the type code is set, and the task functions derive iJID(33) from it.
    ''' </summary>
    Private Sub cmbJSupClientType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJSupClientType.SelectedIndexChanged

        Select Case iBillFunctionID
            Case 1301
                Select Case Me.cmbJSupClientType.Text
                    Case "供应商"
                        isupclienttype = 0
                    Case "加盟供应商"
                        isupclienttype = 1
                    Case Else
                End Select

                iJID(4) = 0
                idxJSupClientID.Text = ""
            Case Else
                PRestoreStaffPanel()
                Select Case cmbJSupClientType.Text  '客户类型

                    Case "机构"
                        isupclienttype = 10
                        Select Case iBillFunctionID
                            Case 61305, 31210
                                ' The task target is stored as a prefix plus the type code: 1100
                                ' for the supply-side task functions and 1200 for the sales-side
                                ' ones. For example, function 61306 with "客户" gives 1200 + 22 =
                                ' 1222.
                                iJID(33) = 1100 + isupclienttype
                            Case 61306, 31215
                                iJID(33) = 1200 + isupclienttype
                                lblJSupClientID.Text = "客　　户："
                        End Select
                    Case "加盟供应商"

                        isupclienttype = 11
                        Select Case iBillFunctionID
                            Case 61305, 31210
                                iJID(33) = 1100 + isupclienttype
                            Case 61306, 31215
                                iJID(33) = 1200 + isupclienttype
                        End Select
                    Case "外部供应商"

                        isupclienttype = 21
                        Select Case iBillFunctionID
                            Case 61305, 31210
                                iJID(33) = 1100 + isupclienttype
                            Case 61306, 31215
                                iJID(33) = 1200 + isupclienttype
                        End Select
                    Case "加盟分销商"

                        isupclienttype = 12
                        Select Case iBillFunctionID
                            Case 61305, 31210
                                iJID(33) = 1100 + isupclienttype
                            Case 61306, 31215
                                iJID(33) = 1200 + isupclienttype
                                lblJSupClientID.Text = "客　　户："
                        End Select
                    Case "客户"

                        isupclienttype = 22
                        Select Case iBillFunctionID
                            Case 61305, 31210
                                iJID(33) = 1100 + isupclienttype
                            Case 61306, 31215
                                iJID(33) = 1200 + isupclienttype
                                lblJSupClientID.Text = "客　　户："
                        End Select
                    Case "职员"

                        isupclienttype = 30
                        Select Case iBillFunctionID
                            Case 61305, 31210
                                iJID(33) = 1100 + isupclienttype
                            Case 61306, 31215
                                iJID(33) = 1200 + isupclienttype

                                ' The handle panel's original position, visibility and label are
                                ' saved only on the first move. Picking "职员" again therefore
                                ' cannot replace the saved values with the moved state, and
                                ' PRestoreStaffPanel can always return the panel to its true
                                ' layout.
                                If Not bStaffPanelMoved Then
                                    ptHandlePanelLocation = pnlJHandleID.Location
                                    bHandlePanelVisible = pnlJHandleID.Visible
                                    sHandleLabelText = lblJHandleID.Text
                                    bStaffPanelMoved = True
                                End If
                                pnlJSupClientID.Visible = False
                                lblJHandleID.Text = "职　　员："

                                ' The client panel is hidden, and the handle panel (relabelled as
                                ' staff) takes its place, so staff are picked where clients
                                ' normally are.
                                pnlJHandleID.Location = pnlJSupClientID.Location
                                pnlJHandleID.Visible = True

                        End Select

                End Select
                ' The condition is rebuilt only for a positive iJID(33); otherwise slot 33 keeps
                ' its previous fragment. With iJID(33) = 1222 it becomes " and JPlanType = 1222".
                If iJID(33) > 0 Then
                    sSelectCondition(33) = " and JPlanType = " & iJID(33)
                End If
                ' A handler or client picked under the old type may not belong to the new one, so
                ' both are cleared.
                iJID(3) = 0
                idxJHandleID.Text = ""
                iJID(4) = 0
                idxJSupClientID.Text = ""
        End Select

    End Sub

    ''' <summary>
    ''' bStaffPanelMoved is True only while the handle panel sits in the client panel's place. The
    ''' next three fields hold the state that PRestoreStaffPanel puts back.
    ''' </summary>
    Private bStaffPanelMoved As Boolean = False
    Private ptHandlePanelLocation As System.Drawing.Point
    Private bHandlePanelVisible As Boolean
    Private sHandleLabelText As String = ""

    ' 恢复职员方式下移动的经手人面板和客户面板
    Private Sub PRestoreStaffPanel()
        ' Does nothing unless a move is recorded, and resets the flag afterwards, so calling it
        ' more than once is harmless.
        If bStaffPanelMoved Then
            pnlJHandleID.Location = ptHandlePanelLocation
            pnlJHandleID.Visible = bHandlePanelVisible
            lblJHandleID.Text = sHandleLabelText
            pnlJSupClientID.Visible = True
            bStaffPanelMoved = False
        End If
    End Sub

    ' 调整客户类型下拉框 
    Protected Sub PDispSupClientType()
        '供应商 加盟供应商 外部供应商
        '客户 加盟分销店 外部分销商 零售客户
        '机构 加盟供应商店 加盟分销店 客户 职员

        cmbJSupClientType.Items.Clear()
        ' Items are added only for the task functions 61305/31210 and 61306/31215, and only for
        ' department types 1–19, 20 and 30. In every other case the list stays empty after Clear.
        ' Setting Text to a listed item selects it, which raises SelectedIndexChanged, so iJID(33)
        ' is recomputed for the default choice.
        Select Case iBillFunctionID
            Case 61305, 31210
                Me.lblJSupClientType.Text = "任务对象："
                Me.pnlJSupClientType.Visible = True
                Me.cmbJSupClientType.Location = New System.Drawing.Point(70, 0)
                Me.cmbJSupClientType.Size = New System.Drawing.Size(112, 20)
                Select Case iDeptType
                    Case 1 To 19

                        Me.cmbJSupClientType.Items.Add("机构")
                        Me.cmbJSupClientType.Items.Add("加盟供应商")
                        Me.cmbJSupClientType.Items.Add("外部供应商")
                        Me.cmbJSupClientType.Text = "外部供应商"
                    Case 20
                        Me.cmbJSupClientType.Items.Add("机构")
                        Me.cmbJSupClientType.Items.Add("外部供应商")
                        Me.cmbJSupClientType.Text = "机构"
                    Case 30
                        Me.cmbJSupClientType.Items.Add("外部供应商")
                        Me.cmbJSupClientType.Text = "外部供应商"
                End Select
            Case 61306, 31215
                Me.lblJSupClientType.Text = "任务对象："
                Me.pnlJSupClientType.Visible = True
                Me.cmbJSupClientType.Location = New System.Drawing.Point(70, 0)
                Me.cmbJSupClientType.Size = New System.Drawing.Size(112, 20)
                Select Case iDeptType
                    Case 1 To 19
                        Me.cmbJSupClientType.Items.Add("机构")
                        Me.cmbJSupClientType.Items.Add("加盟分销商")
                        Me.cmbJSupClientType.Items.Add("客户")
                        Me.cmbJSupClientType.Items.Add("职员")
                        Me.cmbJSupClientType.Text = "客户"
                    Case 20
                        Me.cmbJSupClientType.Items.Add("客户")
                        Me.cmbJSupClientType.Items.Add("职员")
                        Me.cmbJSupClientType.Text = "客户"
                    Case 30
                        Me.cmbJSupClientType.Items.Add("机构")
                        Me.cmbJSupClientType.Items.Add("客户")
                        Me.cmbJSupClientType.Items.Add("职员")
                        Me.cmbJSupClientType.Text = "机构"
                End Select
        End Select
    End Sub

    ' 按Enter键输入转化为按Tab键
    Private Sub TSBillQueryConditionForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Turns Enter into a Tab keystroke, so focus moves to the next control and that box's
        ' Leave handler resolves the typed code.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If

    End Sub

#End Region

#Region " 往来单位处理 "

    ''' <summary>
    ''' Opens the partner browser for function 30800, scoped to the chosen department iJID(1). If a
    ''' row comes back, PIsChoose fills slot 37. Then the filter is narrowed to JSupplyType = 0,
    ''' except under 61803 and 61804. Under 61805 this happens only when iCostMethodID is 0.
    ''' </summary>
    Private Sub btnJSupplierID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJSupplierID.Click

        oSupClientBrowseForm = New SupClientBrowseForm
        oRecRow = PUseBrowseForm(oSupClientBrowseForm, 30800, 3, iJID(1), 0)
        If oRecRow IsNot Nothing Then
            PIsChoose(Me.idxJSupplierID, "JSupClientName", 37)
            Select Case iBillFunctionID
                Case 61803, 61804
                Case 61805
                    If ClientDataManage.ClientPara.iCostMethodID = 0 Then
                        If iJID(37) > 0 Then
                            sSelectCondition(37) = sSelectCondition(37) & " and JSupplyType = 0 "
                        End If
                    End If
                Case Else
                    If iJID(37) > 0 Then
                        sSelectCondition(37) = sSelectCondition(37) & " and JSupplyType = 0 "
                    End If
            End Select
        End If

    End Sub

    Private Sub idxJSupplierID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJSupplierID.Leave
        ' bPressQuickKey skips exactly one Leave and then resets itself. Code that moves focus on
        ' purpose sets it, so the lookup below does not run during that move.
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If

        ' The typed code is trimmed and each apostrophe doubled before it goes into the SQL
        ' literal. When a department is set, only suppliers linked to it in TSupplyDept are
        ' matched.
        If PChkIdxText(idxJSupplierID.Text) Then

            If iJID(1) = 0 Then
                sVSelectCondition = " Where JNoUse = 0 and JSupClientCode = '" & Replace(Trim(idxJSupplierID.Text), "'", "''") & "' and JFunctionID =  30800 "
            Else
                sVSelectCondition = " Where JNoUse = 0 and JSupClientCode = '" & Replace(Trim(idxJSupplierID.Text), "'", "''") & "' and JFunctionID =  30800 and  JID in (select JSupplyID from TSupplyDept where JDeptID= " & iJID(1) & ")"
            End If

            oIDName = PCodetoIDName(sVSelectCondition, "TSupClient", "JSupClientName", "JID")
            PGetOrClearCondition(idxJSupplierID, 37)
            ' Same JSupplyType = 0 narrowing as the button. Here it is skipped for 61805 when
            ' iCostMethodID is 1.
            If iBillFunctionID <> 61803 And iBillFunctionID <> 61804 Then
                If iJID(37) > 0 Then
                    If iBillFunctionID = 61805 And ClientDataManage.ClientPara.iCostMethodID = 1 Then
                    Else
                        sSelectCondition(37) = sSelectCondition(37) & " and JSupplyType = 0 "
                    End If
                End If
            End If
        Else
            ' When the box is emptied only the ID is reset; the slot 37 condition text is left as
            ' it was.
            If Trim(idxJSupplierID.Text) = "" Then
                iJID(37) = 0
            End If

        End If
    End Sub

    Private Sub idxJSupplierID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJSupplierID.GotFocus

        ' 给字串变量sIdxTxChange赋值
        sIdxTxChange = Trim(idxJSupplierID.Text)

    End Sub

#End Region

#Region " 红蓝字选择处理 "

    ''' <summary>
    ''' Slot 38 stores its own number as a flag that the condition is active, and 0 when it is not.
    ''' Slots 43, 44 and 47 follow the same pattern.
    ''' </summary>
    Private Sub chkJRedkey_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkJRedkey.CheckedChanged

        If chkJRedkey.Checked Then
            iJID(38) = 38
            sSelectCondition(38) = " and JRedkey = 1"
        Else
            iJID(38) = 0
            sSelectCondition(38) = ""
        End If

    End Sub

#End Region

#Region " 汇款银行和收款银行处理 "

    ''' <summary>
    ''' Bank choices are scoped to a department. Without one, message 60002 is shown and focus goes
    ''' to the department box. PIsChoose runs in either case, for slot 39.
    ''' </summary>
    Private Sub btnJPayBankID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJPayBankID.Click

        If iJID(1) <> 0 Then
            PShowChooseForm(30713, iJID(1))
        Else
            objMsg.PMsgIDFromXml(60002)
            idxJDeptID.Focus()
        End If
        PIsChoose(idxJPayBankID, "JBankName", 39)

    End Sub
    Private Sub idxJPayBankID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJPayBankID.Leave
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If

        If PChkIdxText(idxJPayBankID.Text) Then
            If iJID(1) <> 0 Then
                ' The department filter held in slot 1 is appended, so only banks that satisfy it
                ' can match the typed code.
                sVSelectCondition = " Where JBankCode = '" & Replace(Trim(idxJPayBankID.Text), "'", "''") & "'" & sSelectCondition(1)
                oIDName = PCodetoIDName(sVSelectCondition, "TBank", "JBankName", "JID")
                PGetOrClearCondition(idxJPayBankID, 39)
            Else
                objMsg.PMsgIDFromXml(60002)
                idxJPayBankID.Text = ""
                ' The flag is raised around Focus so that any Leave raised by this move returns
                ' early. It is then lowered at once.
                bPressQuickKey = True : idxJDeptID.Focus() : bPressQuickKey = False
            End If
        Else
            If Trim(idxJPayBankID.Text) = "" Then
                iJID(39) = 0
            End If

        End If
    End Sub

    Private Sub idxJPayBankID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJPayBankID.GotFocus

        ' 给字串变量sIdxTxChange赋值
        sIdxTxChange = Trim(idxJPayBankID.Text)

    End Sub

    ''' <summary>
    ''' Same flow as the pay-bank button, but the result goes into slot 40.
    ''' </summary>
    Private Sub btnJCollectBankID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJCollectBankID.Click

        If iJID(1) <> 0 Then
            PShowChooseForm(30713, iJID(1))
        Else
            objMsg.PMsgIDFromXml(60002)
            idxJDeptID.Focus()
        End If
        PIsChoose(idxJCollectBankID, "JBankName", 40)


    End Sub

    Private Sub idxJCollectBankID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJCollectBankID.Leave
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If

        If PChkIdxText(idxJCollectBankID.Text) Then
            If iJID(1) <> 0 Then
                ' Same lookup as the pay bank, using slot 40 and the same department scoping from
                ' slot 1.
                sVSelectCondition = " Where JBankCode = '" & Replace(Trim(idxJCollectBankID.Text), "'", "''") & "'" & sSelectCondition(1)
                oIDName = PCodetoIDName(sVSelectCondition, "TBank", "JBankName", "JID")
                PGetOrClearCondition(idxJCollectBankID, 40)
            Else
                objMsg.PMsgIDFromXml(60002)
                idxJCollectBankID.Text = ""
                bPressQuickKey = True : idxJDeptID.Focus() : bPressQuickKey = False
            End If
        Else
            If Trim(idxJCollectBankID.Text) = "" Then
                iJID(40) = 0
            End If

        End If
    End Sub

    Private Sub idxJCollectBankID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJCollectBankID.GotFocus

        ' 给字串变量sIdxTxChange赋值
        sIdxTxChange = Trim(idxJCollectBankID.Text)

    End Sub

#End Region

#Region " 服装季节、服装年份处理 "

    ''' <summary>
    ''' Season picker (30630) storing into slot 41. The Leave handler below resolves typed codes
    ''' against TClothingSeason by JClassCode.
    ''' </summary>
    Private Sub btnJSeasonID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJSeasonID.Click

        PShowChooseForm(30630)
        PIsChoose(idxJSeasonID, "JClassName", 41)

    End Sub
    Private Sub idxJSeasonID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJSeasonID.Leave
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If

        If PChkIdxText(idxJSeasonID.Text) Then

            sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJSeasonID.Text), "'", "''") & "'"
            oIDName = PCodetoIDName(sVSelectCondition, "TClothingSeason", "JClassName", "JID")
            PGetOrClearCondition(idxJSeasonID, 41)
        Else
            If Trim(idxJSeasonID.Text) = "" Then
                iJID(41) = 0
            End If

        End If
    End Sub

    Private Sub idxJSeasonID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJSeasonID.GotFocus

        ' 给字串变量sIdxTxChange赋值
        sIdxTxChange = Trim(idxJSeasonID.Text)

    End Sub
    '===年份处理
    Private Sub btnJBrandID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJBrandID.Click

        ' Picker 30640 storing into slot 42. Typed codes are resolved against TBrand.
        PShowChooseForm(30640)
        PIsChoose(idxJBrandID, "JClassName", 42)

    End Sub
    Private Sub idxJBrandID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJBrandID.Leave
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If

        If PChkIdxText(idxJBrandID.Text) Then

            sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJBrandID.Text), "'", "''") & "'"
            oIDName = PCodetoIDName(sVSelectCondition, "TBrand", "JClassName", "JID")
            PGetOrClearCondition(idxJBrandID, 42)
        Else
            If Trim(idxJBrandID.Text) = "" Then
                iJID(42) = 0
            End If

        End If
    End Sub
    Private Sub idxJBrandID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJBrandID.GotFocus

        ' 给字串变量sIdxTxChange赋值
        sIdxTxChange = Trim(idxJBrandID.Text)

    End Sub

#End Region

#Region " 性别处理 "

    ''' <summary>
    ''' Index 0 means no filter and only clears the ID. Indexes 1–3 map to JSex values 0–2; for
    ''' example, index 2 gives " and JSex = 1".
    ''' </summary>
    Private Sub cmbJSex_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJSex.SelectedIndexChanged

        Select Case cmbJSex.SelectedIndex
            Case 0
                iJID(43) = 0
            Case 1
                iJID(43) = 43
                sSelectCondition(43) = " and JSex = 0"
            Case 2
                iJID(43) = 43
                sSelectCondition(43) = " and JSex = 1"
            Case 3
                iJID(43) = 43
                sSelectCondition(43) = " and JSex = 2"
        End Select

    End Sub

#End Region

#Region " 商品产地处理 "

    ''' <summary>
    ''' Prefix match. For example, "abc" gives " and JPlace like 'abc%' ". An empty box only resets
    ''' the ID.
    ''' </summary>
    Private Sub txtJPlace_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJPlace.Leave

        If Trim(txtJPlace.Text) <> "" Then
            iJID(44) = 44
            sSelectCondition(44) = " and JPlace like '" & Replace(Trim(txtJPlace.Text), "'", "''") & "%' "
        Else
            iJID(44) = 0
        End If

    End Sub

#End Region

#Region " 商品辅助属性2处理 "

    Private Sub btnJAuxAttID2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJAuxAttID2.Click

        PShowChooseForm(30040)
        PIsChoose(idxJAuxAttID2, "JClassName", 45)

    End Sub
    Private Sub idxJAuxAttID2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJAuxAttID2.Leave
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If

        If PChkIdxText(idxJAuxAttID2.Text) Then

            ' TGoodsAuxAtt also holds other attributes, so the lookup is limited to JFunctionID
            ' 30040. The result goes into slot 45.
            sVSelectCondition = " where JClassCode = '" & Replace(Trim(idxJAuxAttID2.Text), "'", "''") & "' and JFunctionID = 30040 "
            oIDName = PCodetoIDName(sVSelectCondition, "TGoodsAuxAtt", "JClassName", "JID")
            PGetOrClearCondition(idxJAuxAttID2, 45)
        Else
            If Trim(idxJAuxAttID2.Text) = "" Then
                iJID(45) = 0
            End If

        End If
    End Sub

    Private Sub idxJAuxAttID2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJAuxAttID2.GotFocus

        ' 给字串变量sIdxTxChange赋值
        sIdxTxChange = Trim(idxJAuxAttID2.Text)

    End Sub

#End Region

#Region " 银行档案处理 "

    ''' <summary>
    ''' Lets the user pick a non-leaf bank class too. The slot 46 condition is copied to
    ''' sMaxBankClassCon. If the ID differs from iJIDChange, the selected bank (slot 23) is cleared,
    ''' since it may not belong to the new class.
    ''' </summary>
    Private Sub btnJBankClassID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJBankClassID.Click

        oBasicDataListForm = New BasicDataListForm
        '允许选择非明细分类
        oBasicDataListForm.iAllowChinldClass = 1
        oRecRow = PUseBrowseForm(oBasicDataListForm, 30650, 0)

        PIsChoose(idxJBankClassID, 46, 30650)
        sMaxBankClassCon = sSelectCondition(46)
        If iJID(46) <> iJIDChange Then
            iJID(23) = 0
            idxJBankID.Text = ""
        End If
    End Sub
    Private Sub idxJBankClassID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJBankClassID.Leave
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If

        If PChkIdxText(idxJBankClassID.Text) Then
            ' Typing any class code clears the bank before the lookup, whether or not the class
            ' actually changes.
            iJID(23) = 0
            idxJBankID.Text = ""


            sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJBankClassID.Text), "'", "''") & "' and JFunctionID = " & 30650
            oIDName = PCodetoIDName(sVSelectCondition, "TBasicsort", "JClassName", "JID")
            PGetOrClearCondition(idxJBankClassID, 46, 30650)
            sMaxBankClassCon = sSelectCondition(46)
        Else
            ' Clearing happens only when the box was emptied during this visit, that is, when the
            ' text differs from what GotFocus saved. Tabbing through an already-empty box leaves
            ' the bank alone.
            If Trim(idxJBankClassID.Text) = "" And Trim(idxJBankClassID.Text) <> sIdxTxChange Then
                iJID(46) = 0

                iJID(23) = 0
                idxJBankID.Text = ""
            End If

        End If
    End Sub

    Private Sub idxJBankClassID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJBankClassID.GotFocus

        ' 给字串变量sIdxTxChange赋值
        sIdxTxChange = Trim(idxJBankClassID.Text)

    End Sub


#End Region

#Region " 查询按日期查询处理 "

    ''' <summary>
    ''' Returns True when the date range is acceptable. Otherwise it shows a message and focuses the
    ''' offending picker, so callers should stop when it returns False.
    ''' </summary>
    Protected Function PComQueryDate() As Boolean

        '检查实际日期查询的先后顺序是否正确
        PComQueryDate = False

        Select Case iBillFunctionID
            Case 61901  '员工每月提成（按开票时间）
                ' For 61901 the two pickers' Text values are compared as strings, not as dates.
                If dtpJBillDateTime1.Text <= dtpJBillDateTime2.Text Then
                    PComQueryDate = True
                Else
                    objMsg.PMsgIDFromXml(60078) ' 查询条件输入错误，开始日期必须小于或等于截止日期
                    dtpJBillDateTime1.Focus()
                End If
            Case 61804  '员工对应提成情况
                If dtpJBillDate1.Value.Date <= dtpJBillDate2.Value.Date Then
                    '只能查询当前会计月份的数据
                    If CType(dtpJBillDate2.Text, Date).Year * 100 + CType(dtpJBillDate2.Text, Date).Month <= ClientDataManage.ClientPara.iCurYear * 100 + ClientDataManage.ClientPara.iCurMonth Then
                        PComQueryDate = True
                    Else
                        objMsg.PMsgIDFromXml(60155) ' 员工每月提成只能查看截止会计期间的信息
                        dtpJBillDate2.Focus()
                    End If
                Else
                    objMsg.PMsgIDFromXml(60078) ' 查询条件输入错误，开始日期必须小于或等于截止日期
                    dtpJBillDate1.Focus()
                End If
            Case 61230, 61415, 61416, 61940 ' 客户供应商帐龄分析
                ' Here the full Value is compared, time of day included.
                If dtpJBillDate1.Value <= dtpJBillDate2.Value Then
                    PComQueryDate = True
                Else
                    objMsg.PMsgIDFromXml(60078) ' 查询条件输入错误，开始日期必须小于或等于截止日期
                    dtpJBillDate1.Focus()
                End If
            Case Else
                ' Functions 61406 and 61407, and any form whose date panel is hidden, skip the
                ' range check.
                If iBillFunctionID = 61406 Or iBillFunctionID = 61407 Then
                    PComQueryDate = True
                ElseIf pnlJBillDate1.Visible = False Then
                    PComQueryDate = True
                Else
                    If dtpJBillDate1.Value <= dtpJBillDate2.Value Then
                        PComQueryDate = True
                    Else
                        objMsg.PMsgIDFromXml(60078) ' 查询条件输入错误，开始日期必须小于或等于截止日期
                        dtpJBillDate1.Focus()
                    End If
                End If

        End Select

    End Function

#End Region

#Region " 存折录入框Enter和Leave事件 "

    Protected Overridable Sub txtJSaveCardID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJSaveCardID.Leave

        If Trim(txtJSaveCardID.Text) = "" Then
            iJID(47) = 0
            sSelectCondition(47) = ""
        Else
            iJID(47) = 47
            ' Exact match on the trimmed card code, with apostrophes doubled.
            sSelectCondition(47) = " and JSaveCardCode = '" & Replace(Trim(txtJSaveCardID.Text), "'", "''") & "'"
        End If

    End Sub

#End Region

#Region " 科目级别下拉框处理 "

    ''' <summary>
    ''' A numeric SelectedValue becomes the class ID in slot 50. A non-numeric one leaves the
    ''' previous iJID(50), and the condition below is built from that. The chosen account (slot 51)
    ''' is always cleared, since it may not belong to the new class.
    ''' </summary>
    Private Sub cmbJAccClassID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJAccClassID.SelectedIndexChanged
        Dim s As Object
        s = cmbJAccClassID.SelectedValue
        If IsNumeric(s) Then
            iJID(50) = CType(s, Integer)

            ' For report 61751, class 0 means every class listed in the combo. With row IDs 3, 5
            ' and 8 the loop builds "3,5,8,", and the last character is trimmed off to give " and
            ' JClassID in (3,5,8)".
            If iJID(50) = 0 AndAlso TypeOf Me Is TSReportQueryConditionForm Then
                If CType(Me, TSReportQueryConditionForm).iReportJID = 61751 Then
                    Dim sJID As String
                    sJID = String.Empty
                    Dim row As DataRow
                    For Each row In CType(cmbJAccClassID.DataSource, DataTable).Rows
                        sJID &= row("JID") & ","
                    Next
                    ' Assumes the table has at least one row. With none, sJID is empty and
                    ' Substring(0, -1) throws ArgumentOutOfRangeException.
                    sJID = sJID.Substring(0, sJID.Length - 1)
                    sSelectCondition(50) = " and JClassID in (" & sJID & ")"
                    iJID(51) = 0
                    idxJAccountID.Text = ""
                    Return
                End If
            End If

        End If

        sSelectCondition(50) = " and JClassID = " & iJID(50)
        iJID(51) = 0
        idxJAccountID.Text = ""

    End Sub
#End Region

#Region " 科目档案处理 "

    ''' <summary>
    ''' Opens the account browser in mode 3, scoped to the selected department. A chosen row sets
    ''' sStartAccCode, the ID and the name. The slot 51 condition is written only while the
    ''' previous-period panel is hidden, and a Tab moves focus on.
    ''' </summary>
    Private Sub btnJAccountID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJAccountID.Click
        Dim oBrowForm As AccBrowse
        oBrowForm = New AccBrowse
        oBrowForm.iAccChooseID = 3
        oBrowForm.iDeptID = iJID(1)
        oBrowForm.ShowDialog()
        oRecRow = oBrowForm.oReturnRow
        If Not oRecRow Is Nothing Then
            sStartAccCode = oRecRow("JAccCode")
            iJID(51) = oRecRow("JID")
            idxJAccountID.Text = oRecRow("JAccName")
            If Not pnlJLastAccount.Visible() Then
                sSelectCondition(51) = " and JAccID = " & oRecRow("JID").ToString()
            End If
            SendKeys.Send("{TAB}")
        End If
        ' Functions 61753 and 61763 never filter by account, so slot 51's condition is emptied
        ' whatever was chosen. PSetNudMinValue then runs on every path.
        If iBillFunctionID = 61753 Or iBillFunctionID = 61763 Then
            sSelectCondition(51) = ""
        End If
        PSetNudMinValue()
    End Sub

    Private Sub idxJAccountID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idxJAccountID.Leave
        If bPressQuickKey Then
            bPressQuickKey = False
            Exit Sub
        End If

        If PChkIdxText(idxJAccountID.Text) Then
            Dim sAccCode As String
            sAccCode = Trim(idxJAccountID.Text)
            sVSelectCondition = " where JAccCode = '" & Replace(Trim(idxJAccountID.Text), "'", "''") & "'"
            sStartAccCode = Trim(idxJAccountID.Text)
            ' The lookup narrows step by step: by code, then to accounts with department 0 or the
            ' selected department, then to the selected class, and under 61752 to top-level
            ' accounts (JParentID 0).
            Select Case iJID(1)
                Case 0
                Case Is > 0
                    sVSelectCondition = sVSelectCondition & " and JDeptID in (0," & iJID(1).ToString() & ")"
            End Select
            If iJID(50) > 0 Then
                sVSelectCondition = sVSelectCondition & " and JClassID = " & iJID(50).ToString()
            End If
            Select Case iBillFunctionID
                Case 61752
                    sVSelectCondition = sVSelectCondition & " and JParentID = 0"
            End Select

            oIDName = PCodetoIDName(sVSelectCondition, "TAccount", "JAccName", "JID")
            PGetOrClearCondition(idxJAccountID, 51)
            If oIDName.iID > 0 Then
                sStartAccCode = sAccCode
            End If
            ' Any "JAccountID" in the fragment that PGetOrClearCondition built is renamed to
            ' "JAccID", the column the queries filter on.
            sSelectCondition(51) = Replace(sSelectCondition(51), "JAccountID", "JAccID")
        Else
            If Trim(idxJAccountID.Text) = "" Then
                iJID(51) = 0
                sSelectCondition(51) = ""
            End If
        End If
        If iBillFunctionID = 61753 Or iBillFunctionID = 61763 Then
            sSelectCondition(51) = ""
        End If
        PSetNudMinValue()
    End Sub

    ''' <summary>
    ''' Adds one to iLevel for the given account and for each ancestor, following JParentID until it
    ''' reaches 0. For example, account 12 with parent 4 whose parent is 0 adds 2. Callers must
    ''' start iLevel themselves, and every ID on the chain must exist in the table, or drRows(0)
    ''' fails.
    ''' </summary>
    Protected Sub PGetAccLevel(ByVal oDataTable As DataTable, ByVal iAccID As Integer, ByRef iLevel As Integer)

        If iAccID = 0 Then Exit Sub

        iLevel = iLevel + 1
        Dim drRows() As DataRow

        drRows = oDataTable.Select("JID = " & iAccID.ToString)
        PGetAccLevel(oDataTable, drRows(0).Item("JParentID"), iLevel)

    End Sub

#End Region

End Class
