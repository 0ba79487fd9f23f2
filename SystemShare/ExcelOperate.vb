Imports System.IO
Imports System.Text.RegularExpressions
Imports ExcelDataReader

''' <summary>Reads Excel workbooks (.xls and .xlsx) through the ExcelDataReader package.</summary>
Public Class ExcelOperate

    Private Function POpenReader(ByVal sFile As String) As IExcelDataReader
        Return ExcelReaderFactory.CreateReader(File.Open(sFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
    End Function

    ''' <summary>The names of the workbook's sheets; Nothing when the file can't be read as a workbook.</summary>
    Public Function PGetWholeSheetName(ByVal sFile As String) As String()
        Try
            Dim sNames As New List(Of String)
            Using oReader As IExcelDataReader = POpenReader(sFile)
                Do
                    sNames.Add(oReader.Name)
                Loop While oReader.NextResult
            End Using
            Return sNames.ToArray
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The cells of sRange (e.g. "A1:D20") on sheet sSheetName: the range's first row names the
    ''' columns (an empty heading takes the column letter), the other rows, empty ones left out, are
    ''' the rows. A column whose values share one type has that type, any other is text. Nothing when
    ''' the range, the sheet or the file is wrong.
    ''' </summary>
    Public Function PImportDataFromExcel(ByVal sSheetName As String, ByVal sRange As String, ByVal sFile As String) As DataSet
        Dim oMatch As Match = Regex.Match(sRange, "^\s*([A-Za-z]+)(\d+)\s*:\s*([A-Za-z]+)(\d+)\s*$")
        If Not oMatch.Success Then Return Nothing
        Dim iCol1 As Integer = PColIndex(oMatch.Groups(1).Value), iRow1 As Integer = CInt(oMatch.Groups(2).Value) - 1
        Dim iCol2 As Integer = PColIndex(oMatch.Groups(3).Value), iRow2 As Integer = CInt(oMatch.Groups(4).Value) - 1
        If iCol2 < iCol1 Or iRow2 < iRow1 Or iRow1 < 0 Then Return Nothing
        Dim oRows As New List(Of Object())
        Try
            Using oReader As IExcelDataReader = POpenReader(sFile)
                Do While oReader.Name <> sSheetName
                    If Not oReader.NextResult Then Return Nothing
                Loop
                Dim iRow As Integer = 0
                Do While iRow <= iRow2 AndAlso oReader.Read
                    If iRow >= iRow1 Then
                        Dim oVals(iCol2 - iCol1) As Object
                        For i As Integer = 0 To iCol2 - iCol1
                            If iCol1 + i < oReader.FieldCount Then oVals(i) = oReader.GetValue(iCol1 + i)
                        Next
                        If oVals.Any(Function(v) v IsNot Nothing AndAlso Trim(v.ToString) <> "") Or oRows.Count = 0 Then oRows.Add(oVals)
                    End If
                    iRow += 1
                Loop
            End Using
        Catch ex As Exception
            Return Nothing
        End Try

        Dim oTable As New DataTable(sSheetName)
        For i As Integer = 0 To iCol2 - iCol1
            Dim sName As String = If(oRows.Count > 0 AndAlso oRows(0)(i) IsNot Nothing, Trim(oRows(0)(i).ToString), "")
            If sName = "" Then sName = PColName(iCol1 + i)
            Do While oTable.Columns.Contains(sName)
                sName &= "_"
            Loop
            Dim iCol As Integer = i
            Dim oTypes = oRows.Skip(1).Select(Function(r) r(iCol)).Where(Function(v) v IsNot Nothing).Select(Function(v) v.GetType).Distinct.ToList
            oTable.Columns.Add(sName, If(oTypes.Count = 1, oTypes(0), GetType(String)))
        Next
        For Each oVals As Object() In oRows.Skip(1)
            oTable.Rows.Add(oVals.Select(Function(v) If(v, DBNull.Value)).ToArray)
        Next
        Dim oDS As New DataSet
        oDS.Tables.Add(oTable)
        Return oDS
    End Function

    Private Shared Function PColIndex(ByVal sLetters As String) As Integer
        Dim iCol As Integer = 0
        For Each c As Char In sLetters.ToUpper
            iCol = iCol * 26 + Asc(c) - 64
        Next
        Return iCol - 1
    End Function

    Private Shared Function PColName(ByVal iCol As Integer) As String
        Return If(iCol >= 26, PColName(iCol \ 26 - 1), "") & Chr(65 + iCol Mod 26)
    End Function
End Class
