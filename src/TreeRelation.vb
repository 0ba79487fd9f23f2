''' <summary>
''' Works on a DataTable storing a tree as rows linked by JID and JParentID, with top-level rows
''' under parent 0. The ID methods walk those links with repeated Select calls and return
''' comma-separated ID lists: children, all descendants, leaves, or nodes whose depth lies in a
''' level range. PTreeTable flattens the tree into one row per node with a name column per level,
''' and PLevelReport copies those names into a source DataSet, sorts by them and drops unused level
''' columns.
''' </summary>
Public Class TreeRelation
    ''' <summary>
    ''' Returns the given ID then its direct children's JIDs, e.g. parent 5 with children 7 and 9
    ''' gives "5,7,9"; the given ID is listed even if no row matches.
    ''' </summary>
    Public Function PSonID(ByVal oDataTable As DataTable, ByVal iParentID As Integer) As String
        Dim sList As String
        Dim dr As DataRow
        Dim drs As DataRow()
        sList = iParentID.ToString
        drs = oDataTable.Select("JParentID = " & iParentID.ToString)
        For Each dr In drs
            sList &= "," & dr("JID").ToString
        Next
        PSonID = sList
    End Function

    ''' <summary>
    ''' Depth-first: 5 with children 7 and 9, where 7 has child 8, gives "5,7,8,9".
    ''' </summary>
    Public Function PChildID(ByVal oDataTable As DataTable, ByVal iParentID As Integer) As String
        Dim sList As String
        Dim dr As DataRow
        Dim drs As DataRow()
        sList = Nothing
        sList = iParentID.ToString
        drs = oDataTable.Select("JParentID = " & iParentID.ToString)
        For Each dr In drs
            iParentID = dr.Item("JID")
            sList &= "," & PChildID(oDataTable, iParentID)
        Next
        PChildID = sList
    End Function

    ''' <summary>
    ''' Each call returns a list without a leading comma, which Mid strips, and a childless ID
    ''' returns itself. For 5 with leaf 7 and child 9 holding leaves 10 and 11, the result is
    ''' "7,10,11".
    ''' </summary>
    Public Function PLeafID(ByVal oDataTable As DataTable, ByVal iParentID As Integer) As String
        Dim sList As String
        Dim dr As DataRow
        Dim drs As DataRow()
        sList = Nothing
        drs = oDataTable.Select("JParentID = " & iParentID.ToString)
        For Each dr In drs
            sList &= "," & PLeafID(oDataTable, dr.Item("JID"))
        Next
        If drs.Length = 0 Then
            sList = "," & iParentID.ToString
        End If
        sList = Mid(sList, 2)
        PLeafID = sList
    End Function

    ''' <summary>
    ''' Level 0 gives the ID alone, except that 0 gives "0" plus every top-level ID; 1 adds
    ''' children, 2 all descendants, 3 only leaves, and other levels give Nothing.
    ''' </summary>
    Public Function PTreeID(ByVal oDataTable As DataTable, ByVal iParentID As Integer, ByVal iLevelID As Integer) As String
        Dim sList As String
        sList = Nothing
        Select Case iLevelID
            Case 0
                If iParentID = 0 Then
                    sList = PSonID(oDataTable, iParentID)
                Else
                    sList = iParentID.ToString
                End If
            Case 1
                sList = PSonID(oDataTable, iParentID)
            Case 2
                sList = PChildID(oDataTable, iParentID)
            Case 3
                sList = PLeafID(oDataTable, iParentID)
        End Select
        PTreeID = sList
    End Function
    Public Function PGetAccIDbyLevel(ByVal oDataTable As DataTable, ByVal iAccID As Integer, ByVal iLevel1 As Integer, ByVal iLevel2 As Integer) As String
        Dim sAccID As String = String.Empty
        If iAccID > 0 Then  'iAccID为0表示全部科目，不为0时表示上级科目的ID
            sAccID = PGetChildIDbyAccIDLevel(oDataTable, iAccID, iLevel1, iLevel2)

        Else
            sAccID = PGetChildIDbyLevel(oDataTable, 0, iLevel1, iLevel2, 1, 0)

        End If
        ' Helpers end every ID with a comma, so "3,4," becomes "3,4"; an empty result, such as an
        ' account outside the range, becomes "0".
        If Len(sAccID) > 0 Then
            sAccID = sAccID.Substring(0, sAccID.Length - 1)
        Else
            sAccID = "0"
        End If
        PGetAccIDbyLevel = sAccID
    End Function


    ''' <summary>
    ''' An unknown ID gives an empty string. A top-level account runs the downward level walk
    ''' restricted to itself; any other account contributes only when its own depth lies within the
    ''' range.
    ''' </summary>
    Private Function PGetChildIDbyAccIDLevel(ByVal oDataTable As DataTable, ByVal iAccID As Integer, ByVal iLevel1 As Integer, ByVal iLevel2 As Integer) As String
        Dim drs As DataRow()
        Dim sAccID As String = ""
        Dim iLevel As Integer, iSaveLevel As Integer
        drs = oDataTable.Select("JID = " & iAccID.ToString)
        If drs.Length > 0 Then
            If (IsDBNull(drs(0).Item("JParentID")) = True) OrElse (drs(0).Item("JParentID") = 0) Then
                sAccID = PGetChildIDbyLevel(oDataTable, 0, iLevel1, iLevel2, 1, iAccID)
            Else
                iLevel = 1
                ' The result is 1 plus the number of nodes from the account up to the top.
                PGetAccLevel(oDataTable, iAccID, iLevel)
                iLevel = iLevel - 1 '选中科目的级数
                If iLevel1 <= iLevel AndAlso iLevel2 >= iLevel Then '该科目的级数在查询范围内，显示该科目指定级数内科目

                    ' PGetUpAccID lowers its ByRef count on each step up, so the depth is saved
                    ' for the downward walk.
                    iSaveLevel = iLevel
                    sAccID = PGetUpAccID(oDataTable, iAccID, iLevel1, iLevel)
                    sAccID &= PGetDownAccID(oDataTable, iAccID, iLevel2, iSaveLevel)
                End If
            End If

        End If
        Return sAccID
    End Function
    
    ''' <summary>
    ''' iCount is the depth of iAccID and is raised once before the loop, so siblings share it; with
    ''' the account at depth 2 and iLevel2 at 4, children and grandchildren are listed.
    ''' </summary>
    Private Function PGetDownAccID(ByVal oDataTable As DataTable, ByVal iAccID As Integer, ByVal iLevel2 As Integer, ByVal iCount As Integer) As String
        Dim drs As DataRow()
        Dim sAccID As String = Nothing
        If iCount < iLevel2 Then
            drs = oDataTable.Select("JParentID = " & iAccID.ToString)
            iCount += 1
            For Each dr As DataRow In drs
                sAccID &= dr.Item("JID").ToString & ","
                sAccID &= PGetDownAccID(oDataTable, dr.Item("JID"), iLevel2, iCount)
            Next

        End If
        Return sAccID
    End Function
    ''' <summary>
    ''' Lists iAccID and its ancestors while their depth, held in iCount, is at least iLevel1: depth
    ''' 3 with iLevel1 2 gives the account and its parent; a parent ID of 0 also stops the walk.
    ''' </summary>
    Private Function PGetUpAccID(ByVal oDataTable As DataTable, ByVal iAccID As Integer, ByVal iLevel1 As Integer, ByRef iCount As Integer) As String
        Dim drs As DataRow()
        Dim sAccID As String = Nothing
        If iCount >= iLevel1 Then
            If iAccID <> 0 Then
                drs = oDataTable.Select("JID = " & iAccID.ToString)
                iCount -= 1 '上一级别
                sAccID &= iAccID.ToString & ","
                sAccID &= PGetUpAccID(oDataTable, drs(0).Item("JParentID"), iLevel1, iCount)

            End If

        End If
        Return sAccID
    End Function

    Private Sub PGetAccLevel(ByVal oDataTable As DataTable, ByVal iAccID As Integer, ByRef iLevel As Integer)
        Dim drs As DataRow()
        If iAccID = 0 Then Exit Sub
        drs = oDataTable.Select("JID = " & iAccID.ToString)
        If drs.Length > 0 Then
            iLevel = iLevel + 1 '上一级别
            PGetAccLevel(oDataTable, drs(0).Item("JParentID"), iLevel)
        End If
    End Sub

    ''' <summary>
    ''' iCount is the depth of rows under iParentID, 1 for children of 0. A row is listed when its
    ''' depth is at least iLevel1, and rows are selected only within iLevel2, so bounds 2 and 3 walk
    ''' top-level rows without listing them and never reach depth 4. iAccID narrows only the first
    ''' level.
    ''' </summary>
    Private Function PGetChildIDbyLevel(ByVal oDataTable As DataTable, ByVal iParentID As Integer, ByVal iLevel1 As Integer, ByVal iLevel2 As Integer, ByVal iCount As Integer, ByVal iAccID As Integer) As String
        Dim sList As String
        Dim dr As DataRow
        Dim drs As DataRow()
        sList = Nothing
        If iCount <= iLevel2 Then
            If iAccID > 0 Then
                drs = oDataTable.Select("JParentID = " & iParentID.ToString & " and JID=" & iAccID.ToString)
            Else
                drs = oDataTable.Select("JParentID = " & iParentID.ToString)
            End If

            iCount += 1
            For Each dr In drs
                iParentID = dr.Item("JID")
                If iCount > iLevel1 Then
                    sList &= iParentID.ToString & ","
                End If

                sList &= PGetChildIDbyLevel(oDataTable, iParentID, iLevel1, iLevel2, iCount, 0)
            Next


        End If
        PGetChildIDbyLevel = sList
    End Function
    ''' <summary>
    ''' Returns one row per node in depth-first order: its ID, then the names from the top down in
    ''' sColName_1, sColName_2 and so on, with deeper columns DBNull. A (1) over B (2) over C (3)
    ''' gives (1, A), (2, A, B), (3, A, B, C); a start ID with no row gives an empty table.
    ''' </summary>
    Public Function PTreeTable(ByVal oDataTable As DataTable, ByVal sColName As String, ByVal iParentID As Integer) As DataTable
        Dim bln As Boolean
        Dim iCount As Integer
        Dim oNewColumn As DataColumn
        Dim oNewRow As DataRow
        Dim oCol As DataColumn
        Dim oTempTable As DataTable
        Dim oRow As DataRow
        Dim drs As DataRow()
        Dim sFirstColName As String

        Dim sPreID As String
        Dim sColumnName As String
        Dim sColName1 As String

        Dim oNewTable As DataTable = Nothing
        oTempTable = New DataTable
        sFirstColName = Replace(sColName, "Name", "ID") '生成名称对应的ID列名,用于删除主要科目类别或片区的代码列
        oNewColumn = New DataColumn
        oNewColumn.ColumnName = sFirstColName
        oNewColumn.DataType = GetType(Integer)
        oTempTable.Columns.Add(oNewColumn)

        iCount += 1
        sPreID = sColName & "_" & iCount.ToString
        sColName1 = sPreID
        oNewColumn = New DataColumn
        oNewColumn.ColumnName = sColName1
        oTempTable.Columns.Add(oNewColumn)
        If iParentID = 0 Then
            drs = oDataTable.Select("JParentID=" & iParentID.ToString)
        Else
            drs = oDataTable.Select("JID=" & iParentID.ToString)
        End If
        For Each oRow In drs
            oNewRow = oTempTable.NewRow
            oNewRow(sFirstColName) = oRow("JID")
            oNewRow(sColName1) = oRow.Item(sColName)
            oTempTable.Rows.Add(oNewRow)
        Next

        bln = False
        ' Each pass copies every row into a table with one more name column and expands only the
        ' rows from the previous pass, those with a value in sPreID, adding one row per child; a
        ' pass that finds no children ends the loop.
        While bln = False
            bln = True
            iCount += 1
            sColumnName = sColName & "_" & iCount.ToString
            oNewTable = oTempTable.Clone
            oNewColumn = New DataColumn
            oNewColumn.ColumnName = sColumnName
            oNewTable.Columns.Add(oNewColumn)
            For Each oNewRow In oTempTable.Rows
                oRow = oNewTable.NewRow
                For Each oCol In oNewRow.Table.Columns
                    oRow(oCol.ColumnName) = oNewRow(oCol)
                Next

                oNewTable.Rows.Add(oRow)
                If IsDBNull(oNewRow(sPreID)) = False Then
                    ' Only the ID and name columns exist here, so this skips expanding a row whose
                    ' ID column is named JClassID or JAreaID and holds 0, since the children of 0
                    ' would be the top-level rows again.
                    If oNewRow.Table.Columns.Contains("JClassID") = True AndAlso oNewRow("JClassID") = 0 Then
                        Continue For
                    Else
                        If oNewRow.Table.Columns.Contains("JAreaID") = True AndAlso oNewRow("JAreaID") = 0 Then
                            Continue For
                        End If
                    End If
                    drs = oDataTable.Select("JParentID=" & oNewRow(sFirstColName).ToString)
                    If drs.Length > 0 Then
                        bln = False
                    End If
                    For Each oChildRow As DataRow In drs
                        oRow = oNewTable.NewRow
                        For Each oCol In oNewRow.Table.Columns
                            oRow(oCol.ColumnName) = oNewRow(oCol)
                        Next
                        oRow(sFirstColName) = oChildRow.Item("JID")
                        oRow(sColumnName) = oChildRow.Item(sColName)
                        oNewTable.Rows.Add(oRow)
                    Next
                End If
            Next
            oTempTable = oNewTable.Copy
            sPreID = sColumnName
        End While
        oNewTable.Columns.Remove(sColumnName)
        PTreeTable = oNewTable
    End Function


    ''' <summary>
    ''' Replaces oSourceDataSet with a copy whose first table gains PTreeTable's level name columns,
    ''' filled per row by matching sBasicIDColName, and returns how many level columns remain.
    ''' sBasicIDColName must be PTreeTable's ID column and also exist in the source; sAddOrderFields
    ''' must not be Nothing.
    ''' </summary>
    Public Function PLevelReport(ByRef oSourceDataSet As DataSet, ByVal oBasicDataTable As DataTable, ByVal sBasicIDColName As String, ByVal sBasicNameColName As String, ByVal iBasicParentID As Integer, ByVal sAddOrderFields As String) As Integer

        Dim iTmp As Integer
        Dim iMaxColID As Integer
        Dim iColCount As Integer
        Dim oDc As DataColumn
        Dim oDr As DataRow
        Dim drs As DataRow()
        Dim sOrderFields As String = Nothing
        Dim oTempDataTable As DataTable
        Dim oTempDataSet As DataSet
        Dim oNewDataSet As DataSet
        '转换成阶梯式的表
        oTempDataTable = PTreeTable(oBasicDataTable, sBasicNameColName, iBasicParentID)
        iColCount = oTempDataTable.Columns.Count - 1 '总的阶梯数据个数
        '生成分组字段的字符串
        For Each oDc In oTempDataTable.Columns
            If oDc.ColumnName <> sBasicIDColName Then
                If sOrderFields = "" Then
                    sOrderFields = oDc.ColumnName
                Else
                    sOrderFields = sOrderFields & "," & oDc.ColumnName
                End If
            End If
        Next
        oTempDataSet = New DataSet
        ' The shared table name makes Merge put the source columns and rows into the tree table,
        ' whose own rows keep a DBNull ID.
        oTempDataSet.Tables.Add(oTempDataTable.Copy)
        oTempDataSet.Tables(0).TableName = oSourceDataSet.Tables(0).TableName
        oTempDataSet.Tables(0).Columns.Remove(sBasicIDColName)
        oTempDataSet.Merge(oSourceDataSet)
        oSourceDataSet = oTempDataSet.Clone
        ' The filter drops those tree rows and keeps source rows with an ID of 0 or above, or
        ' exactly -1000.
        oSourceDataSet.Merge(oTempDataSet.Tables(0).Select(sBasicIDColName & ">0  or " & sBasicIDColName & "=0 or " & sBasicIDColName & "=-1000", sOrderFields))
        For Each oDr In oSourceDataSet.Tables(0).Rows
            drs = oTempDataTable.Select(sBasicIDColName & "=" & oDr.Item(sBasicIDColName).ToString)
            If drs.Length > 0 Then
                For Each oDc In oTempDataTable.Columns
                    If oDc.ColumnName <> sBasicIDColName Then
                        If IsDBNull(drs(0).Item(oDc)) = False Then
                            oDr.Item(oDc.ColumnName) = drs(0).Item(oDc)
                            ' iTmp counts the names copied, which equals the matched node's level
                            ' in the tree table; unmatched rows count 0.
                            iTmp += 1
                        End If
                    End If
                Next
            End If
            If iMaxColID < iTmp Then
                iMaxColID = iTmp
            End If

            iTmp = 0
        Next
        ' Sorting after the names are filled puts a parent's row before its children's rows, since
        ' DBNull in the deeper columns sorts ahead of any name.
        oNewDataSet = oSourceDataSet.Clone
        If sAddOrderFields.Length > 0 Then
            oNewDataSet.Merge(oSourceDataSet.Tables(0).Select("", sOrderFields & "," & sAddOrderFields))
        Else
            oNewDataSet.Merge(oSourceDataSet.Tables(0).Select("", sOrderFields))
        End If
        oSourceDataSet = oNewDataSet

        ' A tree four levels deep whose matched rows reach only depth 2 loses its _3 and _4 name
        ' columns and returns 2.
        For iTmp = iMaxColID + 1 To iColCount
            oSourceDataSet.Tables(0).Columns.Remove(sBasicNameColName & "_" & iTmp.ToString)
        Next
        iColCount = iMaxColID
        PLevelReport = iColCount
    End Function
End Class
