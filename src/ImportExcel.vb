''' <summary>
''' 从 Excel 导入：选文件、工作表和工作区域（如 A1:J500），把 Excel 的列匹配到字段，
''' “导入”后 oGoodDataSet 的表只含匹配的字段（列名为字段名，值为文本，编码为空的行略去），
''' sFindColsName 为这些字段名，bSubmit = True。iDressCode = 1 时导入服装条码（货品、辅助属性、条码）。
''' </summary>
Public Class ImportExcel
    Inherits SystemShare.ImeForm

    Public iFunctionID As Integer
    ''' <summary>
    ''' iDressCode must be set before the form loads, because Load, PFieldList and PKeyFields read
    ''' it to choose the field list.
    ''' </summary>
    Public iDressCode As Integer            '1 导入服装条码
    Public bSubmit As Boolean               '点了“导入”
    ''' <summary>
    ''' Only btnPOK_Click fills this, with one table of string columns named after the matched
    ''' fields.
    ''' </summary>
    Public oGoodDataSet As DataSet          '导入的资料
    Public sFindColsName() As String        '导入资料中的字段
    Public bQtyAdd As Boolean               '相同货品数量累加
    Public bIsCover As Boolean              '覆盖表体中已有的货品
    Public bDeftJunit As Boolean            '按默认单位导入
    Public bAutoAddGoods As Boolean         '自动增加没有的货品
    ''' <summary>
    ''' This comes from the selected index of cmbCodeType, raised to at least 0. Outside dress mode
    ''' the combo has no items, its index is -1, and the value becomes 0.
    ''' </summary>
    Public icodeType As Integer             '服装条码使用的辅助属性：0 无 1 属性1 2 属性2 3 两者

    Private oExcelOperate As New SystemShare.ExcelOperate
    Private oExcelDS As DataSet
    Private txtFile As New TextBox With {.Width = 330}
    Private WithEvents btnBrowse As New Button With {.Text = "...", .Width = 30}
    Private cmbSheet As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 120}
    Private txtRange As New TextBox With {.Text = "A1:J500", .Width = 90}
    Private WithEvents btnRead As New Button With {.Text = "读取(&R)"}
    Private tlpField As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoScroll = True}
    Private pnlOption As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 52}
    ''' <summary>
    ''' chkOption stays Nothing in dress mode and for ImportUFAcc. In those cases btnPOK_Click
    ''' leaves the four option flags as they were.
    ''' </summary>
    Private chkOption() As CheckBox
    Private cmbCodeType As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 150}
    Private WithEvents btnPOK As New Button With {.Text = "导入(&O)"}
    Private WithEvents btnPCancel As New Button With {.Text = "取消(&C)"}
    ''' <summary>
    ''' There is one combo per PFieldList row, in the same order, so cmbField(i) matches field row
    ''' i.
    ''' </summary>
    Private cmbField() As ComboBox

    Public Sub New()
        Text = "从Excel导入"
        Size = New Size(560, 480)
        StartPosition = FormStartPosition.CenterParent
        Dim pnlFile As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 64}
        pnlFile.Controls.AddRange(New Control() {New Label With {.Text = "Excel文件：", .AutoSize = True}, txtFile, btnBrowse, _
            New Label With {.Text = "工作表：", .AutoSize = True}, cmbSheet, New Label With {.Text = "工作区域：", .AutoSize = True}, txtRange, btnRead})
        pnlFile.SetFlowBreak(btnBrowse, True)
        Dim pnlBottom As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        pnlBottom.Controls.AddRange(New Control() {btnPCancel, btnPOK})
        ' tlpField is added first, so the Fill panel docks last and takes the space left after the
        ' top and bottom panels.
        Controls.Add(tlpField) : Controls.Add(pnlOption) : Controls.Add(pnlFile) : Controls.Add(pnlBottom)
        CancelButton = btnPCancel
        ' Import stays disabled until btnRead_Click has read a non-empty range.
        btnPOK.Enabled = False
    End Sub

    ''' <summary>可匹配的字段：字段名、显示名。</summary>
    Protected Overridable Function PFieldList() As String(,)
        If iDressCode = 1 Then
            Return {{"JGoodsCode", "货品编码"}, {"JAuxAttCode1", "辅助属性1编码"}, {"JAuxAttCode2", "辅助属性2编码"}, {"JAuxCode", "服装条码"}}
        End If
        Return {{"JGoodsCode", "货品编码"}, {"JBarCode", "条码"}, {"JGoodsName", "货品名称"}, {"JGridQty", "数量"}, {"JGridPrice", "单价"}, _
                {"JAuxAttCode1", "辅助属性1编码"}, {"JAuxAttCode2", "辅助属性2编码"}, {"JProductCode", "序列号"}, {"JMemo", "备注"}}
    End Function

    ''' <summary>必须匹配的字段；任一组中至少一个（“A|B” 为 A 或 B）。</summary>
    Protected Overridable Function PKeyFields() As String()
        If iDressCode = 1 Then Return {"JGoodsCode", "JAuxCode"}
        Return {"JGoodsCode|JBarCode"}
    End Function

    ''' <summary>导入前对 oGoodDataSet 的检查；False 时不导入。</summary>
    Protected Overridable Function PCheckData() As Boolean
        Return True
    End Function

    Private Sub ImportExcel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sFields(,) As String = PFieldList()
        ReDim cmbField(sFields.GetLength(0) - 1)
        tlpField.RowCount = cmbField.Length + 1         '末行空着，占去余下的高度
        For i As Integer = 0 To cmbField.Length - 1
            tlpField.Controls.Add(New Label With {.Text = sFields(i, 1) & "：", .AutoSize = True, .Anchor = AnchorStyles.Right}, 0, i)
            cmbField(i) = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 200}
            tlpField.Controls.Add(cmbField(i), 1, i)
        Next
        If iDressCode = 1 Then
            cmbCodeType.Items.AddRange(New String() {"0 不用辅助属性", "1 用辅助属性1", "2 用辅助属性2", "3 用辅助属性1和2"})
            ' Index 3 is the default, which uses both auxiliary attributes.
            cmbCodeType.SelectedIndex = 3
            pnlOption.Controls.AddRange(New Control() {New Label With {.Text = "辅助属性：", .AutoSize = True}, cmbCodeType})
        ElseIf TypeOf Me Is ImportUFAcc Then
            pnlOption.Visible = False
        Else
            ' Of the four options, only the third (default unit) starts checked.
            chkOption = {New CheckBox With {.Text = "相同货品数量累加", .AutoSize = True}, New CheckBox With {.Text = "覆盖已有的货品", .AutoSize = True}, _
                         New CheckBox With {.Text = "按默认单位导入", .AutoSize = True, .Checked = True}, New CheckBox With {.Text = "自动增加没有的货品", .AutoSize = True}}
            pnlOption.Controls.AddRange(chkOption)
        End If
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Using ofdExcel As New OpenFileDialog With {.Filter = "Excel files (*.xls;*.xlsx)|*.xls;*.xlsx"}
            ' Cancelling the dialog returns before the sheet list is touched.
            If ofdExcel.ShowDialog <> DialogResult.OK Then Return
            txtFile.Text = ofdExcel.FileName
        End Using
        Dim sSheets() As String = oExcelOperate.PGetWholeSheetName(txtFile.Text)
        ' The list is cleared before the check, so a file with no sheets leaves nothing to select,
        ' and btnRead_Click then stops at 60060.
        cmbSheet.Items.Clear()
        If sSheets Is Nothing OrElse sSheets.Length = 0 Then
            SystemShare.MsgShow.PMsgIDFromXml(60381)
            Return
        End If
        cmbSheet.Items.AddRange(sSheets)
        cmbSheet.SelectedIndex = 0
    End Sub

    ''' <summary>读取工作区域，把 Excel 列放入各字段的下拉框，列名与字段名或显示名相同的自动匹配。</summary>
    Private Sub btnRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRead.Click
        If Trim(txtFile.Text) = "" Or cmbSheet.SelectedItem Is Nothing Then
            SystemShare.MsgShow.PMsgIDFromXml(60060)
            Return
        End If
        If Trim(txtRange.Text) = "" Then
            SystemShare.MsgShow.PMsgIDFromXml(60382)
            Return
        End If
        ' A full-width colon in the range is turned into an ASCII one, so "A1：J500" becomes
        ' "A1:J500".
        oExcelDS = oExcelOperate.PImportDataFromExcel(cmbSheet.SelectedItem.ToString, Replace(Trim(txtRange.Text), "：", ":"), Trim(txtFile.Text))
        If oExcelDS Is Nothing Then
            SystemShare.MsgShow.PMsgIDFromXml(60384)
            Return
        End If
        If oExcelDS.Tables(0).Rows.Count = 0 Then
            SystemShare.MsgShow.PMsgIDFromXml(60385)
            Return
        End If
        Dim sFields(,) As String = PFieldList()
        For i As Integer = 0 To cmbField.Length - 1
            cmbField(i).Items.Clear()
            ' The empty first item stands for "not matched" and is what index 0 selects.
            cmbField(i).Items.Add("")
            For Each oCol As DataColumn In oExcelDS.Tables(0).Columns
                cmbField(i).Items.Add(oCol.ColumnName)
            Next
            ' A field is matched by its field name first, then by its display name. For example,
            ' an Excel column headed 货品编码 matches JGoodsCode. If neither is found, Math.Max turns
            ' -1 into 0, the blank item.
            Dim iFound As Integer = cmbField(i).Items.IndexOf(sFields(i, 0))
            If iFound < 0 Then iFound = cmbField(i).Items.IndexOf(sFields(i, 1))
            cmbField(i).SelectedIndex = Math.Max(iFound, 0)
        Next
        ' Reading again refills every combo and redoes the automatic matching.
        btnPOK.Enabled = True
    End Sub

    Private Sub btnPOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPOK.Click
        Dim sFields(,) As String = PFieldList()
        Dim sNames As New List(Of String), sCols As New List(Of String)
        For i As Integer = 0 To cmbField.Length - 1
            Dim sCol As String = CStr(cmbField(i).SelectedItem)
            ' Blank picks are skipped. sCols and sNames are kept in step, so item i of one belongs
            ' with item i of the other.
            If sCol = "" Then Continue For
            If sCols.Contains(sCol) Then    '不同的字段不能匹配同一列
                SystemShare.MsgShow.PMsgIDFromXml(60386)
                Return
            End If
            sCols.Add(sCol) : sNames.Add(sFields(i, 0))
        Next
        For Each sKey As String In PKeyFields()
            ' Each key group needs at least one matched field. The default group needs JGoodsCode
            ' or JBarCode. Dress mode needs both JGoodsCode and JAuxCode, as two separate groups.
            If Not sKey.Split("|"c).Any(Function(s) sNames.Contains(s)) Then
                SystemShare.MsgShow.PMsgIDFromXml(60462)
                Return
            End If
        Next
        Dim oTable As New DataTable(oExcelDS.Tables(0).TableName)
        For Each sName As String In sNames
            oTable.Columns.Add(sName, GetType(String))
        Next
        ' For each group, the first matched alternative is the column checked for emptiness. If
        ' both JGoodsCode and JBarCode are matched, only JGoodsCode is checked.
        Dim sKeyCols() As String = PKeyFields().Select(Function(k) k.Split("|"c).First(Function(s) sNames.Contains(s))).ToArray
        For Each oExcelRow As DataRow In oExcelDS.Tables(0).Rows
            Dim oRow As DataRow = oTable.NewRow
            For i As Integer = 0 To sNames.Count - 1
                ' DBNull cells become "", and every value is trimmed text.
                oRow(i) = Trim(If(IsDBNull(oExcelRow(sCols(i))), "", oExcelRow(sCols(i)).ToString))
            Next
            ' A row is kept only when all of its key columns are non-empty.
            If sKeyCols.All(Function(s) CStr(oRow(s)) <> "") Then oTable.Rows.Add(oRow)
        Next
        If oTable.Rows.Count = 0 Then
            SystemShare.MsgShow.PMsgIDFromXml(60385)
            Return
        End If
        oGoodDataSet = New DataSet
        oGoodDataSet.Tables.Add(oTable)
        sFindColsName = sNames.ToArray
        ' If PCheckData fails, the form stays open with oGoodDataSet already set and bSubmit
        ' unchanged.
        If Not PCheckData() Then Return
        If chkOption IsNot Nothing Then
            bQtyAdd = chkOption(0).Checked : bIsCover = chkOption(1).Checked
            bDeftJunit = chkOption(2).Checked : bAutoAddGoods = chkOption(3).Checked
        End If
        icodeType = Math.Max(cmbCodeType.SelectedIndex, 0)
        bSubmit = True
        Close()
    End Sub

    Private Sub btnPCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPCancel.Click
        bSubmit = False
        Close()
    End Sub
End Class
