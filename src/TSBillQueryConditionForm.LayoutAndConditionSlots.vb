' Supports a query-condition form: it lays out the condition panels and fills numbered condition
' slots from the user's picks. Each slot number indexes the parallel arrays iJID (the chosen ID)
' and sSelectCondition (an " and ..." SQL fragment). A chooser or browse form first leaves its
' result in oRecRow, and a PIsChoose overload then copies it into a slot. When a code is typed
' instead, a Leave handler resolves it into oIDName, and a PGetOrClearCondition overload then
' fills or clears the slot. Many branches depend on iBillFunctionID, the numeric ID of the report
' or bill being queried.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid.Design
Imports C1.Win.C1FlexGrid.Serialization
Imports FastReport
Imports ClientDataManage
Imports UseControlLibrary

Partial Public Class TSBillQueryConditionForm
    Inherits UISupportForm
    ''' <summary>
    ''' Hides every optional condition panel so a setup step can show only the panels its report
    ''' uses.
    ''' </summary>
    Private Sub PHideControl()

        PSingleDisplay(pnlJAskType, False)  '申请类型
        PSingleDisplay(pnlJGridType, False)  '表格类型
        PSingleDisplay(pnlJOperType, False)  '操作类型
        PSingleDisplay(pnlJSecondDeptID, False)  '收货仓库
        PSingleDisplay(pnlJSettlementID, False)  '结算账户
        PSingleDisplay(pnlJSheetNumber, False)  '第几联
        PSingleDisplay(pnlJStockID, False)  '仓库代码
        PSingleDisplay(pnlJSupClientID, False)  '往来客户
        PSingleDisplay(pnlJPurchSaleMethod, False)  '往来类别
        PSingleDisplay(pnlJProductCode, False)  '产品编码
        PSingleDisplay(pnlJBillType, False)  '单据类型
        PSingleDisplay(pnlJOperationType, False)  '经营方式
        PSingleDisplay(pnlJBankID, False)  '转入账户
        PSingleDisplay(pnlJPayBankID, False)  '支出银行账户
        PSingleDisplay(pnlJCollectBankID, False)  '收入银行账户
        PSingleDisplay(pnlJBillName, False)  '账户名称
        PSingleDisplay(pnlSettState, False)  '结算标记
        PSingleDisplay(pnlJChkState, False)  '审核标记
        PSingleDisplay(pnlJAccID, False)  '财务科目
        PSingleDisplay(pnlJMoveInStockID, False)  '转入仓库
        PSingleDisplay(pnlJDeptType, False)  '部门性质
        PSingleDisplay(pnlJSupClientType, False)  '客户性质
        PSingleDisplay(pnlJSupClientClassID, False)  '往来客户类别
        PSingleDisplay(pnlJPayCollID, False)  '付款标记
        PSingleDisplay(pnlJGoodsCode, False)  '商品编码
        PSingleDisplay(pnlJPriceAttID, False)  '定价属性
        PSingleDisplay(pnlJPayType, False)  '收付类型

    End Sub
    ''' <summary>
    ''' Centres the OK/Cancel control horizontally below oLastConTrol and sizes the form to end
    ''' below it. Example: form width 400 and button width 200 give X = 100. A last control at Y 300
    ''' with height 25 and spacing 10 puts the button at Y 335, and a button height of 30 makes the
    ''' form height 335 + 30 + 10 + 35 = 410.
    ''' </summary>
    Protected Friend Sub POkAndCancel(ByVal oOkAndCancel As Control, ByVal oLastConTrol As Control, ByVal iySpace As Integer)
        oOkAndCancel.Location = New Point(CInt((Me.Width - oOkAndCancel.Width) / 2), oLastConTrol.Location.Y + oLastConTrol.Height + iySpace)
        Me.Height = oOkAndCancel.Location.Y + (oOkAndCancel.Height) + iySpace + 35
    End Sub
    ''' <summary>
    ''' Walks the child controls from the highest index down to find the visible one with the
    ''' largest index, and sizes the container to end below it. This treats the last visible child
    ''' in the collection as the bottom-most one. If no child is visible, the height stays
    ''' unchanged.
    ''' </summary>
    Private Sub PGetHightOfContainer(ByVal oContainerControl As Control, ByVal iySpace As Integer)
        Dim iIdx As Integer
        Dim iIdxControl As Integer
        For iIdx = 0 To oContainerControl.Controls.Count - 1
            ' Example: with 5 children where index 4 is hidden and index 3 is visible, the index
            ' is 5 - 1 - 1 = 3, so child 3 sets the height.
            If oContainerControl.Controls(oContainerControl.Controls.Count - 1 - iIdx).Visible = True Then
                iIdxControl = oContainerControl.Controls.Count - 1 - iIdx
                Call PContainerHeight(oContainerControl, oContainerControl.Controls(iIdxControl), iySpace)
                Exit Sub
            End If
        Next

    End Sub
    Protected Friend Sub PContainerHeight(ByVal oContainer As Control, ByVal oLastConTrolOf As Control, ByVal iySpace As Integer)
        ' The container ends iySpace below the bottom edge of the given control.
        oContainer.Height = oLastConTrolOf.Location.Y + oLastConTrolOf.Height + iySpace
    End Sub


    ''' <summary>
    ''' Rebuilds the payment-flag list as all / paid / unpaid, in that index order, then shows its
    ''' panel.
    ''' </summary>
    Private Sub PSetJPayCollID()
        cmbJPayCollID.Items.Clear()
        cmbJPayCollID.Items.AddRange(New Object() {"全部", "已付款", "未付款"})

        lblJPayCollID.Text = "付款标记："
        Call PSingleDisplay(pnlJPayCollID, True)
    End Sub

    ''' <summary>
    ''' Copies the row picked in a chooser (oRecRow) into slot iJIDNumber and builds its filter from
    ''' the text box name without its first three characters. Example: "idxJSupplierID" gives
    ''' "JSupplierID". Any failure while reading the row resets the slot's ID, condition and text,
    ''' then shows the error.
    ''' </summary>
    Protected Sub PIsChoose(ByVal oidxControl As TextBox, ByVal sRecFieldName As String, ByVal iJIDNumber As Integer)

        Try
            If Not oRecRow Is Nothing Then
                ' The slot-1 test comes first, so for functions 1218 and 121899 slot 1 is handled
                ' here and never reaches the branch below. If the row has neither column, iJID(1)
                ' keeps its old value.
                If iJIDNumber = 1 Then
                    If oRecRow.Table.Columns.Contains("JDeptID") Then
                        iJID(iJIDNumber) = CType(oRecRow.Item("JDeptID"), Integer)
                    ElseIf oRecRow.Table.Columns.Contains("JID") Then
                        iJID(iJIDNumber) = CType(oRecRow.Item("JID"), Integer)
                    End If

                ElseIf iJIDNumber = 8 And oidxControl.Name = "idxJSecondDeptID" And (iBillFunctionID = 1205 Or iBillFunctionID = 1216 Or iBillFunctionID = 61817 Or iBillFunctionID = 61818 Or iBillFunctionID = 61826 Or iBillFunctionID = 20018 Or iBillFunctionID = 20046) Then

                    If oRecRow.Table.Columns.Contains("JDeptID") Then
                        iJID(iJIDNumber) = CType(oRecRow.Item("JDeptID"), Integer)
                    Else
                        iJID(iJIDNumber) = CType(oRecRow.Item("JID"), Integer)
                    End If
                ElseIf iBillFunctionID = 1218 Or iBillFunctionID = 121899 Then
                    If iJIDNumber = 3 Then
                        iJID(iJIDNumber) = CType(oRecRow.Item("JID"), Integer)
                    Else
                        iJID(1) = CType(oRecRow.Item("JDeptID"), Integer)
                        iJID(iJIDNumber) = CType(oRecRow.Item("JDeptID"), Integer)
                    End If
                ElseIf iJIDNumber = 101 Then
                    iJID(iJIDNumber) = CType(oRecRow.Item("JClassCode"), Integer)
                Else
                    iJID(iJIDNumber) = CType(oRecRow.Item("JID"), Integer)
                End If

                Select Case iBillFunctionID
                    ' For these functions, the second-department box filters on JInnerSupClientID
                    ' instead of its own field name.
                    Case 61776, 61778
                        If oidxControl.Name = "idxJSecondDeptID" Then
                            sSelectCondition(iJIDNumber) = " and  JInnerSupClientID = " + iJID(iJIDNumber).ToString
                        Else
                            sSelectCondition(iJIDNumber) = " and " + Mid(oidxControl.Name, 4) + " = " + iJID(iJIDNumber).ToString
                        End If
                    Case 61926 '商品价格月度跟踪
                        sSelectCondition(iJIDNumber) = " and  JClassCode = " + iJID(iJIDNumber).ToString
                    ' For these functions, supplier and brand picks filter goods indirectly
                    ' through a TGoods subquery, and other boxes filter directly.
                    Case 61803, 61804
                        If Mid(oidxControl.Name, 4) = "JSupplierID" Then
                            sSelectCondition(iJIDNumber) = " and  JGoodsID in (select JID from TGoods  where JSupClientID = " + iJID(iJIDNumber).ToString + ")"
                        ElseIf Mid(oidxControl.Name, 4) = "JBrandID" Then
                            sSelectCondition(iJIDNumber) = " and  JGoodsID in (select JID from TGoods  where " + Mid(oidxControl.Name, 4) + " = " + iJID(iJIDNumber).ToString + ")"
                        Else
                            sSelectCondition(iJIDNumber) = " and " + Mid(oidxControl.Name, 4) + " = " + iJID(iJIDNumber).ToString
                        End If
                    Case 61805
                        ' With cost method 0, function 61805 uses the direct field filter;
                        ' otherwise it behaves like 61803/61804.
                        If ClientPara.iCostMethodID = 0 Then
                            sSelectCondition(iJIDNumber) = " and " + Mid(oidxControl.Name, 4) + " = " + iJID(iJIDNumber).ToString
                        Else
                            If Mid(oidxControl.Name, 4) = "JSupplierID" Then
                                sSelectCondition(iJIDNumber) = " and  JGoodsID in (select JID from TGoods  where JSupClientID = " + iJID(iJIDNumber).ToString + ")"
                            ElseIf Mid(oidxControl.Name, 4) = "JBrandID" Then
                                sSelectCondition(iJIDNumber) = " and  JGoodsID in (select JID from TGoods  where " + Mid(oidxControl.Name, 4) + " = " + iJID(iJIDNumber).ToString + ")"
                            Else
                                sSelectCondition(iJIDNumber) = " and " + Mid(oidxControl.Name, 4) + " = " + iJID(iJIDNumber).ToString
                            End If
                        End If
                    Case 1201  '预收结算查询
                        ' A settlement-account pick matches prepayment bills through Tprecollect,
                        ' or bills reached through payment-collection grids of that account.
                        If Mid(oidxControl.Name, 4) = "JSettlementID" Then
                            sSelectCondition(iJIDNumber) = " and JID in (select JBillID from Tprecollect where JsettlementID=" + iJID(iJIDNumber).ToString + " and JBillType=1201  or JID in (select JUseID from TPayCollectGrid where JBillID in (select JID from TPayCollectBill where JSettlementID=" + iJID(iJIDNumber).ToString + ") and JUseBillType=1201" + vbTab + "))"
                        Else
                            sSelectCondition(iJIDNumber) = " and " + Mid(oidxControl.Name, 4) + " = " + iJID(iJIDNumber).ToString
                        End If
                    Case 20021 '款工时明细表
                        ' For function 20021, slot 1 gets its ID and text but no new condition, so
                        ' sSelectCondition(1) keeps whatever it held.
                        If iJIDNumber = 1 Then

                        Else
                            sSelectCondition(iJIDNumber) = " and " + Mid(oidxControl.Name, 4) + " = " + iJID(iJIDNumber).ToString
                        End If


                    Case Else
                        sSelectCondition(iJIDNumber) = " and " + Mid(oidxControl.Name, 4) + " = " + iJID(iJIDNumber).ToString

                End Select

                ' Sending Tab moves focus on from the box once it shows the chosen name.
                oidxControl.Text = CType(oRecRow.Item(sRecFieldName), String)
                SendKeys.Send("{TAB}")
            End If
        Catch ex As Exception
            iJID(iJIDNumber) = 0
            sSelectCondition(iJIDNumber) = ""
            oidxControl.Text = ""
            MessageBox.Show(ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Unlike the first overload, this has no Try, so a missing column raises to the caller. Slot 1
    ''' requires a JDeptID column. With bIsBySelf the filter is on the queried table's own JID
    ''' rather than the box's field name.
    ''' </summary>
    Protected Sub PIsChoose(ByVal oidxControl As TextBox, ByVal sRecFieldName As String, ByVal iJIDNumber As Integer, ByVal bIsBySelf As Boolean)
        If Not oRecRow Is Nothing Then
            If iJIDNumber = 1 Then
                iJID(iJIDNumber) = CType(oRecRow.Item("JDeptID"), Integer)
            Else
                iJID(iJIDNumber) = CType(oRecRow.Item("JID"), Integer)
            End If
            If bIsBySelf = True Then
                sSelectCondition(iJIDNumber) = " and JID = " + iJID(iJIDNumber).ToString
            Else
                sSelectCondition(iJIDNumber) = " and " + Mid(oidxControl.Name, 4) + " = " + iJID(iJIDNumber).ToString
            End If

            oidxControl.Text = CType(oRecRow.Item(sRecFieldName), String)
            SendKeys.Send("{TAB}")
        End If
    End Sub
    ''' <summary>
    ''' Filters on the caller-supplied column sConField instead of one derived from the box name.
    ''' Functions 61518 and 61519 ignore it and always use JSecondDeptID.
    ''' </summary>
    Protected Sub PIsChoose(ByVal oidxControl As TextBox, ByVal sRecFieldName As String, ByVal iJIDNumber As Integer, ByVal sConField As String)
        If Not oRecRow Is Nothing Then
            If iJIDNumber = 1 Then
                iJID(iJIDNumber) = CType(oRecRow.Item("JDeptID"), Integer)
            Else
                iJID(iJIDNumber) = CType(oRecRow.Item("JID"), Integer)
            End If

            Select Case iBillFunctionID
                Case 61518, 61519
                    sSelectCondition(iJIDNumber) = " and  JSecondDeptID = " + iJID(iJIDNumber).ToString
                Case Else
                    sSelectCondition(iJIDNumber) = " and " + sConField + " = " + iJID(iJIDNumber).ToString
            End Select


            oidxControl.Text = CType(oRecRow.Item(sRecFieldName), String)
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Picks a class and filters on it and all its descendants. It loads the JID/JParentID tree for
    ''' iJFunctionID from TBasicSort and passes it to PGetChildClassSqlText. The first character of
    ''' the returned text is dropped before it goes inside IN(), so the text must not be empty.
    ''' </summary>
    Protected Sub PIsChoose(ByVal oidxControl As TextBox, ByVal iJIDNumber As Integer, ByVal iJFunctionID As Integer)
        If Not oRecRow Is Nothing Then
            iJID(iJIDNumber) = CType(oRecRow.Item("JID"), Integer)
            Dim rowsClass As DataSet

            oidxControl.Text = CType(oRecRow.Item("JClassName"), String)
            rowsClass = objClientData.PSelectByFields("TBasicSort", "JID,JParentID", " where JFunctionID = " + iJFunctionID.ToString, True)
            Dim strChildClass As String = PGetChildClassSqlText(rowsClass.Tables(0), iJID(iJIDNumber))
            sSelectCondition(iJIDNumber) = " and JClassID in(" + Strings.Right(strChildClass, Len(strChildClass) - 1) + ")"
            SendKeys.Send("{TAB}")
        End If
    End Sub
    ''' <summary>
    ''' Same class-tree filter as the overload above, but on the column named by sConField instead
    ''' of JClassID.
    ''' </summary>
    Protected Sub PIsChoose(ByVal oidxControl As TextBox, ByVal iJIDNumber As Integer, ByVal iJFunctionID As Integer, ByVal sConField As String)
        If Not oRecRow Is Nothing Then
            iJID(iJIDNumber) = CType(oRecRow.Item("JID"), Integer)
            Dim rowsClass As DataSet

            oidxControl.Text = CType(oRecRow.Item("JClassName"), String)
            rowsClass = objClientData.PSelectByFields("TBasicSort", "JID,JParentID", " where JFunctionID = " + iJFunctionID.ToString, True)
            Dim strChildClass As String = PGetChildClassSqlText(rowsClass.Tables(0), iJID(iJIDNumber))
            sSelectCondition(iJIDNumber) = " and " + sConField + " in(" + Strings.Right(strChildClass, Len(strChildClass) - 1) + ")"
            SendKeys.Send("{TAB}")
        End If
    End Sub
    ''' <summary>
    ''' Opens the modal chooser and passes it the slot's current ID as iSeleDeptID, so the list can
    ''' be limited to that department. The returned row goes to oRecRow; if it is Nothing, a
    ''' following PIsChoose changes nothing.
    ''' </summary>
    Private Sub PStockChooseForm(ByVal iChooseID As Integer, ByVal iJIDNumber As Integer)

        oChooseForm = New ChooseForm
        oChooseForm.iChooseID = iChooseID
        oChooseForm.iSeleDeptID = iJID(iJIDNumber)
        oChooseForm.ShowDialog()
        oRecRow = oChooseForm.oReturnRow

    End Sub
    ''' <summary>
    ''' Picks browse-form arguments by function: one group browses with 30700 and the other with
    ''' 30800. Each passes the department held in slot 1. For function IDs not listed here, oRecRow
    ''' is not reassigned and keeps its previous row.
    ''' </summary>
    Private Sub PSupClientChooseForm()
        oSupClientBrowseForm = New SupClientBrowseForm

        Select Case iBillFunctionID
            Case 1302, 1201, 1199, 1202, 1402, 1502, 61302, 61502, 61504, 61205, _
                61204, 61602, 61604, 61606, 61515, 61516, 61517, 61206, _
                61208, 61209, 61210, 61607, 61508, 61802, 61814, 61816, _
                61306, 31215, 61307, 61523, 61522, 61512, 61219, 1307, _
                1309, 61312, 61222, 1310, 61313, 20021, 119900, 120100, 120200, 140200, 150200, 61227, 31206, 61901, 1214, 31207, 1514, 61765, 61315, 61323, 61324, 61325, 64002, 130200
                ' Function 31207 is the only one in this group that passes 4 instead of 3.
                If iBillFunctionID = 31207 Then
                    oRecRow = PUseBrowseForm(oSupClientBrowseForm, 30700, 4, iJID(1), 0)
                Else
                    oRecRow = PUseBrowseForm(oSupClientBrowseForm, 30700, 3, iJID(1), 0)
                End If
            Case 1301, 1101, 1299, 1102, 1404, 1501, 61301, 61303, 61501, 61503, _
                61103, 61601, 61505, 61506, 61507, 61104, 61510, 61806, _
                61813, 61815, 61305, 31210, 61309, 61511, 30094, 1311, 110100, 110200, 129900, 140400, 150100, 61225, 61226, 61228, 1114, 1513, 1515, 61230, 151500, 61768, 61314, 62301, 61783
                oRecRow = PUseBrowseForm(oSupClientBrowseForm, 30800, 3, iJID(1), 0)
            Case 61903
                oRecRow = PUseBrowseForm(oSupClientBrowseForm, 30800, 0, iJID(1), 0)
        End Select

    End Sub

    ''' <summary>
    ''' Maps the function to the purchase/sale method chooser to open. Functions not listed get
    ''' message 60075 and no chooser.
    ''' </summary>
    Private Sub PPurchSaleMethodChooseForm()

        Select Case iBillFunctionID
            Case 1101, 61103, 61104
                PShowChooseForm(4001)
            Case 1201, 61204, 61208, 61206, 61211
                PShowChooseForm(5001)
            Case 1199, 120100, 119900, 61307
                PShowChooseForm(5000)
            Case 1299, 110100, 129900
                PShowChooseForm(4000)
            Case Else
                objMsg.PMsgIDFromXml(60075)
        End Select

    End Sub
    ''' <summary>
    ''' Records the trimmed text when the box gains focus.
    ''' </summary>
    Protected Overridable Sub idxJPurchSaleMethod_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        sIdxTxChange = Trim(idxJPurchSaleMethod.Text)
    End Sub
    ''' <summary>
    ''' Resolves a typed purchase/sale method code into slot 6. When a refocus inside
    ''' PGetOrClearCondition set bPressQuickKey, this call only clears the flag and returns.
    ''' </summary>
    Protected Overridable Sub idxJPurchSaleMethod_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim iInOutType As Integer
        If bPressQuickKey = True Then
            bPressQuickKey = False
            Exit Sub
        End If


        If PChkIdxText(idxJPurchSaleMethod.Text) Then
            ' Purchase functions look up in-out type 1 and sale functions type 2. Other functions
            ' leave it 0.
            Select Case iBillFunctionID
                Case 1101, 61103, 61104
                    iInOutType = 1
                Case 1201, 61204, 61208, 61206, 61211
                    iInOutType = 2
            End Select
            ' Single quotes are doubled so the typed code stays inside its SQL string literal.
            sVSelectCondition = " Where JInOutType =" + iInOutType.ToString + " and JClassCode = '" + Replace(Trim(idxJPurchSaleMethod.Text), "'", "''") + "'"
            oIDName = PCodetoIDName(sVSelectCondition, "TPurchSaleMethod", "JClassName", "JID")
            Call PGetOrClearCondition(idxJPurchSaleMethod, 6)

            ' PGetOrClearCondition leaves the condition untouched on a failed lookup, so slot 6 is
            ' emptied here.
            If oIDName.iID = 0 Then
                sSelectCondition(6) = ""
            End If

        ElseIf Trim(idxJPurchSaleMethod.Text) = "" Then
            iJID(6) = 0
            idxJPurchSaleMethod.Text = ""
            sSelectCondition(6) = ""
        End If
    End Sub


    ''' <summary>
    ''' Only the listed functions make the box editable and attach the focus handlers. Every call
    ''' attaches the handlers again, so call it once per form.
    ''' </summary>
    Protected Overridable Sub PSetPurchSaleMethodControl()
        Select Case iBillFunctionID
            Case 1101, 61103, 61104, 1201, 61204, 61208, 61206, 61211
                idxJPurchSaleMethod.ReadOnly = False
                AddHandler idxJPurchSaleMethod.GotFocus, AddressOf idxJPurchSaleMethod_GotFocus
                AddHandler idxJPurchSaleMethod.Leave, AddressOf idxJPurchSaleMethod_Leave
        End Select
    End Sub
    ''' <summary>
    ''' Maps the function to the operation-type chooser: 9000 for one group, 9100 for the other, and
    ''' message 60075 for any other function.
    ''' </summary>
    Private Sub POperTypeChooseForm()

        Select Case iBillFunctionID
            Case 1202, 61814, 61816, 120200
                PShowChooseForm(9000)
            Case 1102, 61813, 61815, 110200
                PShowChooseForm(9100)
            Case Else
                objMsg.PMsgIDFromXml(60075)
        End Select


    End Sub
    ''' <summary>
    ''' A failed lookup (iID = 0) clears the ID and text and refocuses the box, but leaves
    ''' sSelectCondition untouched. Callers must clear that slot themselves, as
    ''' idxJPurchSaleMethod_Leave does. Here and in every Leave handler, bPressQuickKey is set
    ''' around the refocus: Mono raises the Leave of the box being moved to (before its GotFocus,
    ''' so sIdxTxChange still holds this box's text) inside a Focus() made during a Leave.
    ''' </summary>
    Protected Sub PGetOrClearCondition(ByVal oidxControl As TextBox, ByVal iJIDNumber As Integer)
        If oIDName.iID = 0 Then
            iJID(iJIDNumber) = 0
            oidxControl.Text = ""
            bPressQuickKey = True : oidxControl.Focus() : bPressQuickKey = False
        Else

            ' On a successful lookup the name and ID are stored, and the filter is built as in the
            ' first PIsChoose overload for the same functions.
            Select Case iBillFunctionID
                Case 61803, 61804
                    oidxControl.Text = oIDName.sName
                    iJID(iJIDNumber) = oIDName.iID
                    If Mid(oidxControl.Name, 4) = "JSupplierID" Then
                        sSelectCondition(iJIDNumber) = " and  JGoodsID in (select JID from TGoods  where JSupClientID = " + iJID(iJIDNumber).ToString + ")"
                    ElseIf Mid(oidxControl.Name, 4) = "JBrandID" Then
                        sSelectCondition(iJIDNumber) = " and  JGoodsID in (select JID from TGoods  where JBrandID = " + iJID(iJIDNumber).ToString + ")"
                    Else
                        sSelectCondition(iJIDNumber) = " and " + Mid(oidxControl.Name, 4) + " = " + iJID(iJIDNumber).ToString
                    End If
                Case 61805
                    If ClientPara.iCostMethodID = 0 Then
                        oidxControl.Text = oIDName.sName
                        iJID(iJIDNumber) = oIDName.iID
                        sSelectCondition(iJIDNumber) = " and " + Mid(oidxControl.Name, 4) + " = " + iJID(iJIDNumber).ToString
                    Else
                        oidxControl.Text = oIDName.sName
                        iJID(iJIDNumber) = oIDName.iID
                        If Mid(oidxControl.Name, 4) = "JSupplierID" Then
                            sSelectCondition(iJIDNumber) = " and  JGoodsID in (select JID from TGoods  where JSupClientID = " + iJID(iJIDNumber).ToString + ")"
                        ElseIf Mid(oidxControl.Name, 4) = "JBrandID" Then
                            sSelectCondition(iJIDNumber) = " and  JGoodsID in (select JID from TGoods  where JBrandID = " + iJID(iJIDNumber).ToString + ")"
                        Else
                            sSelectCondition(iJIDNumber) = " and " + Mid(oidxControl.Name, 4) + " = " + iJID(iJIDNumber).ToString
                        End If
                    End If

                Case Else

                    ' For function 1906, slot 16 filters on JMemberCardID and skips the general
                    ' field-name filter.
                    If iBillFunctionID = 1906 And iJIDNumber = 16 Then
                        oidxControl.Text = oIDName.sName
                        iJID(iJIDNumber) = oIDName.iID
                        sSelectCondition(iJIDNumber) = " and JMemberCardID = " + iJID(iJIDNumber).ToString
                        GoTo label1
                    End If
                    oidxControl.Text = oIDName.sName
                    iJID(iJIDNumber) = oIDName.iID
                    ' For function 20021, slot 1 keeps its old condition and only its name and ID
                    ' are updated.
                    If iBillFunctionID = 20021 And iJIDNumber = 1 Then
                        GoTo label1
                    End If


                    ' IDs 5001 and 4001 also match rows stored with 0. Example: ID 5001 in
                    ' idxJPurchSaleMethod gives " and JPurchSaleMethod IN ( 5001,0)".
                    If iJID(iJIDNumber) = "5001" Or iJID(iJIDNumber) = "4001" Then
                        sSelectCondition(iJIDNumber) = " and " + Mid(oidxControl.Name, 4) + " IN ( " + iJID(iJIDNumber).ToString + ",0)"
                    Else
                        sSelectCondition(iJIDNumber) = " and " + Mid(oidxControl.Name, 4) + " = " + iJID(iJIDNumber).ToString
                    End If

            End Select

        End If
label1:
    End Sub
    ''' <summary>
    ''' Typed-code counterpart of the bIsBySelf PIsChoose: a true flag filters on the table's own
    ''' JID.
    ''' </summary>
    Protected Sub PGetOrClearCondition(ByVal oidxControl As TextBox, ByVal iJIDNumber As Integer, ByVal bIsBySelf As Boolean)
        If oIDName.iID = 0 Then
            iJID(iJIDNumber) = 0
            oidxControl.Text = ""
            bPressQuickKey = True : oidxControl.Focus() : bPressQuickKey = False
        Else
            oidxControl.Text = oIDName.sName
            iJID(iJIDNumber) = oIDName.iID
            If bIsBySelf = True Then
                sSelectCondition(iJIDNumber) = " and JID = " + iJID(iJIDNumber).ToString
            Else
                sSelectCondition(iJIDNumber) = " and " + Mid(oidxControl.Name, 4) + " = " + iJID(iJIDNumber).ToString
            End If
        End If
    End Sub
    ''' <summary>
    ''' Typed-code counterpart that filters on the caller-named column sConFieldName.
    ''' </summary>
    Protected Sub PGetOrClearCondition(ByVal oidxControl As TextBox, ByVal iJIDNumber As Integer, ByVal sConFieldName As String)
        If oIDName.iID = 0 Then
            iJID(iJIDNumber) = 0
            oidxControl.Text = ""
            bPressQuickKey = True : oidxControl.Focus() : bPressQuickKey = False
        Else
            oidxControl.Text = oIDName.sName
            iJID(iJIDNumber) = oIDName.iID
            sSelectCondition(iJIDNumber) = " and " + sConFieldName + " = " + iJID(iJIDNumber).ToString
        End If
    End Sub
    ''' <summary>
    ''' Typed-code counterpart of the class-tree PIsChoose. It expands the looked-up class into all
    ''' its descendants under iJFunctionID.
    ''' </summary>
    Protected Sub PGetOrClearCondition(ByVal oidxControl As TextBox, ByVal iJIDNumber As Integer, ByVal iJFunctionID As Integer)
        If oIDName.iID = 0 Then
            iJID(iJIDNumber) = 0
            oidxControl.Text = ""
            bPressQuickKey = True : oidxControl.Focus() : bPressQuickKey = False
        Else
            oidxControl.Text = oIDName.sName
            iJID(iJIDNumber) = oIDName.iID
            Dim rowsClass As DataSet
            rowsClass = objClientData.PSelectByFields("TBasicSort", "JID,JParentID", " where JFunctionID = " + iJFunctionID.ToString, True)
            Dim strChildClass As String = PGetChildClassSqlText(rowsClass.Tables(0), oIDName.iID)
            ' As in the class-tree PIsChoose, the first character of the child-class text is
            ' dropped before it goes inside IN().
            sSelectCondition(iJIDNumber) = " and JClassID in(" + Strings.Right(strChildClass, Len(strChildClass) - 1) + ")"
        End If
    End Sub


End Class
