' Shows the customers whose birthday falls within the next DayForNotice days and lets the user
' export that list to Excel. On load, iFunctionID picks the setup: for 30700 it sets the view and
' table names and the titles, then calls PSeleDataByWarning. That method builds the list of date
' keys, runs the query, binds the result to flgdBrowse and calls PSetFlexGridColWithCard to lay
' out the columns. DayForNotice is read only during Load, so it must be set before the form is
' shown.
Imports C1.Win.C1FlexGrid

Public Class RemindBrowse
    Dim sTmpTName As String
    ''' <summary>
    ''' Number of days ahead to check for birthdays, counted from tomorrow.
    ''' </summary>
    Dim iDayForNotice As Integer
    Dim oBrowDataView As DataView
    ''' <summary>
    ''' 用于提醒模块的设置
    ''' </summary>
    ''' <remarks>按照天数</remarks>
    Public Property DayForNotice() As Integer
        Get

            Return iDayForNotice
        End Get
        Set(ByVal value As Integer)
            iDayForNotice = value
        End Set
    End Property

    Private Sub RemindBrowse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only 30700 is handled, so any other function ID leaves the grid unbound.
        Select Case iFunctionID
            Case 30700
                sVTableName = "VSupClient"
                sTmpTName = "TSupClient"
                lblTitleTxt.Text = "客户生日提醒"
                Me.Text = "客户生日提醒"
                PSeleDataByWarning(DayForNotice)
        End Select
    End Sub

    Private Sub PSeleDataByWarning(ByVal iPreDay As Integer)
        ' Index 0 is never filled, because the loop below starts at 1 and so leaves today out.
        Dim daySel(iPreDay) As DateTime
        Dim sSQL As String = Nothing
        Dim sTest As String = Nothing
        For i As Integer = 1 To iPreDay
            daySel(i) = Now.AddDays(i)
            ' Each date is encoded as month*100+day, which ignores the year so the list wraps
            ' across New Year: from Dec 30 with iPreDay=3 it gives 1231,101,102.
            sSQL = sSQL & (daySel(i).Month * 100 + daySel(i).Day)
            '需要区分最后一项
            If i <> iPreDay Then
                sSQL = sSQL & ","
            End If
        Next
        ' With iPreDay of 0 the loop never runs; "0" then matches no birthday, since every real
        ' key is at least 101.
        If sSQL Is Nothing Then
            sSQL = "0"
        End If
        sSQL = "(" & sSQL & ")"
        Dim sCmd As String = String.Empty
        ' The birthday key is computed in SQL the same way as the list above, and rows are limited
        ' to departments the current user may access.
        Me.sVSelectCondition = " Where JNoUse = 0 and JFunctionID=30700 and (month(JBirthday)*100 +day(JBirthday)) in " & sSQL & " and td.JDeptID IN (Select JDeptID From VUserDeptFunc Where JNoUse = 0 and JUserID = " & ClientDataManage.ClientPara.iUserID & ")  Order By JSupClientCode"
        '增加供应部门
        listDataset = UISupportForm.objClientData.PRunSelectCmd("SELECT DISTINCT(vs.JID),vs. * FROM   VSupClient vs LEFT OUTER JOIN TSupplyDept td ON vs.JID=td.JSupplyID" & Me.sVSelectCondition, True)
        If listDataset IsNot Nothing Then
            ' This view is used here only to count the rows for lblTotal.
            Me.oBrowDataView = New DataView(listDataset.Tables(0), Nothing, Nothing, DataViewRowState.CurrentRows)
            ' The table is renamed so that it matches the member name that SetDataBinding uses.
            listDataset.Tables(0).TableName = sVTableName
            flgdBrowse.SetDataBinding(listDataset, sVTableName)
            PSetFlexGridColWithCard()
            lblTotal.Text = "共 " & oBrowDataView.Count & " 条记录"
        End If
    End Sub

    Private Sub PSetFlexGridColWithCard()
        ' Every column is made read-only, and any column not listed below is hidden.
        For Each od As DataColumn In listDataset.Tables(0).Columns
            flgdBrowse.Cols(od.ColumnName).AllowEditing = False
            Select Case od.ColumnName
                Case "JSupClientCode"
                    flgdBrowse.Cols(od.ColumnName).Caption = "客户编码"
                    flgdBrowse.Cols(od.ColumnName).Width = 120
                    flgdBrowse.Cols(od.ColumnName).TextAlignFixed = TextAlignEnum.CenterCenter
                Case "JSupClientName"
                    flgdBrowse.Cols(od.ColumnName).Caption = "客户名称"
                    flgdBrowse.Cols(od.ColumnName).Width = 100
                    flgdBrowse.Cols(od.ColumnName).TextAlignFixed = TextAlignEnum.CenterCenter
                Case "JTele"
                    flgdBrowse.Cols(od.ColumnName).Caption = "电话"
                    flgdBrowse.Cols(od.ColumnName).Width = 100
                    flgdBrowse.Cols(od.ColumnName).TextAlignFixed = TextAlignEnum.CenterCenter
                Case "JBirthday"
                    flgdBrowse.Cols(od.ColumnName).Caption = "生日"
                    flgdBrowse.Cols(od.ColumnName).Width = 100
                    flgdBrowse.Cols(od.ColumnName).TextAlignFixed = TextAlignEnum.CenterCenter
                Case "JDeptName"
                    flgdBrowse.Cols(od.ColumnName).Caption = "所属机构"
                    flgdBrowse.Cols(od.ColumnName).Width = 100
                    flgdBrowse.Cols(od.ColumnName).TextAlignFixed = TextAlignEnum.CenterCenter
                Case "JEmail"
                    flgdBrowse.Cols(od.ColumnName).Caption = "电子邮箱"
                    flgdBrowse.Cols(od.ColumnName).Width = 70
                    flgdBrowse.Cols(od.ColumnName).TextAlignFixed = TextAlignEnum.CenterCenter
                Case Else
                    flgdBrowse.Cols(od.ColumnName).Visible = False
            End Select
        Next
        ' Column 0 is the grid's row-header column; row 0 is the caption row, so numbering starts
        ' at 1.
        flgdBrowse.Item(0, 0) = "No."
        flgdBrowse.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        flgdBrowse.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        '显示编号
        For i As Integer = 1 To flgdBrowse.Rows.Count - 1
            flgdBrowse.Item(i, 0) = i
        Next
    End Sub
    Protected Overrides Sub tlbUISupport_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        tlbUISupport.Focus()
        ' The button's Tag, not its text, selects the action.
        Dim tlbButtonTag As String = e.Button.Tag.ToString

        Select Case tlbButtonTag
            Case "PExcel"
                Dim oAppendTitle(2) As Control
                ' The title label is passed to the export so it appears above the exported grid.
                oAppendTitle(0) = Me.lblTitleTxt
                oPrint = New Print
                oPrint.PExportExcelByReport(Me.flgdBrowse, Me.Text, oAppendTitle, 1)
            Case "PExit"
                Me.Close()
        End Select
    End Sub
End Class
