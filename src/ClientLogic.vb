' Shared helpers for bill-entry forms. They look up names by ID through ClientData.PSelect,
' replace DBNull cells with "" or 0, find duplicate codes in tables or views, compute the next
' bill number, sum a column and split trailing digits off a code. They also copy goods fields from
' a source row into a bill detail row, and read, filter, merge and write DataSets as XML files.
' When SystemPara.iVerID is in the 60s, they relabel controls and dataset rows by replacing the
' words 颜色 (colour) and 尺码 (size) with custom field names. The class keeps no state of its own, so
' every method works only on its arguments and on the ClientPara and SystemPara values it reads.
Imports System
Imports System.Data
Imports System.Windows.Forms
Imports ClientDataManage
Imports SystemShare
Public Class ClientLogic
    '将业务逻辑中通用的方法提出来
    Public Function PIDtoName(ByVal iVID As Integer, ByVal sVTableName As String, ByVal sVNameCol As String) As String
        Dim mydata As New ClientData
        Dim ds As DataSet
        Dim sName As String, sCondition = " Where JID = " & iVID
        ds = mydata.PSelect(sVTableName, sCondition, True)
        ' OrElse matters here: when ds is Nothing, the Tables(0) check is never evaluated.
        If ds Is Nothing OrElse ds.Tables(0).Rows.Count = 0 Then
            sName = ""
        Else
            sName = ds.Tables(0).Rows(0).Item(sVNameCol)
        End If
        Return sName
    End Function

    ''' <summary>
    ''' Runs on the row at position iRownum of the first table, not on the myRow passed in. Every
    ''' String column holding DBNull becomes "" and every Decimal column holding DBNull becomes 0.
    ''' Columns of any other type keep DBNull. sCellLeaveText is set to "" or "0" by the last column
    ''' that was replaced, so the caller's cell text matches the cleaned value. If no column was
    ''' null, it is left unchanged.
    ''' </summary>
    Public Shared Sub PChkDataColNull(ByVal myDataset As DataSet, ByVal myRow As DataRow, ByRef sCellLeaveText As String, ByVal iRownum As Integer)
        '检测行中的Null值并改变
        myRow = myDataset.Tables(0).Rows(iRownum)
        Dim col As DataColumn
        For Each col In myDataset.Tables(0).Columns
            If col.DataType Is GetType(String) Then
                If myRow(col.ColumnName) Is DBNull.Value Then
                    myRow(col.ColumnName) = ""
                    sCellLeaveText = ""
                End If
            ElseIf col.DataType Is GetType(Decimal) Then
                If myRow(col.ColumnName) Is DBNull.Value Then
                    myRow(col.ColumnName) = 0
                    ' The Decimal 0 is converted to the ByRef String, so the caller receives "0".
                    sCellLeaveText = 0
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies the same null replacement to one row at the start of an edit, working over the
    ''' columns of the row's own table. The sCellEnterText argument is not read.
    ''' </summary>
    Public Shared Sub PChkDataColNull(ByRef myRow As DataRow, ByVal sCellEnterText As String)
        Dim col As DataColumn
        '在开始编辑时,检查是否为null
        If myRow.RowState = DataRowState.Deleted Then Exit Sub
        For Each col In myRow.Table.Columns
            If col.DataType Is GetType(String) Then
                If myRow(col.ColumnName) Is DBNull.Value Then
                    myRow(col.ColumnName) = ""
                End If
            ElseIf col.DataType Is GetType(Decimal) Then
                If myRow(col.ColumnName) Is DBNull.Value Then
                    myRow(col.ColumnName) = 0
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Finds the first row in the first table whose sCol value equals sName ignoring case, skipping
    ''' deleted rows and DBNull cells. It returns that row's position in Rows, counting deleted
    ''' rows, or -1 when nothing matches. For example, with codes "a01", deleted "A02" and "A02",
    ''' the name "a02" returns 2.
    ''' </summary>
    Public Function PChkUniqueCode(ByVal myDataDS As DataSet, ByVal sCol As String, ByVal sName As String) As Integer
        Dim i As Integer
        PChkUniqueCode = -1
        For i = 0 To myDataDS.Tables(0).Rows.Count - 1
            If myDataDS.Tables(0).Rows(i).RowState <> DataRowState.Deleted Then
                If Not (myDataDS.Tables(0).Rows(i).Item(sCol) Is DBNull.Value) Then
                    ' ToUpper is called late-bound on the cell object, so a non-string column
                    ' value needs a ToUpper member at run time.
                    If myDataDS.Tables(0).Rows(i).Item(sCol).ToUpper = sName.ToUpper Then
                        PChkUniqueCode = i
                        Exit For
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' DataView variant for checking a code while a grid line is edited. The match at view position
    ''' iLineCount is ignored, so the edited row never counts as its own duplicate. The result is a
    ''' view position rather than a table index, and -1 means no other row has the code.
    ''' </summary>
    Public Function PChkUniqueCode(ByVal myDataView As DataView, ByVal sCol As String, ByVal sName As String, ByVal iLineCount As Integer) As Integer
        Dim i As Integer
        PChkUniqueCode = -1
        For i = 0 To myDataView.Count - 1
            If myDataView.Item(i).Row.RowState <> DataRowState.Deleted Then
                If Not (myDataView.Item(i).Item(sCol) Is DBNull.Value) Then
                    ' With And, both comparisons always run; the first match at a position other
                    ' than iLineCount ends the loop.
                    If myDataView.Item(i).Item(sCol).toUpper = sName.ToUpper And i <> iLineCount Then
                        PChkUniqueCode = i
                        Exit For
                    End If
                End If
            End If
        Next
    End Function
    '返回计算后的单号
    Public Function PAddBillNum(ByVal iDept As Integer, ByVal iBillInfoID As Integer, ByVal sMonth As String) As String
        Dim sBillNum As String, iNextBill As Integer
        Dim sCondition As String
        Dim ds As New DataSet
        Dim mydata As New ClientData
        Dim clsSys As New SystemLogic
        ' Val turns the month text into a number, so "03" becomes 3 and non-numeric text becomes
        ' 0.
        sCondition = " Where JDeptID =" & iDept & " and JBillInfoID =" & iBillInfoID & " and JMonthNO = " & Val(sMonth)
        ds = mydata.PSelect("TBillNumber", sCondition, True)
        If ds.Tables(0).Rows.Count > 0 Then
            iNextBill = ds.Tables(0).Rows(0).Item("JBillLastNO")
        End If
        sBillNum = clsSys.ToLenStr(iNextBill + 1, 6, "0"c)
        Return sBillNum
    End Function
    '计算一列的合计
    Public Function PSum(ByVal myDataview As DataView, ByVal sCol As String) As Decimal
        Dim iLine As Integer
        Dim myRow As DataRow
        PSum = 0
        For iLine = 0 To myDataview.Count - 1
            myRow = myDataview.Item(iLine).Row
            If myRow.RowState <> DataRowState.Deleted Then
                If myRow.Table.Columns.Contains(sCol) Then
                    If myRow.Item(sCol) IsNot DBNull.Value Then
                        PSum += myRow.Item(sCol)
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Splits strCode1 in place into a leading part and a run of at most nine trailing ASCII
    ''' digits, which goes to strCode2. It scans from the end until it meets a non-digit or has
    ''' taken nine characters. For example, "AB123" stops at i = 2 on "B", giving strCode1 "AB" and
    ''' strCode2 "123". An all-digit code of up to nine characters ends with i = 0, so strCode1
    ''' becomes "". The return value is always True.
    ''' </summary>
    Public Function PGetRightNumber(ByRef strCode1 As String, ByRef strCode2 As String) As Boolean
        '将字符串过滤为数字和字符两个部分
        Dim i As Integer, iStrLen As Integer
        Dim iAscii As Byte

        iStrLen = Len(strCode1)
        For i = iStrLen To 1 Step -1
            iAscii = Asc(Mid(strCode1, i, 1))
            ' The condition iStrLen - i > 8 stops the scan once i is nine places from the end,
            ' which caps the digit part at nine characters.
            If iAscii < 48 Or iAscii > 57 Or (iStrLen - i > 8) Then
                Exit For
            End If
        Next
        ' Both parts are cut at i: everything after i is the numeric tail and the first i
        ' characters are the prefix.
        strCode2 = Mid(strCode1, i + 1)
        strCode1 = Mid(strCode1, 1, i)
        Return True
    End Function

    '商品的ROW赋到表体
    Public Sub PGoodsRowToRow(ByRef TagRow As DataRow, ByVal SourceRow As DataRow, ByVal iBillUse As Integer, Optional ByVal iSuitID As Integer = 0)
        If iBillUse = 0 Then
            If TagRow.Table.Columns.Contains("JGoodsID") And SourceRow.Table.Columns.Contains("JID") Then
                TagRow("JGoodsID") = SourceRow("JID")
            End If
        ElseIf iBillUse = 1 Then
            If TagRow.Table.Columns.Contains("JGoodsID") And SourceRow.Table.Columns.Contains("JGoodsID") Then
                TagRow("JGoodsID") = SourceRow("JGoodsID")
            End If
        End If
        If TagRow.Table.Columns.Contains("JPointSalePrice") And SourceRow.Table.Columns.Contains("JPointSalePrice") Then
            TagRow("JPointSalePrice") = SourceRow("JPointSalePrice")
        End If
        ' JSuitID and JGridQty are set only when a suit ID above 0 is passed; JGridQty is then
        ' fixed at 1.
        If TagRow.Table.Columns.Contains("JSuitID") And iSuitID > 0 Then
            TagRow("JSuitID") = iSuitID
        End If
        If TagRow.Table.Columns.Contains("JGridQty") And iSuitID > 0 Then
            TagRow("JGridQty") = 1
        End If
        If TagRow.Table.Columns.Contains("JBarCode") Then
            TagRow("JBarCode") = SourceRow("JBarCode")
        End If
        TagRow("JGoodsCode") = SourceRow("JGoodsCode")
        TagRow("JGoodsName") = SourceRow("JGoodsName")
        If TagRow.Table.Columns.Contains("JModel") And SourceRow.Table.Columns.Contains("JModel") Then
            TagRow("JModel") = SourceRow("JModel")
        End If
        If TagRow.Table.Columns.Contains("JUnit") And SourceRow.Table.Columns.Contains("JUnit") Then
            TagRow("JUnit") = SourceRow("JUnit")
        End If
    End Sub


    ''' <summary>
    ''' Bar-code entry variant that copies a wider field set. The ID rule for iBillUse matches
    ''' PGoodsRowToRow. Several columns are checked only on the target side, so the source must also
    ''' have JGoodsCode, JGoodsName, JModel, JUnit, JBarCode and JSale3Price whenever the target
    ''' does.
    ''' </summary>
    Public Sub PGoodsRowToRowBarCode(ByRef TagRow As DataRow, ByVal SourceRow As DataRow, ByVal iBillUse As Integer)
        If iBillUse = 0 Then
            TagRow("JGoodsID") = SourceRow("JID")
        ElseIf iBillUse = 1 Then
            TagRow("JGoodsID") = SourceRow("JGoodsID")
        End If
        If TagRow.Table.Columns.Contains("JGoodsCode") Then
            TagRow("JGoodsCode") = SourceRow("JGoodsCode")
        End If
        If TagRow.Table.Columns.Contains("JGoodsName") Then
            TagRow("JGoodsName") = SourceRow("JGoodsName")
        End If
        If TagRow.Table.Columns.Contains("JPlace") AndAlso SourceRow.Table.Columns.Contains("JPlace") Then
            TagRow("JPlace") = SourceRow("JPlace")
        End If
        If TagRow.Table.Columns.Contains("JModel") Then
            TagRow("JModel") = SourceRow("JModel")
        End If
        If TagRow.Table.Columns.Contains("JMemo") AndAlso SourceRow.Table.Columns.Contains("JMemo") Then
            TagRow("JMemo") = SourceRow("JMemo")
        End If
        If TagRow.Table.Columns.Contains("JUnit") Then
            TagRow("JUnit") = SourceRow("JUnit")
        End If
        If TagRow.Table.Columns.Contains("JBarCode") Then
            TagRow("JBarCode") = SourceRow("JBarCode")
        End If
        If TagRow.Table.Columns.Contains("JSale3Price") Then
            TagRow("JSale3Price") = SourceRow("JSale3Price")
        End If
        ' The discount rate comes from ClientPara.dClientDisc, not from the source row, and is
        ' written only when that value is above 0.
        If TagRow.Table.Columns.Contains("JDiscRate") And ClientPara.dClientDisc > 0 Then
            TagRow("JDiscRate") = ClientPara.dClientDisc
        End If

        ' The brand name is taken from the source when present. Otherwise it is looked up from
        ' JBrandID through PGetBrandName, which can return Nothing when no brand row exists.
        If TagRow.Table.Columns.Contains("JBrandName") Then
            If SourceRow.Table.Columns.Contains("JBrandName") Then
                TagRow("JBrandName") = SourceRow("JBrandName")
            ElseIf SourceRow.Table.Columns.Contains("JBrandID") Then
                TagRow("JBrandName") = PGetBrandName(SourceRow("JBrandID")) '2011.1.4添加
            End If
        End If
        If TagRow.Table.Columns.Contains("JPointSalePrice") And SourceRow.Table.Columns.Contains("JPointSalePrice") Then
            TagRow("JPointSalePrice") = SourceRow("JPointSalePrice")
        End If
        ' The amount uses the target's current JGridQty, so that column must already hold a
        ' quantity before this call. For example, a price of 12.5 and a quantity of 2 give 25.
        If TagRow.Table.Columns.Contains("JPointSaleAmt") Then
            TagRow("JPointSaleAmt") = SourceRow("JPointSalePrice") * TagRow("JGridQty")
        End If
        If TagRow.Table.Columns.Contains("JStockQty") And SourceRow.Table.Columns.Contains("JStockQty") Then
            TagRow("JStockQty") = SourceRow("JStockQty")
        End If
        If TagRow.Table.Columns.Contains("JMultiUnitID") And SourceRow.Table.Columns.Contains("JMultiUnitID") Then
            TagRow("JMultiUnitID") = SourceRow("JMultiUnitID")
        End If
        If TagRow.Table.Columns.Contains("JMultiunitText") And SourceRow.Table.Columns.Contains("JMultiunitText") Then
            TagRow("JMultiunitText") = SourceRow("JMultiunitText")
        End If
        If TagRow.Table.Columns.Contains("JTransRate") And SourceRow.Table.Columns.Contains("JTransRate") Then
            TagRow("JTransRate") = SourceRow("JTransRate")
        End If
        ' This runs after the JTransRate copy above, so when the source has JDefaultTransRate,
        ' that value overwrites the copied rate.
        If TagRow.Table.Columns.Contains("JTransRate") And SourceRow.Table.Columns.Contains("JDefaultTransRate") Then
            TagRow("JTransRate") = SourceRow("JDefaultTransRate")
        End If
        If TagRow.Table.Columns.Contains("JColorName") And SourceRow.Table.Columns.Contains("JColorName") Then
            TagRow("JColorName") = SourceRow("JColorName")
        End If
        If TagRow.Table.Columns.Contains("JSale4Price") And SourceRow.Table.Columns.Contains("JSale4Price") Then
            TagRow("JSale4Price") = SourceRow("JSale4Price")
        End If
        If TagRow.Table.Columns.Contains("JSale5Price") And SourceRow.Table.Columns.Contains("JSale5Price") Then
            TagRow("JSale5Price") = SourceRow("JSale5Price")
        End If
        If TagRow.Table.Columns.Contains("JSale6Price") And SourceRow.Table.Columns.Contains("JSale6Price") Then
            TagRow("JSale6Price") = SourceRow("JSale6Price")
        End If
        If TagRow.Table.Columns.Contains("JSale7Price") And SourceRow.Table.Columns.Contains("JSale7Price") Then
            TagRow("JSale7Price") = SourceRow("JSale7Price")
        End If
        If TagRow.Table.Columns.Contains("JRefCostPrice") And SourceRow.Table.Columns.Contains("JRefCostPrice") Then
            TagRow("JRefCostPrice") = SourceRow("JRefCostPrice")
        End If
        '----add 20100608
        If TagRow.Table.Columns.Contains("JWholesaleprice") And SourceRow.Table.Columns.Contains("JWholesaleprice") Then
            TagRow("JWholesaleprice") = SourceRow("JWholesaleprice")
        End If
        ' Rows of the VSecondPromoleGrid table get a fixed JQty of 2.
        If TagRow.Table.TableName = "VSecondPromoleGrid" AndAlso TagRow.Table.Columns.Contains("JQty") Then
            TagRow("JQty") = 2
        End If
        ' JQualityPeriod is copied only when SystemPara.iVerID is exactly 50.
        If SystemPara.iVerID = 50 AndAlso (TagRow.Table.Columns.Contains("JQualityPeriod") And SourceRow.Table.Columns.Contains("JQualityPeriod")) Then
            TagRow("JQualityPeriod") = SourceRow("JQualityPeriod")
        End If
        If TagRow.Table.Columns.Contains("JDrawingNumber") And SourceRow.Table.Columns.Contains("JDrawingNumber") Then
            TagRow("JDrawingNumber") = SourceRow("JDrawingNumber")
        End If

    End Sub

    ''' <summary>
    ''' Narrower copy used when goods are picked into a bill. It follows the same iBillUse ID rule
    ''' and target-only column checks as PGoodsRowToRowBarCode, but copies no place, memo, discount,
    ''' amount or extra sale-price columns. When SystemPara.iVerID is 50, it also copies quality
    ''' period, batch code and the two date columns.
    ''' </summary>
    Public Sub PGoodsRowToRowBarCodebySeleBill(ByRef TagRow As DataRow, ByVal SourceRow As DataRow, ByVal iBillUse As Integer)
        If iBillUse = 0 Then
            TagRow("JGoodsID") = SourceRow("JID")
        ElseIf iBillUse = 1 Then
            TagRow("JGoodsID") = SourceRow("JGoodsID")
        End If
        If TagRow.Table.Columns.Contains("JGoodsCode") Then
            TagRow("JGoodsCode") = SourceRow("JGoodsCode")
        End If
        If TagRow.Table.Columns.Contains("JGoodsName") Then
            TagRow("JGoodsName") = SourceRow("JGoodsName")
        End If
        If TagRow.Table.Columns.Contains("JModel") Then
            TagRow("JModel") = SourceRow("JModel")
        End If
        If TagRow.Table.Columns.Contains("JUnit") Then
            TagRow("JUnit") = SourceRow("JUnit")
        End If
        If TagRow.Table.Columns.Contains("JBarCode") Then
            TagRow("JBarCode") = SourceRow("JBarCode")
        End If
        If TagRow.Table.Columns.Contains("JSale3Price") Then
            TagRow("JSale3Price") = SourceRow("JSale3Price")
        End If
        If TagRow.Table.Columns.Contains("JBrandName") Then
            If SourceRow.Table.Columns.Contains("JBrandName") Then
                TagRow("JBrandName") = SourceRow("JBrandName")
            ElseIf SourceRow.Table.Columns.Contains("JBrandID") Then
                TagRow("JBrandName") = PGetBrandName(SourceRow("JBrandID")) '2011.1.4添加
            End If
        End If
        If TagRow.Table.Columns.Contains("JPointSalePrice") And SourceRow.Table.Columns.Contains("JPointSalePrice") Then
            TagRow("JPointSalePrice") = SourceRow("JPointSalePrice")
        End If
        '2010.1.21增加其他三个字段，直接套用条码信息表
        If TagRow.Table.Columns.Contains("JMultiUnitID") And SourceRow.Table.Columns.Contains("JMultiUnitID") Then
            TagRow("JMultiUnitID") = SourceRow("JMultiUnitID")
        End If
        If TagRow.Table.Columns.Contains("JMultiunitText") And SourceRow.Table.Columns.Contains("JMultiunitText") Then
            TagRow("JMultiunitText") = SourceRow("JMultiunitText")
        End If
        If TagRow.Table.Columns.Contains("JTransRate") And SourceRow.Table.Columns.Contains("JTransRate") Then
            TagRow("JTransRate") = SourceRow("JTransRate")
        End If
        If SystemPara.iVerID = 50 Then
            If TagRow.Table.Columns.Contains("JQualityPeriod") And SourceRow.Table.Columns.Contains("JQualityPeriod") Then
                TagRow("JQualityPeriod") = SourceRow("JQualityPeriod")
            End If
            If TagRow.Table.Columns.Contains("JBatchCode") And SourceRow.Table.Columns.Contains("JBatchCode") Then
                TagRow("JBatchCode") = SourceRow("JBatchCode")
            End If
            If TagRow.Table.Columns.Contains("JExpirationDaten") And SourceRow.Table.Columns.Contains("JExpirationDaten") Then
                TagRow("JExpirationDaten") = SourceRow("JExpirationDaten")
            End If
            If TagRow.Table.Columns.Contains("JProductiveDaten") And SourceRow.Table.Columns.Contains("JProductiveDaten") Then
                TagRow("JProductiveDaten") = SourceRow("JProductiveDaten")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns JClassName of the TBrand row whose JID equals iBrandID, or Nothing when the query
    ''' yields no dataset, no table or no row.
    ''' </summary>
    Private Function PGetBrandName(ByVal iBrandID As Integer) As String
        PGetBrandName = Nothing
        Dim mydata As New ClientData
        Dim ds As DataSet
        ds = mydata.PSelect("TBrand", " where JID = " & iBrandID, True)
        If Not ds Is Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
            PGetBrandName = ds.Tables(0).Rows(0)("JClassName")
        End If
    End Function

    ''' <summary>
    ''' Removes from table sTN every column whose name starts with an upper-case "D". The index
    ''' advances only when a column is kept, because removing one shifts the next column into
    ''' position i. For example, with columns A, D1, D2, B: D1 is removed at i = 1, D2 moves into
    ''' position 1 and is removed, and B is then kept.
    ''' </summary>
    Private Shared Sub PDeleViewRows(ByRef myDataSet As DataSet, ByVal sTN As String)
        Dim i As Integer = 0
        Dim iCount As Integer = myDataSet.Tables(sTN).Columns.Count
        Do While i < iCount
            Dim col As DataColumn = myDataSet.Tables(sTN).Columns.Item(i)
            If Left(col.ColumnName, 1) = "D" Then
                myDataSet.Tables(sTN).Columns.Remove(col)
                iCount = iCount - 1
            Else
                i = i + 1
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Loads an XML file with its schema from the application's startup folder and applies
    ''' sCondition as a DataTable.Select filter expression to the first table. It returns a new
    ''' DataSet holding the same schema and only the matching rows.
    ''' </summary>
    Public Shared Function PSelectFromHostXml(ByVal sFileName As String, ByVal sCondition As String) As DataSet
        Dim myDataset As New DataSet
        Dim GetRows() As DataRow
        Dim HostDs As New DataSet
        myDataset.ReadXml(Application.StartupPath & "\" & sFileName, XmlReadMode.ReadSchema)
        GetRows = myDataset.Tables(0).Select(sCondition)
        ' Clone copies only the structure, so the following Merge adds exactly the selected rows
        ' to an otherwise empty table.
        HostDs = myDataset.Clone()
        HostDs.Merge(GetRows)
        Return HostDs
    End Function

    ''' <summary>
    ''' Writes the DataSet with its inline schema, so PSelectFromHostXml can read it back with
    ''' ReadSchema. The path is used as given, not joined to the startup folder.
    ''' </summary>
    Public Sub PWriteToHostXml(ByVal sFileName As String, ByVal WtDataSet As DataSet)
        WtDataSet.WriteXml(sFileName, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>
    ''' Reads the file, merges UpDataSet into it and writes the result back to the same path. Merge
    ''' matches rows by primary key when the tables define one; otherwise the incoming rows are
    ''' added. The return value is always True, and any read or write failure surfaces as an
    ''' exception.
    ''' </summary>
    Public Function PUpdateSrvXml(ByVal sFileName As String, ByVal UpDataSet As DataSet) As Boolean
        Dim ds As New DataSet
        ds.ReadXml(sFileName, XmlReadMode.ReadSchema)
        ds.Merge(UpDataSet)
        PWriteToHostXml(sFileName, ds)
        Return True
    End Function


#Region "自定义"
    ''' <summary>
    ''' Runs only when Int(iVerID / 10) is 6, so for iVerID 60 through 69 (for example, 65 / 10 =
    ''' 6.5 truncates to 6). Each control is relabeled through PCustomControl, and the method then
    ''' recurses into its children. The children of a DataGrid are not walked; the grid itself is
    ''' relabeled by PCustomControl.
    ''' </summary>
    Public Shared Sub PCustomField(ByRef objcol As Control, ByVal sColorField As String, ByVal sSizeField As String) '自定义字段
        If Int(SystemPara.iVerID / 10) = 6 Then
            Dim TypeName As String, c As Control
            TypeName = ""
            TypeName = objcol.GetType().Name
            c = objcol
            If (c.HasChildren And TypeName <> "DataGrid") Then
                '自定义
                PCustomControl(TypeName, c, sColorField, sSizeField)
                For Each con As Control In c.Controls
                    PCustomField(con, sColorField, sSizeField)
                Next
            Else
                PCustomControl(TypeName, c, sColorField, sSizeField) '自定义
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the exact runtime type name, so a subclass with a different name matches no
    ''' case and is left unchanged. Every branch uses Select Case True, which applies only the first
    ''' matching case. Text containing both words therefore has only 颜色 replaced by sColorField.
    ''' </summary>
    Public Shared Sub PCustomControl(ByVal sName As String, ByRef col As Control, ByVal sColorField As String, ByVal sSizeField As String)
        Select Case sName
            Case "Label", "TabPage", "Button", "RadioButton"
                Dim tt As Boolean = True
                Select Case tt
                    Case col.Text.Contains("颜色")
                        col.Text = col.Text.Replace("颜色", sColorField)
                    Case col.Text.Contains("尺码")
                        col.Text = col.Text.Replace("尺码", sSizeField)
                End Select
            Case "ComboBox"
                Dim cm As ComboBox = col, i As Integer, sText() As String, j, k As String
                For i = 0 To cm.Items.Count - 1
                    ' Items of the form "颜色+尺码" are split on "+", each piece is replaced on its
                    ' own and the pieces are rejoined with " + ". This way both words in one item
                    ' can be replaced, giving "X + Y" for custom names X and Y.
                    If cm.Items.Item(i).ToString.Contains("+") Then
                        sText = cm.Items(i).ToString.Split("+"c)
                        j = ""
                        For Each k In sText
                            Dim tt As Boolean = True
                            Select Case tt
                                Case k.Trim.Contains("颜色")
                                    k = k.Replace("颜色", sColorField)
                                Case k.Trim.Contains("尺码")
                                    k = k.Replace("尺码", sSizeField)
                            End Select
                            If j = "" Then
                                j = k
                            Else
                                j = j + " + " + k
                            End If
                        Next
                        cm.Items(i) = j
                    Else
                        Dim tt As Boolean = True
                        Select Case tt
                            Case cm.Items.Item(i).ToString.Contains("颜色")
                                cm.Items(i) = cm.Items(i).ToString.Replace("颜色", sColorField)
                            Case cm.Items.Item(i).ToString.Contains("尺码")
                                cm.Items(i) = cm.Items(i).ToString.Replace("尺码", sSizeField)
                        End Select
                    End If
                Next
            ' C1FlexGrid column captions are relabeled directly. This requires the
            ' C1.Win.C1FlexGrid library to be referenced.
            Case "C1FlexGrid"
                Dim g As C1.Win.C1FlexGrid.C1FlexGrid = col, i As C1.Win.C1FlexGrid.Column
                For Each i In g.Cols
                    Dim tt As Boolean = True
                    Select Case tt
                        Case i.Caption.Contains("颜色")
                            i.Caption = i.Caption.Replace("颜色", sColorField)
                        Case i.Caption.Contains("尺码")
                            i.Caption = i.Caption.Replace("尺码", sSizeField)
                    End Select
                Next
            Case "DataGrid"
                Dim Grid As DataGrid = col, dg As DataGridTableStyle, i As DataGridColumnStyle
                ' A DataGrid without table styles is skipped, since the headers live only in the
                ' first style's column styles.
                If Grid.TableStyles.Count = 0 Then Exit Select
                dg = Grid.TableStyles.Item(0)
                For Each i In dg.GridColumnStyles
                    Dim tt As Boolean = True
                    Select Case tt
                        Case i.HeaderText.Contains("颜色")
                            i.HeaderText = i.HeaderText.Replace("颜色", sColorField)
                        Case i.HeaderText.Contains("尺码")
                            i.HeaderText = i.HeaderText.Replace("尺码", sSizeField)
                    End Select
                Next
            Case "TreeView"
                Dim t As TreeView = col
                ' For the trvAuxClass tree, only the first root node is relabeled; every other
                ' tree is walked in full through PForEachTrv. TreeNode.ToString includes the node
                ' text, so the Contains check still sees the word.
                If t.Name = "trvAuxClass" Then
                    Dim tt As Boolean = True
                    Select Case tt
                        Case t.Nodes.Item(0).ToString.Contains("颜色")
                            t.Nodes.Item(0).Text = t.Nodes.Item(0).Text.Replace("颜色", sColorField)
                        Case t.Nodes.Item(0).ToString.Contains("尺码")
                            t.Nodes.Item(0).Text = t.Nodes.Item(0).Text.Replace("尺码", sSizeField)
                    End Select
                Else
                    PForEachTrv(t, sColorField, sSizeField)
                End If
            ' Only toolbar button tooltips are relabeled, not button text.
            Case "ToolBar"
                Dim TB As ToolBar = col, i As ToolBarButton
                For Each i In TB.Buttons
                    Dim tt As Boolean = True
                    Select Case tt
                        Case i.ToolTipText.Contains("颜色")
                            i.ToolTipText = i.ToolTipText.Replace("颜色", sColorField)
                        Case i.ToolTipText.Contains("尺码")
                            i.ToolTipText = i.ToolTipText.Replace("尺码", sSizeField)
                    End Select
                Next
        End Select
    End Sub

    ''' <summary>
    ''' GetNodeCount(True) counts nodes at every depth, so an empty tree is skipped before the roots
    ''' are walked.
    ''' </summary>
    Public Shared Sub PForEachTrv(ByRef tr As TreeView, ByVal sColorField As String, ByVal sSizeField As String)
        Dim node As TreeNode
        If tr.GetNodeCount(True) > 0 Then
            For Each node In tr.Nodes
                PForEachNode(node, sColorField, sSizeField)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Relabels a node and then recurses depth-first into its children. Nodes with and without
    ''' children get the same first-match replacement.
    ''' </summary>
    Public Shared Sub PForEachNode(ByRef n As TreeNode, ByVal sColorField As String, ByVal sSizeField As String)
        Dim child As TreeNode
        If n.Nodes.Count > 0 Then
            Dim t As Boolean = True
            Select Case t
                Case n.Text.Contains("颜色")
                    n.Text = n.Text.Replace("颜色", sColorField)
                Case n.Text.Contains("尺码")
                    n.Text = n.Text.Replace("尺码", sSizeField)
            End Select
            For Each child In n.Nodes
                PForEachNode(child, sColorField, sSizeField)
            Next
        Else
            Dim t As Boolean = True
            Select Case t
                Case n.Text.Contains("颜色")
                    n.Text = n.Text.Replace("颜色", sColorField)
                Case n.Text.Contains("尺码")
                    n.Text = n.Text.Replace("尺码", sSizeField)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' For iVerID 60 through 69, goes through every row of the first table. A JCustomName
    ''' containing 颜色 or 尺码 either has that word replaced with ClientPara.sColor or ClientPara.sSize
    ''' (when bChange is True) or is reset to JSystemName (when bChange is False). Rows whose
    ''' JCustomName contains neither word are left as they are, and a Nothing or empty dataset is
    ''' ignored.
    ''' </summary>
    Public Shared Sub PSetCustomField(ByRef objds As DataSet, ByVal bChange As Boolean)
        Dim dr As DataRow
        If Int(SystemPara.iVerID / 10) = 6 Then
            If objds IsNot Nothing AndAlso objds.Tables.Count > 0 AndAlso objds.Tables(0).Rows.Count > 0 Then
                For Each dr In objds.Tables(0).Rows
                    Dim tt As Boolean = True
                    Select Case tt
                        Case dr("JCustomName").ToString.Contains("颜色")
                            If bChange Then
                                dr("JCustomName") = dr("JCustomName").ToString.Replace("颜色", ClientPara.sColor)
                            Else
                                dr("JCustomName") = dr("JSystemName")
                            End If
                        Case dr("JCustomName").ToString.Contains("尺码")
                            If bChange Then
                                dr("JCustomName") = dr("JCustomName").ToString.Replace("尺码", ClientPara.sSize)
                            Else
                                dr("JCustomName") = dr("JSystemName")
                            End If
                    End Select
                Next
            End If
        End If
    End Sub

#End Region

End Class
