''' <summary>
''' 单据/报表 iBillOrReportJID 的打印格式设置：表体位置（TBodyLocation）、表体栏目（TBodyCol）、
''' 页头页尾（TopBottom），即打印预览读取的三张表。“保存”写回数据库并关闭。
''' </summary>
Public Class TSParameterSetupForm
    Inherits SystemShare.ImeForm

    Public iBillOrReportJID As Integer    '单据或报表的ID
    ''' <summary>
    ''' Table names and tab captions match by index with oParaDS; index 0, the body-location table,
    ''' is the only one loaded unsorted and seeded with a row when empty.
    ''' </summary>
    Private ReadOnly sTables() As String = {"TBodyLocation", "TBodyCol", "TopBottom"}
    Private ReadOnly sTabText() As String = {"表体位置", "表体栏目", "页头页尾"}
    ''' <summary>
    ''' A slot stays Nothing when its select returns no data set; both loading and saving skip such
    ''' slots.
    ''' </summary>
    Private oParaDS(2) As DataSet
    Private tabPara As New TabControl
    Private WithEvents btnPSave As New Button With {.Text = "保存(&S)"}
    Private WithEvents btnPCancel As New Button With {.Text = "取消(&C)"}

    Public Sub New()
        Text = "打印设置"
        Size = New Size(720, 480)
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        tabPara.Dock = DockStyle.Fill
        Dim pnlBottom As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        pnlBottom.Controls.AddRange(New Control() {btnPCancel, btnPSave})
        Controls.Add(tabPara) : Controls.Add(pnlBottom)
        CancelButton = btnPCancel
    End Sub

    Private Sub TSParameterSetupForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For i As Integer = 0 To 2
            Dim sOrder As String = If(i = 0, "", " order by JNameNumber")
            ' The filter is built by joining the integer ID into the where clause, so all three
            ' tables are read for the same bill or report.
            oParaDS(i) = UISupportForm.objClientData.PSelect(sTables(i), " where JFunctionID = " & iBillOrReportJID & sOrder, True)
            If oParaDS(i) Is Nothing Then Continue For
            Dim oDT As DataTable = oParaDS(i).Tables(0)
            oDT.TableName = sTables(i)
            If i = 0 AndAlso oDT.Rows.Count = 0 Then    '没有表体位置时新增一行
                Dim oRow As DataRow = oDT.NewRow
                ' The new row gets neutral defaults so the grid can show and save it: "" for
                ' strings, False for booleans, a zero of the column's own type for other value
                ' types; columns of any other type stay DBNull.
                For Each oCol As DataColumn In oDT.Columns
                    ' Key columns are left unset so the database assigns them.
                    If oCol.AutoIncrement Or oCol.ColumnName = "JID" Then Continue For
                    If oCol.DataType Is GetType(String) Then
                        oRow(oCol) = ""
                    ElseIf oCol.DataType Is GetType(Boolean) Then
                        oRow(oCol) = False
                    ElseIf oCol.DataType.IsValueType Then
                        ' Convert.ChangeType turns the Integer 0 into the column type, e.g. a
                        ' Decimal column receives 0D.
                        oRow(oCol) = Convert.ChangeType(0, oCol.DataType)
                    End If
                Next
                ' Set after the loop so it replaces the zero the loop wrote and ties the row to
                ' this bill or report.
                oRow("JFunctionID") = iBillOrReportJID
                oDT.Rows.Add(oRow)
            End If
            Dim dgvPara As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, _
                                                  .RowHeadersVisible = False, .DataSource = oDT}
            ' Headers are set on DataBindingComplete because the grid generates its columns from
            ' the bound table only when binding finishes.
            AddHandler dgvPara.DataBindingComplete, AddressOf PSetGridCol
            Dim tpgPara As New TabPage(sTabText(i))
            tpgPara.Controls.Add(dgvPara)
            tabPara.TabPages.Add(tpgPara)
        Next
    End Sub

    ''' <summary>列标题；ID 列隐藏，字段名只读。</summary>
    Private Sub PSetGridCol(ByVal sender As Object, ByVal e As DataGridViewBindingCompleteEventArgs)
        For Each oCol As DataGridViewColumn In CType(sender, DataGridView).Columns
            Select Case oCol.DataPropertyName
                Case "JID", "JFunctionID" : oCol.Visible = False
                Case "JFieldName" : oCol.HeaderText = "字段" : oCol.ReadOnly = True
                Case "JSystemName" : oCol.HeaderText = "系统名称" : oCol.ReadOnly = True
                Case "JCustomName" : oCol.HeaderText = "打印名称"
                Case "JIsPrint" : oCol.HeaderText = "打印"
                Case "JNameNumber" : oCol.HeaderText = "顺序"
                Case "JColumnWidth" : oCol.HeaderText = "列宽"
                Case "JTextAlignID" : oCol.HeaderText = "对齐(0左1中2右)"
                Case "JxLocation", "JxBodyLocation" : oCol.HeaderText = "横向位置(mm)"
                Case "JyLocation", "JyBodyLocation" : oCol.HeaderText = "纵向位置(mm)"
                Case "JIsMove" : oCol.HeaderText = "随表体移动"
                Case "JRowHeight" : oCol.HeaderText = "行高(mm)"
                Case "JRows" : oCol.HeaderText = "每页行数"
                Case "JPrintEmptyRow" : oCol.HeaderText = "打印空行"
                Case "JPrintRectangle" : oCol.HeaderText = "打印表格线"
                Case "JFormatID" : oCol.HeaderText = "格式号"
            End Select
        Next
    End Sub

    Private Sub btnPSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPSave.Click
        ' Validate commits the value still being edited in the focused cell to its table, so
        ' HasChanges below sees it.
        Validate()
        For Each oDS As DataSet In oParaDS
            If oDS Is Nothing OrElse Not oDS.HasChanges Then Continue For
            ' A failed update returns at once and leaves the form open; tables updated earlier in
            ' the loop keep their changes.
            If Not UISupportForm.objClientData.PUpdateNotChk(oDS, 0, 0) Then Return
        Next
        ' Reached only when every changed table was written.
        SystemShare.MsgShow.PMsgIDFromXml(60020)
        Close()
    End Sub

    Private Sub btnPCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPCancel.Click
        Close()
    End Sub
End Class
