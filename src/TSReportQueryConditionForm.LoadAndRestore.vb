' Prepares a report query-condition form when it loads and restores the conditions saved for it.
' The load handler fills in the report ID and current year-month, then lays out the main query
' box. Depending on the report ID it may stack a group-by or ladder box beneath it, and it puts
' the OK/Cancel panel under whichever box comes last. It then sets default dates, applies the
' custom fields once, and calls PDSCondition. PDSCondition copies saved values from the first
' table of oReportConditDataSet into controls it finds by name, then swaps in the new JID and
' condition array.
#Region " Imports "

Imports ClientDataManage
Imports ClientDataManage.FunctionPublic
Imports Microsoft.Office.Interop
Imports SystemShare.GlobalEnum
Imports SystemShare.SystemShareMatter
Imports SystemShare.TraceShareMatter
Imports SystemShare.ModuleConst

#End Region

Partial Public Class TSReportQueryConditionForm
    Inherits ClientShare.TSBillQueryConditionForm

#Region " Variables Declaration "

#End Region

#Region " Controls "
    Protected WithEvents pnlCredenceType As System.Windows.Forms.Panel
    Protected WithEvents btnCredenceType As System.Windows.Forms.Button
    Protected WithEvents idxCredenceType As System.Windows.Forms.TextBox
    Protected WithEvents Label3 As System.Windows.Forms.Label
    Protected WithEvents pnlNotIncludeGain As System.Windows.Forms.Panel
    Protected WithEvents lblJMultiColName As System.Windows.Forms.Label
    Protected WithEvents pnlServiceDate As System.Windows.Forms.Panel
    Protected WithEvents lblServiceMonth As System.Windows.Forms.Label
    Protected WithEvents lblServiceDate As System.Windows.Forms.Label
    Protected WithEvents pnlJAux1 As System.Windows.Forms.Panel
    Protected WithEvents btnJAux1 As System.Windows.Forms.Button
    Protected WithEvents idxJAux1 As System.Windows.Forms.TextBox
    Protected WithEvents pnlOrientation As System.Windows.Forms.Panel
#End Region


#Region " TSReportQueryConditionForm_Load "
    Protected Overrides Sub BillQueryConditionForm_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.iBillFunctionID = Me.iReportJID
        ' Packs year and month into one integer as year*100+month, so month 7 gives last two
        ' digits 07 and larger values are later months.
        Me.iCurYM = Me.iCurrentYear * 100 + Me.iCurrentMonth
        ' These four placement values are set on the form before the PAutoDispose call below, so
        ' they are in place when it lays out grbBillQuery.
        Me.x = 20
        Me.y = 20
        Me.ixRemove = 206
        Me.iyRemove = 35
        Me.PHideControl()
        Me.PChooseReport()
        Me.PAutoDispose(Me.grbBillQuery)
        Me.oControlFix.PGetHightOfContainer(Me.grbBillQuery, 20)

        ' Only report 61707 gets a default bank-state choice, the first item of cmbJBankState.
        Select Case Me.iReportJID
            Case 61707 '库存信息表，银行状态默认为是否
                Me.cmbJBankState.SelectedIndex = 0
        End Select

        Select Case Me.iReportJID
            ' Each ID listed here normally gets the group-by box placed 20 below the query box,
            ' with OK/Cancel under the group-by box.
            Case 61805, 61503, 61504, 61205, 61204, 61103, 61902, 61903, 61206, 61701, 61702, 61207, 61211, 61105, 61213, 61212, 61216, _
                 61512, 61511, 61802, 61806, 61219, 61220, 61221, 61227, 61228, 61823, 61918, 61315, 61317, _
                 61319, 61320, 61321, 61325, 61301, 61302, 61813, 61814, 62301, 61326, 61817, 61809, 61810, 61827, 61836, 61931, 61840 '客户销售盈利分析表,有分组控件的报表
                ' When iTradeVer is not 6, reports 61813, 61814 and 61817 skip the group-by
                ' layout, and OK/Cancel goes directly under the query box.
                If Me.iTradeVer <> 6 And (Me.iReportJID = 61813 Or Me.iReportJID = 61814 Or Me.iReportJID = 61817) Then
                    Me.POkAndCancel(Me.pnlOkAndCancel, Me.grbBillQuery, 20)
                Else
                    ' These values go on oControlFix, not the form, so the form's own 20/20/206/35
                    ' settings from above stay unchanged.
                    Me.oControlFix.x = 10
                    Me.oControlFix.y = 20
                    Me.oControlFix.ixRemove = 98
                    Me.oControlFix.iyRemove = 20
                    Me.oControlFix.PAutoDispose(Me.grbGroupBy, 4)
                    Me.oControlFix.PGetHightOfContainer(Me.grbGroupBy, 15)
                    Me.oControlFix.PChangeYToLastControl(Me.grbGroupBy, Me.grbBillQuery, 20)
                    Me.POkAndCancel(Me.pnlOkAndCancel, Me.grbGroupBy, 20)
                End If
            ' Report 61230 uses the ladder box in the group-by box's place, with the form's own
            ' placement values and 2 instead of 4.
            Case 61230 '收银员收银汇总表,分组和阶梯控件的报表
                Me.oControlFix.x = 20
                Me.oControlFix.y = 20
                Me.oControlFix.ixRemove = 206
                Me.oControlFix.iyRemove = 35
                Me.oControlFix.PAutoDispose(Me.grbLadder, 2)
                Me.oControlFix.PGetHightOfContainer(Me.grbLadder, 15)
                Me.oControlFix.PChangeYToLastControl(Me.grbLadder, Me.grbBillQuery, 20)
                Me.POkAndCancel(Me.pnlOkAndCancel, Me.grbLadder, 20)
            Case 170201 '411520 客户商品盈利分析表,和61503有一点不同.需要单独设置其分组方式的位置
                ' Report 170201 gets the group-by box only for report type 3; other types keep
                ' OK/Cancel under the query box.
                If Me.iReportType = 3 Then '为第三种查询界面添加grbGroupBy.
                    Me.oControlFix.x = 10
                    Me.oControlFix.y = 20
                    Me.oControlFix.ixRemove = 98
                    Me.oControlFix.iyRemove = 20
                    Me.oControlFix.PAutoDispose(Me.grbGroupBy, 4)
                    Me.oControlFix.PGetHightOfContainer(Me.grbGroupBy, 15)
                    Me.oControlFix.PChangeYToLastControl(Me.grbGroupBy, Me.grbBillQuery, 20)
                    Me.POkAndCancel(Me.pnlOkAndCancel, Me.grbGroupBy, 20)
                Else
                    Me.POkAndCancel(Me.pnlOkAndCancel, Me.grbBillQuery, 20)
                End If

            Case 61764, 61751, 61754, 61753, 61763, 61752 '会员分析表
                ' These report IDs get a fixed form size instead of one derived from the boxes;
                ' the unqualified Size is the form's own property.
                Size = New System.Drawing.Size(530, 279)
                Me.POkAndCancel(Me.pnlOkAndCancel, Me.grbBillQuery, 20)

            Case 64001, 64004, 64002 '发行员领取印花汇总表、发行员员工领取印花汇总表
                Me.Size = New System.Drawing.Size(516, 174)
                Me.POkAndCancel(Me.pnlOkAndCancel, Me.grbBillQuery, 20)


            Case 61525, 61524 '促销变价单.促销变质单
                Size = New System.Drawing.Size(527, 320)
                Me.POkAndCancel(Me.pnlOkAndCancel, Me.grbBillQuery, 20)

            Case Else
                Me.POkAndCancel(Me.pnlOkAndCancel, Me.grbBillQuery, 20)
        End Select

        ' The default range runs from today 00:00 to today 23:59, with zero seconds on the end
        ' time.
        Me.dtpJBillDateTime1.Value = Now.Date
        Me.dtpJBillDateTime2.Value = Now.Date.AddHours(23).AddMinutes(59)
        ' The bCustomFile flag makes PCustomField run only once per form instance, even if this
        ' handler runs again.
        If Me.bCustomFile = False Then
            Call ClientLogic.PCustomField(Me, ClientPara.sColor, ClientPara.sSize)
            Me.bCustomFile = True
        End If

        ' Saved conditions are restored after layout and default dates, so saved values replace
        ' the defaults set just above.
        Me.PDSCondition()
        Call PSetNudMinValue()
        Call Me.PSetPurchSaleMethodControl()
    End Sub
#End Region

#Region " PDSCondition "

    ''' <summary>
    ''' Each row names a group box (Grbfield), a control inside it (Pnlfield) and optionally a
    ''' control inside that (Field); every name must match an existing control, or the lookup yields
    ''' Nothing and the cast or property set throws.
    ''' </summary>
    Private Sub PDSCondition()
        Dim i As Integer
        Dim sTextField As String
        Dim sGrbField As String
        Dim sPnlField As String
        Dim rdb As System.Windows.Forms.RadioButton
        Dim chk As System.Windows.Forms.CheckBox
        Dim sControlText As String
        ' With no dataset or no tables, nothing is restored and the JID/condition swap is skipped;
        ' an empty table still gets the swap.
        If Not Me.oReportConditDataSet Is Nothing AndAlso Me.oReportConditDataSet.Tables.Count > 0 Then
            If Me.oReportConditDataSet.Tables(0).Rows.Count > 0 Then
                For i = 0 To Me.oReportConditDataSet.Tables(0).Rows.Count - 1
                    sGrbField = CStr(Me.oReportConditDataSet.Tables(0).Rows(i)("Grbfield"))
                    sPnlField = CStr(Me.oReportConditDataSet.Tables(0).Rows(i)("Pnlfield"))
                    sTextField = CStr(Me.oReportConditDataSet.Tables(0).Rows(i)("Field"))
                    ' An empty Field means Pnlfield itself is the target. Names starting "rdb" or
                    ' "chk" are checked, and other names are ignored.
                    If sTextField = "" Then
                        If Mid$(sPnlField, 1, 3) = "rdb" Then
                            rdb = CType(Me.Controls(sGrbField).Controls(sPnlField), System.Windows.Forms.RadioButton)
                            rdb.Checked = True
                        ElseIf Mid$(sPnlField, 1, 3) = "chk" Then
                            chk = CType(Me.Controls(sGrbField).Controls(sPnlField), System.Windows.Forms.CheckBox)
                            chk.Checked = True
                        End If
                    Else
                        ' The radio-button test uses the Pnlfield prefix, while the checkbox test
                        ' uses the Field prefix. For example, Pnlfield "pnlA" with Field "idxB"
                        ' and Value "x" falls through to set idxB's Text to "x".
                        If Mid$(sPnlField, 1, 3) = "rdb" Then
                            rdb = CType(Me.Controls(sGrbField).Controls(sPnlField).Controls(sTextField), System.Windows.Forms.RadioButton)
                            rdb.Checked = True
                        ElseIf Mid$(sTextField, 1, 3) = "chk" Then
                            chk = CType(Me.Controls(sGrbField).Controls(sPnlField).Controls(sTextField), System.Windows.Forms.CheckBox)
                            chk.Checked = True
                        Else
                            sControlText = CStr(Me.oReportConditDataSet.Tables(0).Rows(i)("Value"))
                            Me.Controls(sGrbField).Controls(sPnlField).Controls(sTextField).Text = sControlText
                        End If
                    End If
                Next
            End If
            ' After the loop, the New copies replace the current JID and condition array, and the
            ' first condition entry is cleared to an empty string.
            Me.iJID = Me.iJIDNew
            Me.sSelectCondition = Me.sSelectConditionNew
            Me.sSelectCondition(0) = ""
        End If
    End Sub

#End Region
End Class
