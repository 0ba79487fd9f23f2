Imports MySqlConnector
Imports SqlServerStandIn

''' <summary>
''' The data layer: every read and write of the forms. The connection comes from SAdminCon.xml
''' beside the program (JServer, JDataBase, JLogUser, JLogPw). The forms' SQL (T-SQL) goes through the
''' SQL Server stand-in; the layer's own SQL takes its values as parameters.
''' Reads give a DataSet whose first table is named after the table asked for, Nothing on an error;
''' where the last argument (bEmptyTable) is False, Nothing also when no row was found.
''' </summary>
Partial Public Class ClientData
    Private ReadOnly oSrv As SqlServerConnection

    Public Sub New()
        Dim r = PSelectFromSrvXml("SAdminCon.xml", "").Tables(0).Rows(0)
        BasicClientData.sHttpAdress = r("JServer")
        oSrv = New SqlServerConnection(r("JServer"), r("JDataBase"), r("JLogUser"), r("JLogPw"))
    End Sub

#Region "files"
    Private Shared Function PAppFile(ByVal sFile As String) As String
        Dim s = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, sFile)
        If IO.File.Exists(s) Then Return s
        Return IO.Path.Combine(IO.Path.GetDirectoryName(GetType(ClientData).Assembly.Location), sFile)
    End Function

    ''' <summary>The rows of an XML file beside the program (SAdminCon.xml ...), sFilter a row filter.</summary>
    Public Function PSelectFromSrvXml(ByVal sFile As String, ByVal sFilter As String) As DataSet
        Dim ds As New DataSet
        ds.ReadXml(PAppFile(sFile))
        If sFilter <> "" Then
            For Each r In ds.Tables(0).Rows.Cast(Of DataRow).Except(ds.Tables(0).Select(sFilter)).ToList
                ds.Tables(0).Rows.Remove(r)
            Next
        End If
        Return ds
    End Function

    ''' <summary>A DataSet saved as XML; Nothing if the file is missing.</summary>
    Public Function PReadXmlData(ByVal sFile As String) As DataSet
        If Not IO.File.Exists(sFile) Then Return Nothing
        Dim ds As New DataSet
        ds.ReadXml(sFile)
        Return ds
    End Function

    ''' <summary>Saves the settings DataSet to its XML file.</summary>
    Public Sub PUpdateAndCreateXml(ByVal ds As DataSet, ByVal sFile As String)
        ds.AcceptChanges()
        ds.WriteXml(sFile, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>A file kept on the server (TServerFile); Nothing when it is not there.</summary>
    Public Function PReadStreamFile(ByVal sFileName As String) As Byte()
        Dim ds = PQuery("select JFileData from TServerFile where JFileName=@p0", sFileName)
        If ds Is Nothing OrElse ds.Tables(0).Rows.Count = 0 Then Return Nothing
        Return ds.Tables(0).Rows(0)(0)
    End Function
#End Region

#Region "reads"
    ' The forms' own SQL, through the stand-in.
    Private Function PRead(ByVal sSql As String, ByVal sTable As String, ByVal bEmptyTable As Boolean) As DataSet
        Try
            Dim ds = oSrv.PFill(sSql)
            If ds.Tables.Count = 0 Then Return Nothing
            If sTable <> "" Then ds.Tables(0).TableName = sTable.Trim
            If Not bEmptyTable AndAlso ds.Tables(0).Rows.Count = 0 Then Return Nothing
            Return ds
        Catch ex As Exception
            Console.Error.WriteLine("ClientData: " & ex.Message & vbLf & sSql)
            Return Nothing
        End Try
    End Function

    ' The layer's own SQL, values as parameters @p0, @p1 ...
    Friend Function PQuery(ByVal sSql As String, ByVal ParamArray oPara() As Object) As DataSet
        Try
            Using c = oSrv.POpen(), cmd As New MySqlCommand(sSql, c)
                For i = 0 To oPara.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, oPara(i))
                Next
                Dim ds As New DataSet
                Call New MySqlDataAdapter(cmd).Fill(ds)
                Return ds
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("ClientData: " & ex.Message & vbLf & sSql)
            Return Nothing
        End Try
    End Function

    Friend Function PExec(ByVal sSql As String, ByVal ParamArray oPara() As Object) As Integer
        Using c = oSrv.POpen(), cmd As New MySqlCommand(sSql, c)
            For i = 0 To oPara.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, oPara(i))
            Next
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Public Function PSelect(ByVal sTable As String, ByVal sCondition As String, Optional ByVal bEmptyTable As Boolean = True) As DataSet
        Return PRead("select * from " & sTable & " " & sCondition, sTable, bEmptyTable)
    End Function

    Public Function PSelectByFields(ByVal sTable As String, ByVal sFields As String, ByVal sCondition As String, Optional ByVal bEmptyTable As Boolean = True) As DataSet
        Return PRead("select " & sFields & " from " & sTable & " " & sCondition, sTable, bEmptyTable)
    End Function

    Public Function PSelectByFieldsWithCut(ByVal sTable As String, ByVal sFields As String, ByVal sCondition As String, Optional ByVal bEmptyTable As Boolean = True) As DataSet
        Return PSelectByFields(sTable.Trim, sFields, sCondition, bEmptyTable)
    End Function

    Public Function PSelectByOrderFields(ByVal sTable As String, ByVal sFields As String, ByVal sCondition As String, ByVal sOrder As String) As DataSet
        Return PRead("select " & sFields & " from " & sTable & " " & sCondition & " " & sOrder, sTable, True)
    End Function

    Public Function PSelectByOrderFieldsWithCut(ByVal sTable As String, ByVal sFields As String, ByVal sCondition As String, ByVal sOrder As String, Optional ByVal bEmptyTable As Boolean = True) As DataSet
        Return PRead("select " & sFields & " from " & sTable.Trim & " " & sCondition & " " & sOrder, sTable, bEmptyTable)
    End Function

    Public Function PRunSelectCmd(ByVal sSql As String, Optional ByVal bEmptyTable As Boolean = True) As DataSet
        Return PRead(sSql, "", bEmptyTable)
    End Function

    ''' <summary>Each statement fills one table of the same DataSet, named as the caller asks.</summary>
    Public Function PGetDataToFillOneDSByCon(ByVal sSql() As String, ByVal sTableName() As String, Optional ByVal bEmptyTable As Boolean = True) As DataSet
        Dim ds As New DataSet
        For i = 0 To sSql.Length - 1
            Dim one = PRead(sSql(i), sTableName(i), True)
            If one Is Nothing Then Return Nothing
            Dim t = one.Tables(0)
            one.Tables.Remove(t)
            ds.Tables.Add(t)
        Next
        Return ds
    End Function

    ''' <summary>Runs a statement that returns nothing; False if it failed.</summary>
    Public Function PRunSelectCmdNoReturn(ByVal sSql As String) As Boolean
        Try
            oSrv.PExecute(sSql)
            Return True
        Catch ex As Exception
            Console.Error.WriteLine("ClientData: " & ex.Message & vbLf & sSql)
            Return False
        End Try
    End Function

    ''' <summary>How many rows all the tables hold under their conditions (pairs by index).</summary>
    Public Function PFindRecord(ByVal sTable() As String, ByVal sCondition() As String) As Integer
        Dim n As Integer
        For i = 0 To sTable.Length - 1
            Dim ds = PRead("select count(*) from " & sTable(i) & " " & sCondition(i), "", True)
            If ds IsNot Nothing Then n += CInt(ds.Tables(0).Rows(0)(0))
        Next
        Return n
    End Function

    ''' <summary>Whether the logged-in user holds the right iOperationID in function iFunctionID (TUserPower).</summary>
    Public Function PChkPower(ByVal iFunctionID As Integer, ByVal iOperationID As Integer) As Boolean
        Dim ds = PQuery("select count(*) from TUserPower where JUserID=@p0 and JFunctionID=@p1 and JOperationID=@p2", ClientPara.iUserID, iFunctionID, iOperationID)
        Return ds IsNot Nothing AndAlso CInt(ds.Tables(0).Rows(0)(0)) > 0
    End Function
#End Region

#Region "writes"
    ''' <summary>Writes the changed rows of every table of ds back to the table of the same name
    ''' (an added row's empty columns take the table's defaults).</summary>
    Public Function PUpdate(ByVal ds As DataSet) As Boolean
        Try
            Using c = oSrv.POpen(), tx = c.BeginTransaction
                For Each t As DataTable In ds.Tables
                    If t.GetChanges Is Nothing Then Continue For
                    PWriteTable(c, tx, t)
                Next
                tx.Commit()
            End Using
            ds.AcceptChanges()
            Return True
        Catch ex As Exception
            Console.Error.WriteLine("ClientData: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>PUpdate for a write the caller has already cleared (iOperationID: the operation, e.g. 35040 approve).</summary>
    Public Function PUpdateNotChk(ByVal ds As DataSet, ByVal iOperationID As Integer, ByVal iMustChk As Integer) As Boolean
        Return PUpdate(ds)
    End Function

    Private Sub PWriteTable(ByVal c As MySqlConnection, ByVal tx As MySqlTransaction, ByVal t As DataTable)
        Dim oCols As New List(Of String), oKeys As New List(Of String), sAuto As String = ""
        Using cmd As New MySqlCommand("select COLUMN_NAME,COLUMN_KEY,EXTRA from information_schema.COLUMNS where TABLE_SCHEMA=database() and TABLE_NAME=@t", c, tx)
            cmd.Parameters.AddWithValue("@t", t.TableName)
            Using r = cmd.ExecuteReader
                While r.Read
                    If Not t.Columns.Contains(r.GetString(0)) Then Continue While
                    Dim sCol = t.Columns(r.GetString(0)).ColumnName
                    oCols.Add(sCol)
                    If r.GetString(1) = "PRI" Then oKeys.Add(sCol)
                    If r.GetString(2).Contains("auto_increment") Then sAuto = sCol
                End While
            End Using
        End Using
        If oCols.Count = 0 Then Throw New DataException("no table " & t.TableName)
        If oKeys.Count = 0 Then oKeys.Add("JID")
        Dim sWhere = " where " & String.Join(" and ", oKeys.Select(Function(k) "`" & k & "`=@k_" & k))
        For Each row As DataRow In t.Rows
            Dim cmd As New MySqlCommand("", c, tx)
            Select Case row.RowState
                Case DataRowState.Deleted
                    cmd.CommandText = "delete from `" & t.TableName & "`" & sWhere
                Case DataRowState.Modified
                    Dim oSet = oCols.Where(Function(k) Not oKeys.Contains(k) AndAlso Not row(k, DataRowVersion.Original).Equals(row(k))).ToList
                    If oSet.Count = 0 Then Continue For
                    cmd.CommandText = "update `" & t.TableName & "` set " & String.Join(",", oSet.Select(Function(k) "`" & k & "`=@" & k)) & sWhere
                    For Each k In oSet : cmd.Parameters.AddWithValue("@" & k, row(k)) : Next
                Case DataRowState.Added
                    Dim oIns = oCols.Where(Function(k) Not IsDBNull(row(k)) AndAlso (k <> sAuto OrElse CLng(row(k)) > 0)).ToList
                    cmd.CommandText = "insert into `" & t.TableName & "` (" & String.Join(",", oIns.Select(Function(k) "`" & k & "`")) & ") values (" & String.Join(",", oIns.Select(Function(k) "@" & k)) & ")"
                    For Each k In oIns : cmd.Parameters.AddWithValue("@" & k, row(k)) : Next
                Case Else
                    Continue For
            End Select
            If row.RowState <> DataRowState.Added Then
                For Each k In oKeys : cmd.Parameters.AddWithValue("@k_" & k, row(k, DataRowVersion.Original)) : Next
            End If
            cmd.ExecuteNonQuery()
            If row.RowState = DataRowState.Added AndAlso sAuto <> "" AndAlso (IsDBNull(row(sAuto)) OrElse CLng(row(sAuto)) <= 0) Then
                Dim bRO = t.Columns(sAuto).ReadOnly
                t.Columns(sAuto).ReadOnly = False
                row(sAuto) = cmd.LastInsertedId
                t.Columns(sAuto).ReadOnly = bRO
            End If
        Next
    End Sub

    ''' <summary>Deletes the row whose sKey is iID from sTable; False if nothing was deleted.</summary>
    Public Function PDelete(ByVal iFunctionID As Integer, ByVal sKey As String, ByVal sTable As String, ByVal iID As Integer) As Boolean
        Try
            Return PExec("delete from `" & sTable & "` where `" & sKey & "`=@p0", iID) > 0
        Catch ex As Exception
            Console.Error.WriteLine("ClientData: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Deletes the rows of sTable under sCondition (" Where ..."); False if it failed.</summary>
    Public Function PDelByCondition(ByVal sTable As String, ByVal sCondition As String) As Boolean
        Return PRunSelectCmdNoReturn("delete from " & sTable & " " & sCondition)
    End Function

    ''' <summary>After the database took a change, the local copies take it too (bAccept) or drop it.</summary>
    Public Sub PAfterUpdate(ByVal oListDS As DataSet, ByVal oDS As DataSet, ByVal iOperationID As Integer, ByVal bAccept As Boolean)
        For Each d In {oListDS, oDS}
            If d Is Nothing Then Continue For
            If bAccept Then d.AcceptChanges() Else d.RejectChanges()
        Next
    End Sub

    ''' <summary>Runs a bill's update statement (approve, unapprove ...); False if it failed.</summary>
    Public Function PUpdateBillByCmd(ByVal sCmd As String, ByVal iBillID As Integer, ByVal iBillType As Integer, ByVal sDeptID As String, ByVal iFlag As Integer, ByVal sMemo As String) As Boolean
        Return PRunSelectCmdNoReturn(sCmd)
    End Function
#End Region
End Class
