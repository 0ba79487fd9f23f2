''' <summary>
''' The system layer's row, string and control helpers. All are Shared: callers reach them through
''' the type name, through an imported class, or through a SystemLogic variable.
''' </summary>
Public Class SystemLogic

    ''' <summary>Adds a new blank row (see PClearRows) to the first table of oDS and returns it.</summary>
    Public Shared Function PInsertRows(ByVal oDS As DataSet) As DataRow
        Dim oRow As DataRow = oDS.Tables(0).NewRow
        PClearRows(oRow, 0)
        oDS.Tables(0).Rows.Add(oRow)
        Return oRow
    End Function

    ''' <summary>
    ''' Blanks every column of oRow but the key (JID) and computed ones: 0 for numbers, "" for text,
    ''' False, and now for dates. With iFunctionID other than 0 the row's JBillType takes it.
    ''' </summary>
    Public Shared Sub PClearRows(ByVal oRow As DataRow, ByVal iFunctionID As Integer)
        For Each oCol As DataColumn In oRow.Table.Columns
            If oCol.ColumnName.ToUpper = "JID" Or oCol.AutoIncrement Or oCol.ReadOnly Or oCol.Expression <> "" Then Continue For
            Select Case Type.GetTypeCode(oCol.DataType)
                Case TypeCode.String : oRow(oCol) = ""
                Case TypeCode.Boolean : oRow(oCol) = False
                Case TypeCode.DateTime : oRow(oCol) = Now
                Case TypeCode.SByte To TypeCode.Decimal : oRow(oCol) = 0
                Case Else : oRow(oCol) = DBNull.Value
            End Select
        Next
        If iFunctionID <> 0 AndAlso oRow.Table.Columns.Contains("JBillType") Then oRow("JBillType") = iFunctionID
    End Sub

    ''' <summary>
    ''' Marks the rows deleted and takes them out of their table for good, so views and grids drop
    ''' them and no later update of that table deletes anything in the database.
    ''' </summary>
    Public Shared Sub PSetArrayRowToDel(ByVal oRows() As DataRow)
        If oRows Is Nothing Then Return
        For Each oRow As DataRow In oRows
            oRow.Table.Rows.Remove(oRow)
        Next
    End Sub

    ''' <summary>Version 5 (batch-managed goods): copies the batch, dates and shelf life of the goods into the bill row.</summary>
    Public Shared Sub PRowValueToBatchCode(ByVal iVer As Integer, ByVal oTagRow As DataRow, ByVal oSourceRow As DataRow)
        If iVer = 5 Then PCopyCols(oTagRow, oSourceRow, "JBatchCode", "JQualityPeriod", "JProductiveDaten", "JExpirationDaten")
    End Sub

    ''' <summary>Copies the goods' cost price into the bill row, as the in-stock price.</summary>
    Public Shared Sub PRowValueToCostPointPrice(ByVal oTagRow As DataRow, ByVal oSourceRow As DataRow)
        PCopyCols(oTagRow, oSourceRow, "JCostPrice")
    End Sub

    Private Shared Sub PCopyCols(ByVal oTagRow As DataRow, ByVal oSourceRow As DataRow, ByVal ParamArray sCols() As String)
        For Each sCol As String In sCols
            If oTagRow.Table.Columns.Contains(sCol) And oSourceRow.Table.Columns.Contains(sCol) Then oTagRow(sCol) = oSourceRow(sCol)
        Next
    End Sub

    ''' <summary>The distinct values of column sCol as a list for "in": (1,2,3); "" when there is none.</summary>
    Public Shared Function PConDataColValToArray(ByVal oTable As DataTable, ByVal sCol As String) As String
        Dim sVals As New List(Of String)
        For Each oRow As DataRow In oTable.Rows
            If oRow.RowState = DataRowState.Deleted OrElse IsDBNull(oRow(sCol)) Then Continue For
            Dim sVal As String = If(IsNumeric(oRow(sCol)), CStr(oRow(sCol)), "'" & Replace(CStr(oRow(sCol)), "'", "''") & "'")
            If Not sVals.Contains(sVal) Then sVals.Add(sVal)
        Next
        If sVals.Count = 0 Then Return ""
        Return "(" & String.Join(",", sVals) & ")"
    End Function

    ''' <summary>sStr cut or padded with spaces to the receipt width iLen (see StrToLenStr).</summary>
    Public Shared Function PCutStrByCharLen(ByVal sStr As String, ByVal iLen As Integer) As String
        Return StrToLenStr(sStr, iLen, " ")
    End Function

    ''' <summary>
    ''' sStr cut to the printed width iLen, where a Chinese character takes two places, and padded on
    ''' the right with sFill to exactly that width; "" for a width of 0 or less.
    ''' </summary>
    Public Shared Function StrToLenStr(ByVal sStr As String, ByVal iLen As Integer, ByVal sFill As String) As String
        Dim sRet As String = "", iWidth As Integer = 0
        For Each c As Char In If(sStr, "")
            Dim iChar As Integer = PStringToByte(c).Length
            If iWidth + iChar > iLen Then Exit For
            sRet &= c : iWidth += iChar
        Next
        If iWidth < iLen Then sRet &= New String(If(sFill = "", " "c, sFill.Chars(0)), iLen - iWidth)
        Return sRet
    End Function

    ''' <summary>oValue as text padded on the left with cFill to iLen places, e.g. 12 -> "000012".</summary>
    Public Shared Function ToLenStr(ByVal oValue As Object, ByVal iLen As Integer, ByVal cFill As Char) As String
        Return CStr(oValue).PadLeft(iLen, cFill)
    End Function

    ''' <summary>The bytes a receipt printer gets for sText (GBK: two for a Chinese character); Nothing for Nothing.</summary>
    Public Shared Function PStringToByte(ByVal sText As String) As Byte()
        If sText Is Nothing Then Return Nothing
        Return System.Text.Encoding.GetEncoding(936).GetBytes(sText)
    End Function

    ''' <summary>The sum of column sCol over the rows of the view.</summary>
    Public Shared Function PSum(ByVal oView As DataView, ByVal sCol As String) As Decimal
        Dim dSum As Decimal = 0
        For Each oRowView As DataRowView In oView
            If Not IsDBNull(oRowView(sCol)) Then dSum += CDec(oRowView(sCol))
        Next
        Return dSum
    End Function

    ''' <summary>
    ''' dQty (counted in the smallest unit) spelt out in the goods' units, largest first, e.g. 27 with
    ''' 箱 = 12 and 个 = 1 gives "2箱3个". oUnitRows are in ascending JTransRate order; the rest in the
    ''' smallest unit is formatted with sDecFormat.
    ''' </summary>
    Public Shared Function PReurnMultiQty(ByVal dQty As Decimal, ByVal oUnitRows() As DataRow, ByVal sDecFormat As String) As String
        Dim sRet As String = If(dQty < 0, "-", "")
        dQty = Math.Abs(dQty)
        For i As Integer = oUnitRows.Length - 1 To 0 Step -1
            Dim dRate As Decimal = Val(oUnitRows(i)("JTransRate") & "")
            Dim sUnit As String = oUnitRows(i)(If(oUnitRows(i).Table.Columns.Contains("JUnit"), "JUnit", "JMultiUnit")) & ""
            If dRate <= 0 Then Continue For
            If i = 0 Then
                If dQty <> 0 Or sRet.Trim("-"c) = "" Then sRet &= Format(dQty / dRate, sDecFormat) & sUnit
            ElseIf dQty >= dRate Then
                sRet &= Int(dQty / dRate) & sUnit
                dQty -= Int(dQty / dRate) * dRate
            End If
        Next
        Return sRet
    End Function

    ''' <summary>The sKeyCol value of the grid's current row; -1 when no row is current.</summary>
    Public Shared Function PGetClickGridRowID(ByVal oView As DataView, ByVal oGrid As DataGrid, ByVal sKeyCol As String) As Integer
        Try
            ' The row the grid shows as current, whatever order the user sorted it in.
            Dim oCurrent As Object = oGrid.BindingContext(oGrid.DataSource, oGrid.DataMember).Current
            If TypeOf oCurrent Is DataRowView Then Return CInt(CType(oCurrent, DataRowView)(sKeyCol))
        Catch ex As Exception
        End Try
        If oView Is Nothing OrElse oGrid.CurrentRowIndex < 0 OrElse oGrid.CurrentRowIndex >= oView.Count Then Return -1
        Return CInt(oView(oGrid.CurrentRowIndex)(sKeyCol))
    End Function

    ''' <summary>Writes iValue into the first free (0) slot of iArray; False when it is already there or no slot is free.</summary>
    Public Shared Function PAddIntToArray(ByVal iValue As Integer, ByVal iArray() As Integer) As Boolean
        Dim iFree As Integer = Array.IndexOf(iArray, 0)
        If Array.IndexOf(iArray, iValue) >= 0 Or iFree < 0 Then Return False
        iArray(iFree) = iValue
        Return True
    End Function

    ''' <summary>Frees the first slot of iArray holding iValue; False when none does.</summary>
    Public Shared Function PDelIntFromArray(ByVal iValue As Integer, ByVal iArray() As Integer) As Boolean
        Dim i As Integer = Array.IndexOf(iArray, iValue)
        If i < 0 Then Return False
        iArray(i) = 0
        Return True
    End Function

    ''' <summary>The number of used (non-0) slots of iArray.</summary>
    Public Shared Function PTotalIntInArray(ByVal iArray() As Integer) As Integer
        Return iArray.Count(Function(i) i <> 0)
    End Function

    ''' <summary>AfterCheck: a node the user (un)checks carries its children along.</summary>
    Public Shared Sub PTreeViewCheckControl(ByVal e As TreeViewEventArgs)
        If e.Action <> TreeViewAction.Unknown Then PCheckChildren(e.Node)
    End Sub

    Private Shared Sub PCheckChildren(ByVal oNode As TreeNode)
        For Each oChild As TreeNode In oNode.Nodes
            oChild.Checked = oNode.Checked
            PCheckChildren(oChild)
        Next
    End Sub

    ''' <summary>Leave check of a box for a whole number above 0 (or nothing): other text shows 60124 and puts back sDefault.</summary>
    Public Shared Sub PAskForInt(ByVal txtControl As TextBox, ByVal sDefault As String)
        Dim iValue As Integer
        If Trim(txtControl.Text) = "" Or (Integer.TryParse(Trim(txtControl.Text), iValue) AndAlso iValue > 0) Then Return
        MsgShow.PMsgIDFromXml(60124)
        txtControl.Text = sDefault
        txtControl.Focus()
    End Sub

    ''' <summary>The empty set of message rows (TInformText) that the message window fills and saves.</summary>
    Public Shared Function PBiuldInformTextDS() As DataSet
        Dim oDS As New DataSet
        With oDS.Tables.Add("TInformText").Columns
            .Add("JID", GetType(Integer))
            .Add("JUserID", GetType(Integer))
            .Add("JSenderID", GetType(Integer))
            .Add("JText", GetType(String))
            .Add("JSenderDate", GetType(DateTime))
        End With
        Return oDS
    End Function
End Class
