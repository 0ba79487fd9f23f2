Imports ClientDataManage

''' <summary>
''' A code box: the code typed in is looked up in uTableName (uCodeField, or else uNameField, under
''' uAppendCondition) and uValue holds the JID of the row found, 0 for none. uButton adds a button that
''' lists the rows (uFieldsColName under the captions uFieldsColCaption) to pick from. WatermarkText
''' shows while the box is empty. Like the library's other classes it makes its own ClientData.
''' </summary>
Public Class uscTextBox
    Inherits TextBox

    ''' <summary>
    ''' Set by the form that owns the box. PLookUp returns 0 without a query while uTableName or
    ''' uCodeField is empty. An empty uNameField is dropped from the field list and skipped in the
    ''' lookup.
    ''' </summary>
    Public uTableName As String = ""
    Public uCodeField As String = ""
    Public uNameField As String = ""
    ''' <summary>
    ''' Comma-separated column names, trimmed. In PGetRows they add columns to the query. In the
    ''' picker they choose the visible grid columns and are paired by position with the names in
    ''' uFieldsColCaption.
    ''' </summary>
    Public uFieldsColName As String = ""
    Public uFieldsColCaption As String = ""
    ''' <summary>
    ''' Goes into the query after " WHERE " exactly as written, so it must be a complete SQL
    ''' condition.
    ''' </summary>
    Public uAppendCondition As String = ""
    Public IsPass As Boolean
    Public NotForField As Boolean
    ''' <summary>
    ''' lValue is valid only for the text saved in sLookedUp. The uValue getter compares the two to
    ''' decide whether a new lookup is needed.
    ''' </summary>
    Private lValue As Long
    Private sLookedUp As String = ""
    ''' <summary>
    ''' This exists only while uButton is True. Because it is WithEvents, the Handles clause on
    ''' btnList_Click follows each new button assigned here.
    ''' </summary>
    Private WithEvents btnList As Button
    Private WithEvents lblWatermark As New Label With {.AutoSize = False, .Dock = DockStyle.Fill, .ForeColor = Color.Gray, .BackColor = Color.Transparent}

    Public Sub New()
        ' The watermark label fills the box and starts hidden. Only PShowWatermark makes it
        ' visible.
        Controls.Add(lblWatermark)
        lblWatermark.Visible = False
    End Sub

    ''' <summary>The JID of the row whose code (or name) is in the box, looked up when the text has changed.</summary>
    Public Property uValue() As Long
        Get
            ' The lookup runs when the value is read, not on each keystroke. Each read after an
            ' edit costs one PGetRows query.
            If Text <> sLookedUp Then PLookUp()
            Return lValue
        End Get
        Set(ByVal value As Long)
            lValue = value
            ' Recording the current text makes a value set from code hold until the text changes.
            ' For this reason btnList_Click sets Text before uValue; in the other order the next
            ' read would look the text up again.
            sLookedUp = Text
        End Set
    End Property

    Public Property uButton() As Boolean
        Get
            Return btnList IsNot Nothing
        End Get
        Set(ByVal value As Boolean)
            ' Setting the current state again does nothing, so a second True never adds a second
            ' button.
            If value = uButton Then Return
            If value Then
                ' The button is docked right inside the box. TabStop False lets Tab skip it.
                btnList = New Button With {.Text = "...", .Dock = DockStyle.Right, .Width = 18, .Cursor = Cursors.Default, .TabStop = False}
                Controls.Add(btnList)
            Else
                Controls.Remove(btnList)
                btnList = Nothing
            End If
        End Set
    End Property

    Public Property WatermarkText() As String
        Get
            Return lblWatermark.Text
        End Get
        Set(ByVal value As String)
            lblWatermark.Text = value
            PShowWatermark()
        End Set
    End Property

    Public Property WatermarkColor() As Color
        Get
            Return lblWatermark.ForeColor
        End Get
        Set(ByVal value As Color)
            ' Color.Empty falls back to gray, so the watermark never gets an empty colour.
            lblWatermark.ForeColor = If(value.IsEmpty, Color.Gray, value)
        End Set
    End Property

    ''' <summary>The rows of uTableName under uAppendCondition, with JID, the code, the name and uFieldsColName.</summary>
    Private Function PGetRows() As DataTable
        Dim sFields As New List(Of String)({"JID", uCodeField, uNameField})
        For Each s As String In uFieldsColName.Split(","c)
            ' Names already present are skipped whatever their case, so the code column is never
            ' queried twice.
            If s.Trim <> "" AndAlso Not sFields.Contains(s.Trim, StringComparer.OrdinalIgnoreCase) Then sFields.Add(s.Trim)
        Next
        sFields.RemoveAll(Function(s) s = "")
        Dim objClientData As New ClientData
        ' A new ClientData serves each query. Only the first table of the result is used.
        Return objClientData.PSelectByFields(uTableName, String.Join(", ", sFields), If(uAppendCondition = "", "", " WHERE " & uAppendCondition), True).Tables(0)
    End Function

    Private Sub PLookUp()
        ' The text is recorded before the early return. An empty box or an unset table then reads
        ' 0 without running a query each time.
        sLookedUp = Text
        lValue = 0
        If Text.Trim = "" OrElse uTableName = "" OrElse uCodeField = "" Then Return
        ' One query, then the matching is done in memory. The code column is tried first and the
        ' name only when no code matches. The typed text is trimmed and case is ignored, so "a01"
        ' finds "A01". The first matching row wins.
        Dim oRows = PGetRows().Rows.Cast(Of DataRow)()
        For Each sField As String In {uCodeField, uNameField}
            If sField = "" Then Continue For
            Dim oRow As DataRow = oRows.FirstOrDefault(Function(r) String.Equals(r(sField).ToString, Text.Trim, StringComparison.OrdinalIgnoreCase))
            If oRow IsNot Nothing Then
                lValue = CLng(oRow("JID"))
                Return
            End If
        Next
    End Sub

    Private Sub btnList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnList.Click
        ' The rows are queried again on each click, so the list shows the table as it is now.
        Dim oTable As DataTable = PGetRows()
        ' Captions pair with names by position: the third name gets the third caption. Missing
        ' captions leave the column's own header.
        Dim sNames() As String = uFieldsColName.Split(","c), sCaptions() As String = uFieldsColCaption.Split(","c)
        Dim dgv As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .DataSource = oTable}
        Dim frm As New Form With {.Text = uFieldsColCaption, .Size = New Size(420, 320), .StartPosition = FormStartPosition.CenterParent}
        frm.Controls.Add(dgv)
        AddHandler dgv.DataBindingComplete, Sub()
                                                ' This runs after binding, when the columns exist.
                                                ' Only the columns named in uFieldsColName stay
                                                ' visible, and JID is hidden even when listed.
                                                For Each c As DataGridViewColumn In dgv.Columns
                                                    Dim i As Integer = Array.FindIndex(sNames, Function(s) s.Trim.Equals(c.Name, StringComparison.OrdinalIgnoreCase))
                                                    c.Visible = i >= 0 AndAlso c.Name <> "JID"
                                                    If i >= 0 AndAlso i < sCaptions.Length Then c.HeaderText = sCaptions(i).Trim
                                                Next
                                            End Sub
        ' Setting DialogResult closes the modal form. A double-click and Enter both accept the
        ' current row.
        AddHandler dgv.CellDoubleClick, Sub() frm.DialogResult = DialogResult.OK
        AddHandler dgv.KeyDown, Sub(o, k) If k.KeyCode = Keys.Enter Then frm.DialogResult = DialogResult.OK
        ' The picked row is taken only on OK and only when the grid has a current row. Any other
        ' close leaves the text and value as they were.
        If frm.ShowDialog(FindForm()) = DialogResult.OK AndAlso dgv.CurrentRow IsNot Nothing Then
            Dim oRow As DataRow = CType(dgv.CurrentRow.DataBoundItem, DataRowView).Row
            Text = oRow(uCodeField).ToString
            uValue = CLng(oRow("JID"))
        End If
        ' Disposing the form also disposes the grid inside it.
        frm.Dispose()
    End Sub

    Private Sub PShowWatermark()
        ' The watermark shows only while the box is empty, unfocused and has watermark text. Focus
        ' or typing hides it.
        lblWatermark.Visible = Text = "" AndAlso Not Focused AndAlso Not String.IsNullOrEmpty(lblWatermark.Text)
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        PShowWatermark()
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        MyBase.OnGotFocus(e)
        PShowWatermark()
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        MyBase.OnLostFocus(e)
        PShowWatermark()
    End Sub

    ''' <summary>
    ''' The label covers the box, so clicks land on it. Moving focus to the box lets OnGotFocus hide
    ''' the label.
    ''' </summary>
    Private Sub lblWatermark_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblWatermark.Click
        Focus()
    End Sub
End Class
