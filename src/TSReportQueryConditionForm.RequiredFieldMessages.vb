' Checks, for the report chosen by iReportJID, that the query-condition fields that report needs
' are not blank before the query runs. Each Case tests its fields in a fixed order. For the first
' field whose trimmed text is empty, it shows a message by id through objMsg.PMsgIDFromXml and
' moves focus to that field, and it tests no later field. The only shared state it reads is
' iReportJID, sGroupByName, BasicClientData.iDALPara and the form's controls. It returns nothing,
' so a caller cannot learn from the call itself whether a field was found blank.
Imports ClientDataManage
Partial Public Class TSReportQueryConditionForm
     Inherits ClientShare.TSBillQueryConditionForm

    ''' <summary>
    ''' The If/ElseIf chains mean that at most one message is shown per call. A maintainer who adds
    ''' a field to a chain controls, by where it goes in that chain, which missing field the user
    ''' hears about first.
    ''' </summary>
    Private Sub PChooseMustFillMsg()
        ' Select Case runs only the first Case whose list holds the id. An id that appears in an
        ' empty Case, or in no Case at all, gets no check. An id listed twice is handled only by
        ' its earlier Case.
        Select Case iReportJID
            Case 61406, 61407
                ' Trim makes a field that holds only spaces count as empty, so "   " triggers
                ' message 60002 just as "" does.
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()

                End If


            Case 61801
                ' The checks run start year, start month, end year, end month, department, stock,
                ' then goods. Example: all four period fields filled and department holding "  "
                ' gives message 60002 and focus on idxJDeptID, and stock and goods are not
                ' examined.
                If Trim(Me.txtJYear1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60067)
                    Me.txtJYear1.Focus()
                ElseIf Trim(Me.txtJMonth1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60068)
                    Me.txtJMonth1.Focus()
                ElseIf Trim(Me.txtJYear2.Text) = "" Then
                    objMsg.PMsgIDFromXml(60069)
                    Me.txtJYear2.Focus()
                ElseIf Trim(Me.txtJMonth2.Text) = "" Then
                    objMsg.PMsgIDFromXml(60070)
                    Me.txtJMonth2.Focus()
                ElseIf Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                ElseIf Trim(idxJStockID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60003)
                    idxJStockID.Focus()
                ElseIf Trim(idxJGoodsID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60010)
                    idxJGoodsID.Focus()
                End If

            ' This is the same chain as 61801 up to stock, but it does not test idxJGoodsID.
            Case 61803
                If Trim(Me.txtJYear1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60067)
                    Me.txtJYear1.Focus()
                ElseIf Trim(Me.txtJMonth1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60068)
                    Me.txtJMonth1.Focus()
                ElseIf Trim(Me.txtJYear2.Text) = "" Then
                    objMsg.PMsgIDFromXml(60069)
                    Me.txtJYear2.Focus()
                ElseIf Trim(Me.txtJMonth2.Text) = "" Then
                    objMsg.PMsgIDFromXml(60070)
                    Me.txtJMonth2.Focus()
                ElseIf Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                ElseIf Trim(idxJStockID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60003)
                    idxJStockID.Focus()
                End If

            ' Only the department field is required here.
            Case 61909
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                End If
            Case 61805, 61823
                ' VB's Or and And evaluate both sides. Both iDALPara(3) comparisons and both
                ' halves of the inner test are always computed. The department message here is
                ' 60073, not the 60002 used elsewhere.
                If BasicClientData.iDALPara(3) = 80008 Or BasicClientData.iDALPara(3) = 80009 Then
                    ' The department is demanded only when the chosen grouping name equals
                    ' "rdbJStockID". Under any other grouping, these reports need nothing.
                    If sGroupByName = "rdbJStockID" And Trim(idxJDeptID.Text) = "" Then
                        objMsg.PMsgIDFromXml(60073)
                        idxJDeptID.Focus()
                    End If
                End If
            ' These report ids are matched so that no check runs for them.
            Case 61501, 61502, 61229, 61504, 61503, 61512, 61511

            Case 61505
                ' The department is tested first. When it is filled, a blank idxJSupClientID gives
                ' message 60064 and takes focus.
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                ElseIf iReportJID = 61505 Then
                    If Trim(idxJSupClientID.Text) = "" Then
                        objMsg.PMsgIDFromXml(60064)
                        idxJSupClientID.Focus()
                    End If
                ElseIf iReportJID = 61515 Then
                    If Trim(idxJSupClientID.Text) = "" Then
                        objMsg.PMsgIDFromXml(60064)
                        idxJSupClientID.Focus()
                    End If
                End If
            ' Only the supplier/client field is required here. The department is not tested.
            Case 61515
                If Trim(idxJSupClientID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60064)
                    idxJSupClientID.Focus()
                End If
            ' These reports need both period bounds (year and month, start and end), and no other
            ' field.
            Case 61211, 61105, 61213, 61228, 61315
                If Trim(Me.txtJYear1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60067)
                    Me.txtJYear1.Focus()
                ElseIf Trim(Me.txtJMonth1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60068)
                    Me.txtJMonth1.Focus()
                ElseIf Trim(Me.txtJYear2.Text) = "" Then
                    objMsg.PMsgIDFromXml(60069)
                    Me.txtJYear2.Focus()
                ElseIf Trim(Me.txtJMonth2.Text) = "" Then
                    objMsg.PMsgIDFromXml(60070)
                    Me.txtJMonth2.Focus()
                End If
            ' After the four period fields, the department and then the supplier/client field are
            ' tested.
            Case 61225
                If Trim(Me.txtJYear1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60067)
                    Me.txtJYear1.Focus()
                ElseIf Trim(Me.txtJMonth1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60068)
                    Me.txtJMonth1.Focus()
                ElseIf Trim(Me.txtJYear2.Text) = "" Then
                    objMsg.PMsgIDFromXml(60069)
                    Me.txtJYear2.Focus()
                ElseIf Trim(Me.txtJMonth2.Text) = "" Then
                    objMsg.PMsgIDFromXml(60070)
                    Me.txtJMonth2.Focus()
                ElseIf Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                ElseIf Trim(idxJSupClientID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60064)
                    idxJSupClientID.Focus()
                End If
            ' Only the start period is tested. Once start year and month are filled, the goods
            ' field is the only one that can produce a message.
            Case 61226
                If Trim(Me.txtJYear1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60067)
                    Me.txtJYear1.Focus()
                ElseIf Trim(Me.txtJMonth1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60068)
                    Me.txtJMonth1.Focus()

                Else
                    If Trim(idxJDeptID.Text) = "" Then

                    End If

                    If Trim(idxJGoodsID.Text) = "" Then
                        objMsg.PMsgIDFromXml(60010)
                        idxJGoodsID.Focus()
                    End If

                End If


            ' Both ids lead to the same test: a blank supplier/client field gives 60064.
            Case 61506, 61516
                If iReportJID = 61506 Then ' 供应商送货单库存明细表 
                    If Trim(idxJSupClientID.Text) = "" Then
                        objMsg.PMsgIDFromXml(60064)
                        idxJSupClientID.Focus()
                    End If
                ElseIf iReportJID = 61516 Then ' 供应商送货单加价率查询
                    If Trim(idxJSupClientID.Text) = "" Then
                        objMsg.PMsgIDFromXml(60064)
                        idxJSupClientID.Focus()
                    End If
                End If

            ' Only the department is required for these two reports.
            Case 61518, 61520 ' 供应商加工单一览表 61518 按单过滤 61520 分品名过滤
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                End If
            Case 61507, 61517, 61509, 61609

            Case 61519, 61521 ' 供应商费用单一览表 
                ' The department comes first. When it is filled, either following branch ends in
                ' the same 60064 check on idxJSupClientID.
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                ElseIf iReportJID = 61601 Then
                    If Trim(idxJSupClientID.Text) = "" Then
                        objMsg.PMsgIDFromXml(60064)
                        idxJSupClientID.Focus()
                    End If
                ElseIf Trim(idxJSupClientID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60064)
                    idxJSupClientID.Focus()
                End If
            ' Both branches show 60064 and focus idxJSupClientID when it is blank, whichever of
            ' the two ids is set.
            Case 61601, 61602
                If iReportJID = 61601 Then ' 客户销售单品名一览表
                    If Trim(idxJSupClientID.Text) = "" Then
                        objMsg.PMsgIDFromXml(60064)
                        idxJSupClientID.Focus()
                    End If
                ElseIf Trim(idxJSupClientID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60064)
                    idxJSupClientID.Focus()
                End If

            ' Only the start year and start month are required here.
            Case 62000
                If Trim(Me.txtJYear1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60067)
                    Me.txtJYear1.Focus()
                ElseIf Trim(Me.txtJMonth1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60068)
                    Me.txtJMonth1.Focus()
                End If
            Case 64001
                ' This is the only case that tests txtJProductCode, with message 60076.
                If Trim(txtJProductCode.Text) = "" Then
                    objMsg.PMsgIDFromXml(60076)
                    txtJProductCode.Focus()
                End If
            Case 64004, 61703, 61704

            Case 61705
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                End If
            ' No fields are required for these report ids.
            Case 61706, 61707, 61701, 61702, 61901, 61322, 61902, 61903, 61904, 61917, 61905

            ' Like 62000, only the start year and start month are needed.
            Case 61906
                If Trim(Me.txtJYear1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60067)
                    Me.txtJYear1.Focus()
                ElseIf Trim(Me.txtJMonth1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60068)
                    Me.txtJMonth1.Focus()
                End If
            Case 61401, 61403

            ' The department and idxJAccID are tested in that order. 61404 tests the same two
            ' fields but shows 60311 instead of 60310 for the account.
            Case 61402
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                ElseIf Trim(idxJAccID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60310)
                    idxJAccID.Focus()
                End If
            Case 61404
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                ElseIf Trim(idxJAccID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60311)
                    idxJAccID.Focus()
                End If
            ' None of these reports require any field.
            Case 61907, 61206, 61212, 61208, 61209, 61210, 61214, 61215, 61219, 61104, 80010, 31202, 61206, 61990, 61607, 61508, 61510

            ' The four period fields are tested, and then the department. Stock and goods are not
            ' required.
            Case 61802, 61806
                If Trim(Me.txtJYear1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60067)
                    Me.txtJYear1.Focus()
                ElseIf Trim(Me.txtJMonth1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60068)
                    Me.txtJMonth1.Focus()
                ElseIf Trim(Me.txtJYear2.Text) = "" Then
                    objMsg.PMsgIDFromXml(60069)
                    Me.txtJYear2.Focus()
                ElseIf Trim(Me.txtJMonth2.Text) = "" Then
                    objMsg.PMsgIDFromXml(60070)
                    Me.txtJMonth2.Focus()
                ElseIf Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                End If
            ' Only the department is required here.
            Case 61807, 61827
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                End If
            Case 20004

            ' Only the supplier/client field is required here.
            Case 20021
                If Trim(idxJSupClientID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60064)
                    idxJSupClientID.Focus()
                End If
            ' No checks run for any of these ids.
            Case 61809, 61810, 61811, 61812, 61813, 61814, 61815, 61816, 61908, 61980, 61982, 61817, 61818, 61825, 61826, 61304, 61851

            ' These four reports share the single department test.
            Case 61305, 61306, 31210, 31215
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                End If
            ' No checks run for these ids.
            Case 61301, 61302, 61312, 61309, 61308, 61307, 61311, 61783, 61314, 61303

            Case 61819
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                End If

            Case 31204
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                End If
            ' Only the supplier/client field is required here, as for 61522 and 61523 below.
            Case 31207
                If Trim(idxJSupClientID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60064)
                    idxJSupClientID.Focus()
                End If
            Case 61523
                If Trim(idxJSupClientID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60064)
                    idxJSupClientID.Focus()
                End If
            Case 61522
                If Trim(idxJSupClientID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60064)
                    idxJSupClientID.Focus()
                End If
            ' The message appears only when both fields are blank. Filling either supplier/client
            ' or goods is enough. Focus goes to the supplier/client field.
            Case 61222
                If Trim(idxJSupClientID.Text) = "" And Trim(idxJGoodsID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60526)
                    idxJSupClientID.Focus()
                End If
            ' The department comes first, then the stock field.
            Case 61822
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                ElseIf Trim(idxJStockID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60003)
                    idxJStockID.Focus()
                End If

            Case 61751, 61754
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                End If
            ' These reports test idxJAccID, not the department, and show message 60632.
            Case 61755, 61765, 61767
                If Trim(idxJAccID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60632)
                    idxJAccID.Focus()

                End If

            ' The department message here is 60630. When the department is filled, a blank
            ' idxJHandleID gives 60631.
            Case 61757, 61770
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60630)
                    idxJDeptID.Focus()
                ElseIf Trim(idxJHandleID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60631)
                    idxJHandleID.Focus()
                End If
            Case 61223, 61224
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                End If
            ' The account check here uses idxJAccountID with message 60419. This is a different
            ' control from the idxJAccID tested by 61402, 61404 and 61755.
            Case 61753, 61763
                If Trim(idxJDeptID.Text) = "" Then '部门
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                ElseIf Trim(idxJAccountID.Text) = "" Then

                    objMsg.PMsgIDFromXml(60419)
                    idxJAccountID.Focus()

                End If
            ' No checks run for these ids.
            Case 61804, 61230

            Case 61764
                If Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                End If
            ' This chain is the same as the 61802 chain: four period fields, then the department.
            Case 170201
                If Trim(Me.txtJYear1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60067)
                    Me.txtJYear1.Focus()
                ElseIf Trim(Me.txtJMonth1.Text) = "" Then
                    objMsg.PMsgIDFromXml(60068)
                    Me.txtJMonth1.Focus()
                ElseIf Trim(Me.txtJYear2.Text) = "" Then
                    objMsg.PMsgIDFromXml(60069)
                    Me.txtJYear2.Focus()
                ElseIf Trim(Me.txtJMonth2.Text) = "" Then
                    objMsg.PMsgIDFromXml(60070)
                    Me.txtJMonth2.Focus()
                ElseIf Trim(idxJDeptID.Text) = "" Then
                    objMsg.PMsgIDFromXml(60002)
                    idxJDeptID.Focus()
                End If

        End Select
    End Sub

End Class
