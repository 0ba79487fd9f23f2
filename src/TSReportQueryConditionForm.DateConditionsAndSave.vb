' Builds the date WHERE clauses for report queries from the form's date pickers, and saves the
' visible query-condition controls into oReportConditDataSet as one four-column table. The date
' clauses compare JBillDate in one of two ways: as a yyyymmdd integer, or, for certain iReportJID
' values, against the picker's full date-time text. Saving walks group boxes, then their panels,
' then the panels' controls, so it depends on that three-level nesting.
Option Strict Off
Imports UseControlLibrary
Partial Public Class TSReportQueryConditionForm
    Inherits ClientShare.TSBillQueryConditionForm
    '报表查询条件窗体基类
#Region "查询条件对象信息修改"

#Region "私有函数"
    Private Function PGetDateCondition() As String
        Dim stord As String
        ' Both bounds become year*10000+month*100+day, which drops the time of day and keeps both
        ' end days. For example, month 7, day 9 gives Y*10000+709, so integer order matches
        ' calendar order.
        stord = " where year(JBillDate)*10000+month(JBillDate)*100+day(JBillDate) " & _
                  " between " & dtpJBillDate1.Value.Date.Year * 10000 + dtpJBillDate1.Value.Date.Month * 100 + dtpJBillDate1.Value.Date.Day & " and " & dtpJBillDate2.Value.Date.Year * 10000 + dtpJBillDate2.Value.Date.Month * 100 + dtpJBillDate2.Value.Date.Day
        Return stord
    End Function
    Private Function PGetDateTimeCondition() As String
        ' These four report ids compare the full date-time, including the time, using the pickers'
        ' default string form.
        Select Case iReportJID
            Case 61904, _
                 61910, _
                 61901, _
                 61911
                Return " where JBillDate  >= '" & dtpJBillDateTime1.Value & "' and JBillDate <= '" & dtpJBillDateTime2.Value & "'"
            Case 61728
                ' This is the same comparison as above, but each quote is doubled.
                Return " where JBillDate  >= ''" & dtpJBillDateTime1.Value & "'' and JBillDate <= ''" & dtpJBillDateTime2.Value & "''"
            ' All other ids use the day-only integer range of PGetDateCondition, but read the
            ' date-time pickers.
            Case Else
                Dim stord As String
                stord = " where year(JBillDate)*10000+month(JBillDate)*100+day(JBillDate) " & _
                          " between " & dtpJBillDateTime1.Value.Date.Year * 10000 + dtpJBillDateTime1.Value.Date.Month * 100 + dtpJBillDateTime1.Value.Date.Day & " and " & dtpJBillDateTime2.Value.Date.Year * 10000 + dtpJBillDateTime2.Value.Date.Month * 100 + dtpJBillDateTime2.Value.Date.Day
                Return stord
        End Select
    End Function

    '''<summary>
    '''保存查询条件到oReportConditDataSet
    '''</summary>
    Private Sub PSaveQueryCondition()
        ' Existing tables are removed so that the dataset holds only the table built below.
        If Not Me.oReportConditDataSet Is Nothing _
            AndAlso oReportConditDataSet.Tables.Count > 0 Then
            oReportConditDataSet.Tables.Clear()
        End If
        Dim row As DataRow
        Dim vTable As New DataTable
        vTable.Columns.Add("Grbfield") '分组框控件名称
        vTable.Columns.Add("Pnlfield") '分组框选中(1,0)
        vTable.Columns.Add("Field") '选中控件名称
        vTable.Columns.Add("Value") '选中控件值
        For Each contl As Control In Me.Controls '遍历所有控件
            ' Mid is 1-based, so this tests the first three characters. Only the form's direct
            ' children are scanned.
            If contl.Visible = True AndAlso Mid(contl.Name, 1, 3) = "grb" Then
                ' vctl and vKey are untyped, so Checked, Name and Text are resolved at run time,
                ' which Option Strict Off allows.
                For Each vctl In contl.Controls
                    If vctl.Visible = True Then
                        If contl.Name = "grbGroupBy" Then 'grbGroupBy结构不一样，特殊处理
                            ' In grbGroupBy each direct child is itself the choice, so only its
                            ' name is stored.
                            If vctl.checked = True Then
                                row = vTable.NewRow
                                row("Grbfield") = contl.Name
                                row("Pnlfield") = vctl.Name
                                row("Field") = ""
                                row("Value") = ""
                                vTable.Rows.Add(row)
                                vTable.AcceptChanges()
                            End If
                        Else
                            For Each vKey In vctl.Controls
                                If Mid(vKey.Name, 1, 3) = "lbl" Or Mid(vKey.Name, 1, 3) = "btn" Or vKey.GetType() Is GetType(uscTextBox) Then
                                    '保存lable,textbox，button控件时不保存
                                ElseIf Mid(vKey.Name, 1, 3) = "chk" Then
                                    If vKey.checked = True Then
                                        row = vTable.NewRow
                                        row("Grbfield") = contl.Name
                                        row("Pnlfield") = vctl.Name
                                        row("Field") = vKey.Name
                                        row("Value") = ""
                                        vTable.Rows.Add(row)
                                        vTable.AcceptChanges()
                                    End If
                                Else
                                    ' Controls with empty text are treated as unset and get no
                                    ' row.
                                    If vKey.Text <> "" Then
                                        row = vTable.NewRow
                                        row("Grbfield") = contl.Name
                                        row("Pnlfield") = vctl.Name
                                        row("Field") = vKey.Name
                                        row("Value") = vKey.Text
                                        vTable.Rows.Add(row)
                                        vTable.AcceptChanges()
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
            End If
        Next
        ' AcceptChanges leaves every row Unchanged.
        oReportConditDataSet.Tables.Add(vTable)
        oReportConditDataSet.AcceptChanges()
    End Sub
#End Region

#End Region
End Class
