' Stands in for SQL Server, which can't be had here: MariaDB (through MySqlConnector) runs each
' statement after the T-SQL forms the project's SQL sends are rewritten: exec/bare procedure calls
' with @name= arguments, isnull, getdate, len, select top n, alias = expr and @v = expr in a select list,
' convert(char/varchar(n), x[, 102]), + joining strings, [names], "> =", the declare/set/select
' batch and if exists(...) ... else ..., a batch of statements without semicolons (select ... into T made
' create table T as select, drop index T.i, sysobjects/sysindexes read from information_schema).
' Nothing more is translated.
Imports MySqlConnector
Imports System.Text.RegularExpressions

''' <summary>
''' Turns T-SQL text into MariaDB statements and runs them, opening a fresh connection for each
''' PFill or PExecute call. The text passes through PInsertColumns and then PTranslate, which splits
''' a batch, runs an if test on the spot, and hands each single statement to PRewrite or PProcCall.
''' Each procedure's parameter names are read once per SqlServerConnection object and kept in
''' oProcPara.
''' </summary>
Public Class SqlServerConnection
    Public ReadOnly sConString As String
    Private ReadOnly oProcPara As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
    Private Shared ReadOnly oTokenRx As New Regex("N?'(?:[^']|'')*'|\[[^\]]*\]|@@?\w+|\d+(?:\.\d+)?|\w+|\s+|--[^\n]*|<>|>=|<=|!=|.", RegexOptions.Compiled)
    Private Shared ReadOnly sKeyWords As String() = {"select", "insert", "update", "delete", "create", "drop", "alter", "truncate", "call", "with", "set", "declare", "if", "begin", "show", "use", "replace"}

    Public Sub New(ByVal sServer As String, ByVal sDataBase As String, ByVal sUser As String, ByVal sPw As String)
        Dim b As New MySqlConnectionStringBuilder
        b.Server = sServer : b.Database = sDataBase : b.UserID = sUser : b.Password = sPw
        b.AllowUserVariables = True : b.CharacterSet = "utf8mb4" : b.ConvertZeroDateTime = True
        sConString = b.ConnectionString
    End Sub

    ''' <summary>An open connection for statements written for MariaDB with parameters.</summary>
    Public Function POpen() As MySqlConnection
        Dim c As New MySqlConnection(sConString)
        c.Open()
        Return c
    End Function

    ''' <summary>Runs T-SQL text; one DataTable per result set.</summary>
    Public Function PFill(ByVal sSql As String) As DataSet
        Dim ds As New DataSet
        Using c = POpen()
            For Each s In PTranslate(c, PInsertColumns(c, sSql))
                Using cmd As New MySqlCommand(s.Item1, c)
                    If s.Item2 Then
                        Dim ods As New DataSet
                        Dim ad As New MySqlDataAdapter(cmd)
                        ad.Fill(ods)
                        For Each t As DataTable In ods.Tables.Cast(Of DataTable).ToList
                            ods.Tables.Remove(t)
                            t.TableName = If(ds.Tables.Count = 0, "Table", "Table" & ds.Tables.Count)
                            ds.Tables.Add(t)
                        Next
                    Else
                        cmd.ExecuteNonQuery()
                    End If
                End Using
            Next
        End Using
        Return ds
    End Function

    ''' <summary>Runs T-SQL text that returns no rows; gives the rows changed.</summary>
    Public Function PExecute(ByVal sSql As String) As Integer
        Dim n As Integer
        Using c = POpen()
            For Each s In PTranslate(c, PInsertColumns(c, sSql))
                Using cmd As New MySqlCommand(s.Item1, c)
                    n += cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Return n
    End Function

    ' The MariaDB statements for one T-SQL text, each with whether its rows are wanted.
    ' Given one at a time, so that a batch's if tests see what its earlier statements made.
    Private Iterator Function PTranslate(ByVal c As MySqlConnection, ByVal sSql As String) As IEnumerable(Of Tuple(Of String, Boolean))
        Dim t = PTokens(sSql)
        Dim sFirst = PWordAt(t, PNext(t, 0))
        Dim oPart = If(sFirst = "declare", New List(Of Integer), PStatements(t))
        If oPart.Count > 1 Then
            For n = 0 To oPart.Count - 1
                For Each s In PTranslate(c, PJoin(t, oPart(n), If(n = oPart.Count - 1, t.Count, oPart(n + 1)) - 1))
                    Yield s
                Next
            Next
            Return
        End If
        If sFirst = "if" Then
            ' if exists(q) A else B: the test is run here, then the branch chosen.
            Dim i = PNext(t, PNext(t, 0) + 1)
            Dim iOpen = PNext(t, i + 1), iClose = PMatch(t, iOpen)
            Dim iElse = -1, d = 0
            For k = iClose + 1 To t.Count - 1
                If t(k) = "(" Then d += 1
                If t(k) = ")" Then d -= 1
                If d = 0 AndAlso t(k).ToLower = "else" Then iElse = k : Exit For
            Next
            Dim sTest = "select " & PJoin(t, i, iClose)
            Dim bYes As Boolean
            Using cmd As New MySqlCommand(PRewrite(PTokens(sTest)), c)
                bYes = CInt(cmd.ExecuteScalar()) <> 0
            End Using
            Dim sBranch = If(bYes, PJoin(t, iClose + 1, If(iElse < 0, t.Count - 1, iElse - 1)), If(iElse < 0, "", PJoin(t, iElse + 1, t.Count - 1)))
            If sBranch.Trim <> "" Then
                For Each s In PTranslate(c, sBranch)
                    Yield s
                Next
            End If
            Return
        End If
        If sFirst = "declare" Then
            ' A batch without semicolons: split where declare, set or a new select begins.
            Dim oStart As New List(Of Integer), d = 0
            For k = 0 To t.Count - 1
                If t(k) = "(" Then d += 1
                If t(k) = ")" Then d -= 1
                Dim w = t(k).ToLower
                If d = 0 AndAlso (w = "declare" OrElse w = "set" OrElse (w = "select" AndAlso Not {"union", "all"}.Contains(PWordAt(t, PPrev(t, k - 1))))) Then oStart.Add(k)
            Next
            For n = 0 To oStart.Count - 1
                Dim iEnd = If(n = oStart.Count - 1, t.Count - 1, oStart(n + 1) - 1)
                Dim p = t.GetRange(oStart(n), iEnd - oStart(n) + 1)
                Select Case p(0).ToLower
                    Case "declare"
                        Yield Tuple.Create("set " & p(PNext(p, 1)) & " = null", False)
                    Case "set"
                        Yield Tuple.Create(PRewrite(p), False)
                    Case Else
                        Dim iv = PNext(p, 1)
                        Dim bAssign = p(iv).StartsWith("@") AndAlso PWordAt(p, PNext(p, iv + 1)) = "="
                        Yield Tuple.Create(PRewrite(p), Not bAssign)
                End Select
            Next
            Return
        End If
        Dim iName = PNext(t, 0)
        If sFirst = "exec" OrElse sFirst = "execute" Then iName = PNext(t, iName + 1)
        Dim iAfter = PNext(t, iName + 1)
        If sFirst = "exec" OrElse sFirst = "execute" OrElse (Not sKeyWords.Contains(sFirst) AndAlso (iAfter >= t.Count OrElse t(iAfter).StartsWith("@"))) Then
            Yield Tuple.Create(PProcCall(c, t, iName), True)
            Return
        End If
        If sFirst = "drop" AndAlso PWordAt(t, iAfter) = "index" Then
            ' drop index T.i
            Dim iT = PNext(t, iAfter + 1)
            Yield Tuple.Create("drop index " & t(iT + 2) & " on " & t(iT), False)
            Return
        End If
        Dim iDepth = 0
        For k = 0 To t.Count - 1
            If t(k) = "(" Then iDepth += 1
            If t(k) = ")" Then iDepth -= 1
            If iDepth <> 0 OrElse sFirst <> "select" Then Continue For
            If PWordAt(t, k) = "from" Then Exit For
            If PWordAt(t, k) = "into" Then
                ' select ... into T from ...
                Dim iT = PNext(t, k + 1), sT = t(iT)
                t.RemoveRange(k, iT - k + 1)
                Yield Tuple.Create("create table " & sT & " as " & PRewrite(t), False)
                Return
            End If
        Next
        Yield Tuple.Create(PRewrite(t), True)
    End Function

    ' Where each statement of a batch begins: at select (not after union/all/as or an insert's
    ' target), insert, drop, create or if; an if keeps its test, one statement and else with one.
    Private Shared Function PStatements(ByVal t As List(Of String)) As List(Of Integer)
        Dim l As New List(Of Integer), d = 0, iCase = 0, bAbsorb = False, bInsert = False
        For k = 0 To t.Count - 1
            If t(k) = "(" Then d += 1
            If t(k) = ")" Then d -= 1
            Dim w = PWordAt(t, k)
            If d <> 0 OrElse w = "" Then Continue For
            If w = "case" Then iCase += 1
            If w = "end" AndAlso iCase > 0 Then iCase -= 1
            If w = "else" AndAlso iCase = 0 Then bAbsorb = True
            If Not {"select", "insert", "drop", "create", "if"}.Contains(w) Then Continue For
            If w = "select" AndAlso (bInsert OrElse {"union", "all", "as"}.Contains(PWordAt(t, PPrev(t, k - 1)))) Then bInsert = False : Continue For
            If Not bAbsorb AndAlso (l.Count > 0 OrElse k = PNext(t, 0)) Then l.Add(k)
            bAbsorb = (w = "if")
            bInsert = (w = "insert")
        Next
        Return l
    End Function

    ' exec P @a=1,@b='x'  ->  call P(...) in the order of P's parameters, NULL for those not named.
    Private Function PProcCall(ByVal c As MySqlConnection, ByVal t As List(Of String), ByVal iName As Integer) As String
        Dim sName = t(iName).Trim("["c, "]"c)
        If Not oProcPara.ContainsKey(sName) Then
            Dim l As New List(Of String)
            Using cmd As New MySqlCommand("select PARAMETER_NAME from information_schema.PARAMETERS where SPECIFIC_SCHEMA=database() and SPECIFIC_NAME=@p order by ORDINAL_POSITION", c)
                cmd.Parameters.AddWithValue("@p", sName)
                Using r = cmd.ExecuteReader()
                    While r.Read : l.Add(r.GetString(0)) : End While
                End Using
            End Using
            oProcPara(sName) = l
        End If
        Dim oVal As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each a In PSplit(t, iName + 1, t.Count - 1, ",")
            Dim iEq = t.IndexOf("=", a.Item1)
            If t(PNext(t, a.Item1)).StartsWith("@") AndAlso iEq > 0 AndAlso iEq <= a.Item2 Then
                oVal(t(PNext(t, a.Item1)).Substring(1)) = PRewrite(t.GetRange(iEq + 1, a.Item2 - iEq)).Trim
            End If
        Next
        Return "call " & sName & "(" & String.Join(",", oProcPara(sName).Select(Function(p) If(oVal.ContainsKey(p), oVal(p), "NULL"))) & ")"
    End Function

    Private Shared Function PTokens(ByVal s As String) As List(Of String)
        Return oTokenRx.Matches(s).Cast(Of Match).Select(Function(m) m.Value).Where(Function(v) Not v.StartsWith("--")).ToList
    End Function

    Private Shared Function PNext(ByVal t As List(Of String), ByVal i As Integer) As Integer
        While i < t.Count AndAlso (t(i) = "" OrElse t(i).Trim = "") : i += 1 : End While
        Return i
    End Function

    Private Shared Function PPrev(ByVal t As List(Of String), ByVal i As Integer) As Integer
        While i >= 0 AndAlso (t(i) = "" OrElse t(i).Trim = "") : i -= 1 : End While
        Return i
    End Function

    Private Shared Function PWordAt(ByVal t As List(Of String), ByVal i As Integer) As String
        Return If(i >= 0 AndAlso i < t.Count, t(i).ToLower, "")
    End Function

    Private Shared Function PMatch(ByVal t As List(Of String), ByVal iOpen As Integer) As Integer
        Dim d = 0
        For k = iOpen To t.Count - 1
            If t(k) = "(" Then d += 1
            If t(k) = ")" Then d -= 1
            If d = 0 Then Return k
        Next
        Return t.Count - 1
    End Function

    Private Shared Function PJoin(ByVal t As List(Of String), ByVal i As Integer, ByVal j As Integer) As String
        If j < i Then Return ""
        Return String.Concat(t.GetRange(i, j - i + 1))
    End Function

    ' Ranges of t(i..j) split at the separator lying outside any parentheses.
    Private Shared Function PSplit(ByVal t As List(Of String), ByVal i As Integer, ByVal j As Integer, ByVal sSep As String) As List(Of Tuple(Of Integer, Integer))
        Dim l As New List(Of Tuple(Of Integer, Integer)), d = 0, s = i
        For k = i To j
            If t(k) = "(" Then d += 1
            If t(k) = ")" Then d -= 1
            If d = 0 AndAlso t(k) = sSep Then l.Add(Tuple.Create(s, k - 1)) : s = k + 1
        Next
        l.Add(Tuple.Create(s, j))
        Return l
    End Function

    ''' <summary>One T-SQL statement in MariaDB's dialect.</summary>
    Public Shared Function PRewrite(ByVal t As List(Of String)) As String
        t = New List(Of String)(t)
        For k = 0 To t.Count - 1
            Dim w = t(k).ToLower
            If t(k).StartsWith("[") Then t(k) = "`" & t(k).Trim("["c, "]"c) & "`"
            ' SQL Server's isnull returns the type of its first argument, which cuts a longer
            ' replacement to that length; MariaDB's ifnull does not cut it.
            If w = "isnull" AndAlso PWordAt(t, PNext(t, k + 1)) = "(" Then t(k) = "ifnull"
            If w = "getdate" Then t(k) = "now"
            ' SQL Server's len does not count trailing spaces, but char_length does, so 'ab '
            ' gives 3 here where SQL Server gives 2.
            If w = "len" AndAlso PWordAt(t, PNext(t, k + 1)) = "(" Then t(k) = "char_length"
            ' In SQL Server, sysobjects lists every kind of object and its id is an integer. Here
            ' only the rows of information_schema.TABLES appear, and id is the table name.
            ' sysindexes.id below holds the table name too, so a join of the two on id still
            ' matches.
            If w = "sysobjects" Then t(k) = "(select TABLE_NAME as name, TABLE_NAME as id from information_schema.TABLES where TABLE_SCHEMA = database()) as sysobjects"
            If w = "sysindexes" Then t(k) = "(select INDEX_NAME as name, TABLE_NAME as id from information_schema.STATISTICS where TABLE_SCHEMA = database()) as sysindexes"
            If (w = ">" OrElse w = "<" OrElse w = "!") AndAlso k + 2 < t.Count AndAlso t(k + 1).Trim = "" AndAlso (t(k + 2) = "=" OrElse (w = "<" AndAlso t(k + 2) = ">")) Then
                t(k) &= t(k + 2) : t(k + 1) = "" : t(k + 2) = ""
            End If
        Next
        ' convert(type, x[, style]), innermost first
        For k = t.Count - 1 To 0 Step -1
            If t(k).ToLower = "convert" AndAlso PWordAt(t, PNext(t, k + 1)) = "(" Then
                Dim iOpen = PNext(t, k + 1), iClose = PMatch(t, iOpen)
                Dim a = PSplit(t, iOpen + 1, iClose - 1, ",")
                Dim sType = PJoin(t, a(0).Item1, a(0).Item2).Trim.ToLower
                Dim sX = PJoin(t, a(1).Item1, a(1).Item2)
                Dim sNew As String
                If a.Count > 2 AndAlso PJoin(t, a(2).Item1, a(2).Item2).Trim = "102" Then
                    sNew = "date_format(" & sX & ",'%Y.%m.%d')"
                ElseIf sType.StartsWith("varchar") OrElse sType.StartsWith("char") OrElse sType.StartsWith("nvarchar") Then
                    ' The length n is dropped here: SQL Server's convert(varchar(n), x) cuts the
                    ' result to n characters, while this cast keeps the whole value.
                    sNew = "cast(" & sX & " as char)"
                Else
                    ' For a string that is not a number, SQL Server's convert(int, x) raises an
                    ' error, while MariaDB's cast to signed gives 0 with a warning in a select.
                    sNew = "cast(" & sX & " as " & sType.Replace("int", "signed").Replace("datetime", "datetime") & ")"
                End If
                t(k) = sNew
                For m = k + 1 To iClose : t(m) = "" : Next
            End If
        Next
        ' each select: top n, its list items, its scope
        Dim k2 = 0
        While k2 < t.Count
            Dim k = k2 : k2 += 1
            If t(k).ToLower <> "select" Then Continue While
            Dim d = 0, iEnd = t.Count, iFrom = -1
            For m = k + 1 To t.Count - 1
                If t(m) = "(" Then d += 1
                If t(m) = ")" Then d -= 1
                If d < 0 OrElse (d = 0 AndAlso t(m).ToLower = "union") Then iEnd = m : Exit For
                If d = 0 AndAlso iFrom < 0 AndAlso t(m).ToLower = "from" Then iFrom = m
            Next
            Dim i = PNext(t, k + 1)
            If PWordAt(t, i) = "distinct" OrElse PWordAt(t, i) = "all" Then i = PNext(t, i + 1)
            Dim sLimit As String = Nothing, bInSub = False
            If PWordAt(t, i) = "top" Then
                Dim iNum = PNext(t, i + 1)
                sLimit = t(iNum)
                t(i) = "" : t(iNum) = ""
                Dim iOpen = PPrev(t, k - 1)
                ' MariaDB takes no limit in an IN subquery, but does in a derived table within it.
                bInSub = iEnd < t.Count AndAlso t(iEnd) = ")" AndAlso iOpen >= 0 AndAlso t(iOpen) = "(" AndAlso PWordAt(t, PPrev(t, iOpen - 1)) = "in"
                i = PNext(t, iNum + 1)
            End If
            Dim iListEnd = If(iFrom < 0, iEnd, iFrom) - 1
            Dim n = 0
            For Each it In PSplit(t, i, iListEnd, ",")
                Dim a = PNext(t, it.Item1), b = PNext(t, a + 1)
                Dim iExpr = a, sAlias = ""
                If b <= it.Item2 AndAlso t(b) = "=" AndAlso t(a).StartsWith("@") Then
                    t(b) = ":=" : iExpr = b + 1
                ElseIf b <= it.Item2 AndAlso t(b) = "=" AndAlso Regex.IsMatch(t(a), "^[\w`]+$") Then
                    sAlias = t(a) : t(a) = "" : t(b) = "" : iExpr = b + 1
                ElseIf a <= it.Item2 AndAlso t(a) = "*" AndAlso n > 0 AndAlso iFrom > 0 Then
                    ' a bare * after other items needs its table's name in MariaDB
                    Dim iTab = PNext(t, iFrom + 1), iA = PNext(t, iTab + 1)
                    If PWordAt(t, iA) = "as" Then iA = PNext(t, iA + 1)
                    Dim bAlias = iA < iEnd AndAlso Regex.IsMatch(t(iA), "^\w+$") AndAlso Not {"where", "left", "right", "inner", "join", "order", "group", "outer", "cross", "on"}.Contains(t(iA).ToLower)
                    t(a) = If(bAlias, t(iA), t(iTab)) & ".*"
                End If
                ' + joining strings
                Dim parts = PSplit(t, iExpr, it.Item2, "+")
                If parts.Count > 1 AndAlso parts.Any(Function(p) PJoin(t, p.Item1, p.Item2).Trim.StartsWith("'") OrElse PJoin(t, p.Item1, p.Item2).Contains(" as char)")) Then
                    Dim sNew = "concat(" & String.Join(",", parts.Select(Function(p) PJoin(t, p.Item1, p.Item2))) & ")"
                    For m = iExpr To it.Item2 : t(m) = "" : Next
                    t(iExpr) = sNew
                End If
                If sAlias <> "" Then t(PPrev(t, it.Item2)) &= " as " & sAlias
                n += 1
            Next
            If sLimit IsNot Nothing Then
                Dim oIns As New List(Of String) From {" limit " & sLimit}
                If bInSub Then oIns.Add(") as _top")
                t.InsertRange(iEnd, oIns)
                If bInSub Then t.InsertRange(PPrev(t, k - 1) + 1, {"select", " ", "*", " ", "from", " ", "("}) : k2 += 7
            End If
        End While
        Return String.Concat(t)
    End Function

    ' insert into T select ... naming no columns fills T's columns but its identity, as SQL Server does.
    Private Shared Function PInsertColumns(ByVal c As MySqlConnection, ByVal sSql As String) As String
        Dim m = Regex.Match(sSql, "^\s*insert\s+into\s+\[?(\w+)\]?\s+(?=select\b)", RegexOptions.IgnoreCase)
        If Not m.Success Then Return sSql
        Using cmd As New MySqlCommand("select group_concat(COLUMN_NAME order by ORDINAL_POSITION) from information_schema.COLUMNS where TABLE_SCHEMA=database() and TABLE_NAME=lower(@p) and EXTRA not like '%auto_increment%'", c)
            cmd.Parameters.AddWithValue("@p", m.Groups(1).Value)
            Return m.Value & "(" & cmd.ExecuteScalar().ToString & ") " & sSql.Substring(m.Length)
        End Using
    End Function
End Class
