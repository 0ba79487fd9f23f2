''' <summary>
''' Runs a three-step wizard that imports save card rows from an Excel sheet into the TSaveCard
''' table. btnNext validates each step and advances, and btnPrevious steps back. The steps are the
''' file panel, then the sheet and range panel, then the match panel held in oPanelCopy. The chosen
''' range is read into oImportDataSet, and an untouched copy is kept in oImportDSCopy. After the
''' column mapping is checked, the mapped Excel columns are renamed to the names of the match
''' panel's combos. Each row whose code is not yet in TSaveCard is then appended to oTargetDataSet,
''' and all appended rows are saved with one update call. The codes of appended cards collect in
''' sSaveCardCode and their number in iImportCount.
''' </summary>
Public Class ImportCard
    Inherits SystemShare.ImeForm
    Public objClientData As ClientDataManage.ClientData

    Dim sWorkBooksSheetName() As String            'Excel文件所有表的名称
    Private oExcelOperate As New SystemShare.ExcelOperate
    Private objmsg As New SystemShare.MsgShow
    Dim sExcelCode As String                        '放置输入文件中的编码字段名称
    Dim sCodeCopy As String
    ''' <summary>
    ''' The match panel. Its combos are named after target columns, or after a target column plus
    ''' one trailing character, and those names drive the whole mapping.
    ''' </summary>
    Dim oPanelCopy As Panel                         '指示最后的判断框是哪个面板
    ''' <summary>
    ''' oImportDSCopy is taken right after reading and before any column is renamed, so it still
    ''' carries the original Excel headers.
    ''' </summary>
    Public oImportDataSet, oImportDSCopy As New DataSet                 '用来存放要导入的表的DataSet
    Dim sTableName As String
    Private oTargetDataSet As New DataSet           '用来存放数据库中用于更新的表的DataTable
    Private sSeleCondition As String                '用来放置是否要指定生成的销售单的条件
    Private dDefaultBegin As Date = Now.Date
    Private dDefaultEnd As Date = Now.Date.AddYears(1)
    ''' <summary>
    ''' Comma-separated codes of the cards actually appended. It stays Nothing until the first
    ''' append, and it is public so the caller can read it after the form closes.
    ''' </summary>
    Public sSaveCardCode As String
    ''' <summary>
    ''' Counts only appended rows, not rows skipped because their code already exists.
    ''' </summary>
    Private iImportCount As Integer
    Private Sub ImportBasicData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If SystemShare.SystemPara.iVerID = 10 Then
            Me.Text = "导入美容卡"
        End If
        objClientData = UISupportForm.objClientData
        pnlExcelFile.Visible = True
        pnlExcelPara.Visible = False
        pnlMatch.Visible = False

        oPanelCopy = pnlMatch
        oPanelCopy.Visible = False

        '记录窗体初始化对应的选需要设定的bizpartner字段名称
        oPanelCopy = pnlMatch
        ' The key column looked up in both datasets. It is also the name of the code combo, so
        ' once PGetSeleColumnName renames the mapped Excel column, the import table has a column
        ' with this name.
        sCodeCopy = "JSaveCardCode"
        sTableName = "TSaveCard"

        ' The change from the initial -1 to 0 raises AmtType_SelectedIndexChanged, which shows the
        ' opening-amount mapping and hides the in/out pair.
        AmtType.SelectedIndex = 0
        JCardType.SelectedIndex = 0

        lblMsg.Text = "请选择Excel文件！"
    End Sub

    Private Sub btnBrowse_Click_(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' 选择excel文件
        ofdExcel.Filter = "Excel files 2003 (*.xls)|*.xls|Excel files 2007-2010 (*.xlsx)|*.xlsx"
        If ofdExcel.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtExcelPathAndName.Text = ofdExcel.FileName
        End If
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click

        ' Going back mirrors btnNext: match panel to range panel, then range panel to file panel.
        ' On the file panel it does nothing.
        If pnlExcelFile.Visible Then
            Return
        End If
        If oPanelCopy.Visible Then
            oPanelCopy.Visible = False
            pnlExcelPara.Visible = True
            pnlExcelFile.Visible = False
            lblMsg.Text = "请输入Excel的工作区域！"
            Return
        End If
        If pnlExcelPara.Visible Then
            '恢复至选择Excel文件状态
            pnlExcelPara.Visible = False
            pnlExcelFile.Visible = True
            oPanelCopy.Visible = False
            lblMsg.Text = "请选择Excel文件！"
            Return
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        If pnlExcelFile.Visible Then
            If Trim(txtExcelPathAndName.Text) = "" Then
                objmsg.PMsgIDFromXml(60060)
                Exit Sub
            End If
            If Not System.IO.File.Exists(Trim(txtExcelPathAndName.Text)) Then
                objmsg.PMsgIDFromXml(60381)
                Exit Sub
            End If
            ' A Nothing result and an empty result are both treated as an unreadable workbook, and
            ' the wizard stays on the file step.
            sWorkBooksSheetName = oExcelOperate.PGetWholeSheetName(Trim(txtExcelPathAndName.Text))
            If sWorkBooksSheetName Is Nothing Then
                objmsg.PMsgIDFromXml(60381)
                Exit Sub
            End If
            If sWorkBooksSheetName.Length = 0 Then
                objmsg.PMsgIDFromXml(60381)
                Exit Sub
            End If

            cmbSheetName.Items.Clear()
            cmbSheetName.Items.AddRange(sWorkBooksSheetName)

            ' Preselecting the first sheet means the range step never reads a Nothing
            ' SelectedItem.
            cmbSheetName.SelectedIndex = 0

            '路径存在，且已经从中选择文件，可以返回，显示下一个面板
            pnlExcelFile.Visible = False
            pnlExcelPara.Visible = True
            oPanelCopy.Visible = False
            lblMsg.Text = "请输入Excel的工作区域！"
            txtStartToEnd.Focus()
            Return
        End If

        If pnlExcelPara.Visible Then
            If txtStartToEnd.Text = "" Then
                objmsg.PMsgIDFromXml(60382)
                txtStartToEnd.Focus()
                Return
            End If
            Dim sStartToEnd As String = Trim(txtStartToEnd.Text)
            ' A range typed with a full-width colon, such as "A1：D20", becomes "A1:D20" before it
            ' reaches the reader.
            sStartToEnd = Replace(sStartToEnd, "：", ":")

            oImportDataSet = oExcelOperate.PImportDataFromExcel( _
                CType(cmbSheetName.SelectedItem, String), _
                sStartToEnd, Trim(txtExcelPathAndName.Text))

            If oImportDataSet Is Nothing Then
                objmsg.PMsgIDFromXml(60384)
                Exit Sub
            End If
            If oImportDataSet.Tables.Count = 0 Then
                objmsg.PMsgIDFromXml(60385)
                Exit Sub
            End If
            If oImportDataSet.Tables(0).Rows.Count = 0 Then
                objmsg.PMsgIDFromXml(60385)
                Exit Sub
            End If
            oImportDSCopy = oImportDataSet.Copy
            PAddItemByColName()
            pnlExcelPara.Visible = False
            oPanelCopy.Visible = True
            pnlExcelFile.Visible = False
            lblMsg.Text = "请选择匹配字段！"
            Return
        End If

        If oPanelCopy.Visible Then
            '选择完匹配字段以后，有更新或者增加操作
            If Not PSetGoodsColName() Then
                objmsg.PMsgIDFromXml(60386)
                Exit Sub
            End If
            ' sExcelCode is set only when the JSaveCardCode combo has a column selected, so an
            ' empty value means the key column was not mapped.
            If sExcelCode = "" Then
                objmsg.PMsgIDFromXml(60556)
                Exit Sub
            End If
            PGetSeleColumnName()
            If Not PExcelUnique() Then
                '更新的话，不用变DataSet，只要对比字段就是了，之前已经修改了列的名称与BIZPARTNER中的一致
                oImportDataSet = oImportDSCopy.Copy
                Exit Sub
            End If
            PImputDataOperate()
            Return
        End If
    End Sub

    Private Sub PImputDataOperate()
        '更新表的操作
        Dim iReturn As Integer
        Dim oSeleRows() As DataRow
        Dim i As Integer
        Dim oFormStatus As SystemShare.StatusForm = Nothing

        ' An empty import table follows the same route as a failure: a negative code that is shown
        ' through the message lookup.
        If oImportDataSet.Tables(0).Rows.Count = 0 Then
            iReturn = -60385
        Else
            Try
                oFormStatus = New SystemShare.StatusForm
                oFormStatus.Show("正在导入数据......", Nothing)
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                oImportDataSet.Tables(0).TableName = sTableName

                ' The whole target table is loaded, so the existence check runs in memory with
                ' Select. Defaults are set before any NewRow so new rows pick them up.
                oTargetDataSet = objClientData.PSelect(sTableName, "", True)
                PSetColDefaultValue()

                For i = 0 To oImportDataSet.Tables(0).Rows.Count - 1
                    ' Quotes are doubled so the filter literal stays valid. For example, the code
                    ' O'Neil becomes JSaveCardCode='O''Neil'.
                    oSeleRows = oTargetDataSet.Tables(0).Select(sCodeCopy & "='" & Replace(oImportDataSet.Tables(0).Rows(i).Item(sCodeCopy).ToString, "'", "''") & "'")
                    '不能插入重复的，如果有重复的，则不操作
                    If oSeleRows.Length = 0 Then
                        PSetRowToRow(oImportDataSet.Tables(0).Rows(i))
                        If sSaveCardCode Is Nothing Then
                            sSaveCardCode = CStr(oImportDataSet.Tables(0).Rows(i).Item("JSaveCardCode"))
                        Else
                            sSaveCardCode = sSaveCardCode & "," & oImportDataSet.Tables(0).Rows(i).Item("JSaveCardCode")
                        End If
                        iImportCount = iImportCount + 1
                    End If
                Next

                ' All appended rows go out in one call. A positive result counts as success, and
                ' anything else is passed on as a message id.
                iReturn = objClientData.PUpdateImportBasicData(oTargetDataSet, 30670)

            Catch ex As Exception
                ' Any exception during loading, mapping or saving becomes one fixed error code.
                ' The status form and cursor are restored in Finally, and the form closes whatever
                ' the result.
                iReturn = -25037
            Finally
                If oFormStatus IsNot Nothing Then
                    oFormStatus.Close()
                End If
                Cursor.Current = Cursors.Default
                Me.Close()
            End Try
        End If

        If iReturn > 0 Then
            ' The count box appears after every positive result, including when every Excel code
            ' already existed and the count is 0.
            If iImportCount > 0 Then
                objmsg.PMsgIDFromXml(60461)
            End If
            MsgBox("共导入 " & iImportCount & " 条新数据！", MsgBoxStyle.Information, "提示")
        Else
            objmsg.PMsgIDFromXml(iReturn)
        End If

    End Sub


    ''' <summary>
    ''' Builds one new target row from an import row whose columns were already renamed to combo
    ''' names, then applies the mode options to it.
    ''' </summary>
    Private Sub PSetRowToRow(ByVal oSourceRow As DataRow)
        '函数功能：填充oTargetDataSet.

        Dim ociTemp As Control
        Dim sFieldName As String
        Dim oTargetRow As DataRow
        Dim oSeleRows() As DataRow
        oTargetRow = oTargetDataSet.Tables(0).NewRow

        For Each ociTemp In oPanelCopy.Controls
            If ociTemp.GetType Is GetType(ComboBox) Then
                ' Only visible combos count. AmtType hides either the opening-amount combo or the
                ' in/out pair, so a hidden amount mapping is ignored. Index 0 means no mapping,
                ' and the column keeps the default from PSetColDefaultValue.
                If CType(ociTemp, ComboBox).Visible Then
                    Select Case CType(ociTemp, ComboBox).Name
                        Case "JCardType"
                        Case "AmtType"
                        Case Else
                            If CType(ociTemp, ComboBox).SelectedIndex > 0 Then
                                If oTargetDataSet.Tables(0).Columns.Contains(CType(ociTemp, ComboBox).Name) Then
                                    sFieldName = CType(ociTemp, ComboBox).Name
                                Else
                                    ' When the combo name is not a target column, its last
                                    ' character is dropped, so a combo named JOpenAmt2 would write
                                    ' into JOpenAmt. The source value is still read under the full
                                    ' combo name.
                                    sFieldName = Microsoft.VisualBasic.Left(CType(ociTemp, ComboBox).Name, Len(CType(ociTemp, ComboBox).Name) - 1)
                                End If

                                If IsDBNull(oSourceRow(CType(ociTemp, ComboBox).Name)) = False Then
                                    Select Case oTargetDataSet.Tables(0).Columns(sFieldName).DataType.Name
                                        Case "Decimal"
                                            ' Val parses only the leading number: "12.5元" gives
                                            ' 12.5 and plain text gives 0. Boolean columns receive
                                            ' 0 or 1 as an integer.
                                            oTargetRow(sFieldName) = CDec(Val(oSourceRow(CType(ociTemp, ComboBox).Name)))
                                        Case "Int32", "Boolean"
                                            oTargetRow(sFieldName) = CInt(Val(oSourceRow(CType(ociTemp, ComboBox).Name)))
                                        Case "String"
                                            oTargetRow(sFieldName) = Trim(oSourceRow(CType(ociTemp, ComboBox).Name))
                                        Case "DateTime"
                                            ' A date is copied only when the cell already arrived
                                            ' as DateTime, and it is written as a yyyy-MM-dd
                                            ' string without the time. A text date leaves the
                                            ' column default in place.
                                            If oSourceRow(CType(ociTemp, ComboBox).Name).GetType.ToString = "System.DateTime" Then
                                                oTargetRow(sFieldName) = Format(oSourceRow(CType(ociTemp, ComboBox).Name), "yyyy-MM-dd")
                                            End If
                                        Case "Byte[]"
                                            oTargetRow(sFieldName) = DBNull.Value
                                    End Select
                                End If
                            End If
                    End Select
                End If
            End If
        Next

        ' The row is added before the fixes below. Its code was absent from the target and unique
        ' in the sheet, so the Select that follows matches only this new row.
        oTargetDataSet.Tables(0).Rows.Add(oTargetRow)

        '更新已经插入的行
        oSeleRows = oTargetDataSet.Tables(0).Select("JSaveCardCode = '" & Replace(oTargetRow("JSaveCardCode").ToString, "'", "''") & "'")
        If oSeleRows.Length > 0 Then
            ' When no column is mapped to JEndDate, the end date is set to one year after today.
            If JEndDate.SelectedIndex < 1 Then
                oSeleRows(0)("JEndDate") = Now.Date.AddYears(1)
            End If
            ' Indexes 0 and 1 both store card type 1, and index 2 stores type 2.
            Select Case JCardType.SelectedIndex
                Case 0, 1
                    oSeleRows(0)("JCardType") = 1
                Case 2
                    oSeleRows(0)("JCardType") = 2
            End Select
            If AmtType.SelectedIndex = 1 Then
                ' In mode 1 the opening combo is hidden and JOpenAmt keeps its default of 0, so
                ' opening 0, in 500 and out 120 gives an ending amount of 380. In mode 0, JEndAmt
                ' keeps its mapped or default value.
                oSeleRows(0)("JEndAmt") = oSeleRows(0)("JOpenAmt") + oSeleRows(0)("JInAmt") - oSeleRows(0)("JOutAmt")
            End If
            If JPassword.SelectedIndex > 0 Then
                '原始的密码是需要加密的
                oSeleRows(0)("JPassword") = objClientData.PSetPw(CStr(oSeleRows(0)("JPassword")))
            End If

        End If
    End Sub

    Private Sub PAddItemByColName()
        ' 函数功能：增加各combobox选项 字段名称
        Dim ociTemp As Control
        Dim ociDe As ComboBox
        Dim ocData As DataColumn
        Dim sName As String

        ' Every mapping combo gets the same list: "无" at index 0, then the import columns in
        ' order. So an equal index on two combos means the same Excel column.
        For Each ociTemp In oPanelCopy.Controls
            If ociTemp.GetType Is GetType(ComboBox) Then
                sName = ociTemp.Name
                Select Case sName
                    ' These two combos choose the import mode rather than a column, so their items
                    ' are left alone.
                    Case "JCardType"

                    Case "AmtType"

                    Case Else
                        ociDe = CType(ociTemp, ComboBox)
                        ociDe.Items.Clear()
                        ociDe.Items.Add("无")
                        For Each ocData In oImportDataSet.Tables(0).Columns
                            ociDe.Items.Add(ocData.ColumnName)
                        Next
                        ociDe.SelectedIndex = 0
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns False when two mapping combos pick the same Excel column. As a side effect it sets
    ''' sExcelCode, which btnNext checks next.
    ''' </summary>
    Private Function PSetGoodsColName() As Boolean
        '导入的时候，只允许不同匹配字段名称存在单个字段
        Dim ociTemp As Control
        Dim oalTem As New ArrayList
        Dim i As Integer
        Dim j As Integer
        PSetGoodsColName = True

        sExcelCode = ""
        For Each ociTemp In oPanelCopy.Controls
            If ociTemp.GetType Is GetType(ComboBox) Then
                If CType(ociTemp, ComboBox).SelectedIndex > 0 Then
                    Select Case CType(ociTemp, ComboBox).Name
                        Case "JCardType"

                        Case "AmtType"

                        Case Else
                            Select Case CType(ociTemp, ComboBox).Name
                                Case "JSaveCardCode"
                                    sExcelCode = CType(ociTemp, ComboBox).Name
                            End Select
                            ' Only indexes above 0 are collected, so unmapped combos never count
                            ' as duplicates of each other.
                            oalTem.Add(CType(ociTemp, ComboBox).SelectedIndex)
                    End Select
                End If
            End If
        Next

        '当选择了不同的列名称，而焦点在最后一个控件从前一个控件获得的时候，
        '触发后一个控件的选择索引改变，后一个控件数据改变，修改了第一个控件的值
        '第一个控件的值的改变，致使最终数据跟页面显示的不同
        For i = 0 To oalTem.Count - 1
            For j = i + 1 To oalTem.Count - 1
                If oalTem(i) = oalTem(j) And oalTem(i) <> 0 Then
                    PSetGoodsColName = False
                    Exit For
                End If
            Next
        Next
    End Function

    ''' <summary>
    ''' Each key must be non-null, non-blank and appear exactly once. One Select per row scans the
    ''' whole table each time. Any exception, such as a missing column, gives a generic message and
    ''' False. True comes from the initial assignment.
    ''' </summary>
    Private Function PExcelUnique() As Boolean
        '操作要导入记录是否重复,非空
        PExcelUnique = True
        Dim i As Integer
        Dim oTem As Object
        Try
            For i = 0 To oImportDataSet.Tables(0).Rows.Count - 1
                oTem = CObj(oImportDataSet.Tables(0).Rows(i).Item(sExcelCode))
                If oTem Is DBNull.Value Then
                    objmsg.PMsgIDFromXml(60462)
                    Return False
                ElseIf Trim(CStr(oTem)) = "" Then
                    objmsg.PMsgIDFromXml(60462)
                    Return False
                Else
                    Dim oDataRows() As DataRow = oImportDataSet.Tables(0).Select(sExcelCode & "='" & Replace(CStr(oTem), "'", "''") & "'")
                    If oDataRows.Length > 1 Then
                        MsgBox("编码[" & oTem & "]重复,请检查!", MsgBoxStyle.Information, "提示")
                        Return False
                    End If
                End If
            Next
        Catch ex As Exception
            objmsg.PMsgIDFromXml(60463)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' An Excel column named, say, "卡号" and picked in the JSaveCardCode combo is renamed to
    ''' JSaveCardCode, so PSetRowToRow can read each source value by combo name.
    ''' </summary>
    Private Sub PGetSeleColumnName()
        '函数功能：将选择的匹配列名称，修改至OldDataSet.Tables(0).ColumnName，以便替换目标
        Dim ociTemp As Control
        Dim ociDe As ComboBox

        For Each ociTemp In oPanelCopy.Controls
            If ociTemp.GetType Is GetType(ComboBox) Then
                ociDe = CType(ociTemp, ComboBox)
                If ociDe.SelectedIndex > 0 Then
                    ' The Contains check skips selections whose text is not an import column
                    ' header.
                    If oImportDataSet.Tables(0).Columns.Contains(ociDe.Text) Then
                        oImportDataSet.Tables(0).Columns(ociDe.Text).ColumnName = ociDe.Name
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' JID gets no default. The DateTime default Now is taken once here, so every row appended in
    ''' one import shares the same timestamp.
    ''' </summary>
    Private Sub PSetColDefaultValue()
        '函数功能：设置DataColumn的默认值
        Dim ocData As DataColumn
        For Each ocData In oTargetDataSet.Tables(0).Columns
            If ocData.ColumnName <> "JID" Then
                Select Case ocData.DataType.Name
                    Case "Decimal", "Int32", "Boolean"
                        ocData.DefaultValue = 0
                    Case "String"
                        ocData.DefaultValue = ""
                    Case "DateTime"
                        ocData.DefaultValue = Now
                    Case "Byte[]"
                        ocData.DefaultValue = DBNull.Value
                End Select
            End If
        Next
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Mode 0 imports only the opening amount, and mode 1 imports the in and out amounts.
    ''' PSetRowToRow skips hidden combos, so switching the mode also switches which amount columns
    ''' are read, even though each hidden combo keeps its selection.
    ''' </summary>
    Private Sub AmtType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AmtType.SelectedIndexChanged
        Select Case AmtType.SelectedIndex
            Case 0
                lblJOpenAmt.Visible = True
                JOpenAmt.Visible = True
                lblJInAmt.Visible = False
                JInAmt.Visible = False
                lblJOutAmt.Visible = False
                JOutAmt.Visible = False
            Case 1
                lblJInAmt.Visible = True
                JInAmt.Visible = True
                lblJOutAmt.Visible = True
                JOutAmt.Visible = True
                lblJOpenAmt.Visible = False
                JOpenAmt.Visible = False

        End Select
    End Sub
End Class
