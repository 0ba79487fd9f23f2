''' <summary>
''' The POS's local basic data (PBasicData), for when the POS works without the server (ClientPara.bUseAccessFile).
''' Access's engine can't be had here: the file is PBasicData.xml beside the program, a DataSet saved as XML
''' with one table per basic-data table; a " where ..." condition is applied as a row filter.
''' </summary>
Public Class AccessOperate
    Public sFileName As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PBasicData.xml")

    Public Function PSelectFromPBasicDataMdb(ByVal sTable As String, ByVal sFields As String, ByVal sCondition As String) As DataSet
        Return PSelectIntoDS(sTable, sFields, sCondition, True)
    End Function

    ''' <summary>The rows of sTable under sCondition, columns sFields ("*" all); Nothing when the table is missing.</summary>
    Public Function PSelectIntoDS(ByVal sTable As String, ByVal sFields As String, ByVal sCondition As String, ByVal bKeepOpen As Boolean) As DataSet
        Dim src As New DataSet
        If IO.File.Exists(sFileName) Then src.ReadXml(sFileName)
        If Not src.Tables.Contains(sTable) Then Return Nothing
        Dim sFilter = Text.RegularExpressions.Regex.Replace(sCondition, "^\s*where\s", "", Text.RegularExpressions.RegexOptions.IgnoreCase)
        Dim oCols = If(sFields.Trim = "*", src.Tables(sTable).Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray, sFields.Split(","c).Select(Function(s) s.Trim).ToArray)
        Dim t = New DataView(src.Tables(sTable), sFilter, "", DataViewRowState.CurrentRows).ToTable(sTable, False, oCols)
        Dim ds As New DataSet
        ds.Tables.Add(t)
        Return ds
    End Function
End Class
