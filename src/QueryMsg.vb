Imports ClientDataManage

''' <summary>
''' 消息记录：当前操作员收到和发出的消息（TInformText），按发送日期段查询，可按内容、发送人筛选。
''' </summary>
Public Class QueryMsg
    Inherits SystemShare.ImeForm

    ''' <summary>
    ''' The start of the date range defaults to 30 days before today, set in the constructor. The
    ''' end picker keeps its default value of today.
    ''' </summary>
    Private dtpDate1 As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 110}
    Private dtpDate2 As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 110}
    Private WithEvents txtFind As New TextBox With {.Width = 150}
    Private WithEvents btnQuery As New Button With {.Text = "查询(&Q)"}
    Private dgvMsg As New DataGridView
    ''' <summary>
    ''' This view stays Nothing until PQuery succeeds, and PFilter returns early until then.
    ''' </summary>
    Private oMsgDV As DataView

    Public Sub New()
        Text = "消息记录"
        Size = New Size(680, 460)
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        dtpDate1.Value = Today.AddDays(-30)
        Dim pnlTop As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        pnlTop.Controls.AddRange(New Control() {New Label With {.Text = "日期：", .AutoSize = True}, dtpDate1, _
            New Label With {.Text = "至", .AutoSize = True}, dtpDate2, New Label With {.Text = "内容：", .AutoSize = True}, txtFind, btnQuery})
        With dgvMsg
            .Dock = DockStyle.Fill : .ReadOnly = True : .AllowUserToAddRows = False : .RowHeadersVisible = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        End With
        ' The Fill grid is added before the Top panel so that docking gives the panel its strip
        ' first and the grid fills the remaining space.
        Controls.Add(dgvMsg) : Controls.Add(pnlTop)
        ' Pressing Enter anywhere on the form runs the query.
        AcceptButton = btnQuery
    End Sub

    Private Sub QueryMsg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PQuery()
    End Sub

    ''' <summary>居中于比它小的窗口时，Mono 让它伸出屏幕外：移回屏幕内。</summary>
    Private Sub QueryMsg_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim r As Rectangle = Screen.FromControl(Me).WorkingArea
        ' Clamps the window inside the screen's working area. For example, with an area 1920 wide
        ' and a window width of 680, a Left of 1500 becomes min(1500, 1240) = 1240.
        Location = New Point(Math.Max(r.Left, Math.Min(Left, r.Right - Width)), Math.Max(r.Top, Math.Min(Top, r.Bottom - Height)))
    End Sub

    Private Sub btnQuery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        PQuery()
    End Sub

    Private Sub PQuery()
        Dim sSql As String = "select t.JSenderDate, s.JUserName as JSenderName, r.JUserName as JReceiverName, t.JText" & _
            " from TInformText t left join TUser s on s.JID = t.JSenderID left join TUser r on r.JID = t.JUserID" & _
            " where (t.JUserID = " & ClientPara.iUserID & " or t.JSenderID = " & ClientPara.iUserID & ")" & _
            " and t.JSenderDate >= '" & dtpDate1.Value.ToString("yyyy-MM-dd") & "' and t.JSenderDate < '" & dtpDate2.Value.AddDays(1).ToString("yyyy-MM-dd") & "'" & _
            " order by t.JSenderDate desc"
        Dim oDS As DataSet = UISupportForm.objClientData.PRunSelectCmd(sSql, True)
        ' On an empty or failed result the grid keeps its previous rows.
        If oDS Is Nothing OrElse oDS.Tables.Count = 0 Then Return
        oMsgDV = New DataView(oDS.Tables(0))
        dgvMsg.DataSource = oMsgDV
        Dim sCaption() As String = {"发送时间", "发送人", "接收人", "内容"}
        ' Only as many captions are applied as there are columns.
        For i As Integer = 0 To Math.Min(sCaption.Length, dgvMsg.Columns.Count) - 1
            dgvMsg.Columns(i).HeaderText = sCaption(i)
        Next
        dgvMsg.Columns(0).DefaultCellStyle.Format = "yyyy-MM-dd HH:mm:ss"
        ' Against the default fill weight of 100, the content column gets three times the width of
        ' the others.
        dgvMsg.Columns(3).FillWeight = 300
        ' Reapplies the current search text to the freshly loaded view.
        PFilter()
    End Sub

    Private Sub txtFind_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged
        PFilter()
    End Sub

    Private Sub PFilter()
        If oMsgDV Is Nothing Then Return
        ' Single quotes are doubled, and [, * and % are bracketed so that LIKE treats them
        ' literally. For example, 50% becomes 50[%].
        Dim sText As String = Trim(txtFind.Text).Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
        ' Empty text clears the filter. Otherwise a row matches when the text appears anywhere in
        ' the content or the sender's name.
        oMsgDV.RowFilter = If(sText = "", "", "JText like '%" & sText & "%' or JSenderName like '%" & sText & "%'")
    End Sub
End Class
