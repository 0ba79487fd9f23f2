' Helpers for the form's grids and data: they build and add DataGrid column styles, resolve lookup
' text boxes to IDs, renumber grid rows, collect department subtrees, import goods from Excel, and
' roll account balances up to parent accounts. The import path runs the ImportExcel dialog, hands
' its data set to objClientData, then in production mode adds product codes and renumbers rows
' against the process table, and finally appends a blank row through PInsRowAndFlashOrderID, which
' renumbers again. Several methods rely on form fields such as iFunctionID, bPressQuickKey,
' oIDName, objClientData, objSystemLogic and objMsg.
Imports C1.Win.C1FlexGrid

Imports SystemShare
Imports ClientDataManage

Partial Public Class UISupportForm

    Inherits SystemShare.ImeForm

#Region "增加Cols的列"
    '增加Cols的列


    Protected Sub PAddGridColByBodyCol(ByRef myDataGrid As DataGrid, ByVal gbcGridCol() As DataGridTextBoxColumn, ByVal sCon As String)
        Dim iX As Integer, iY As Integer
        Dim oDS As DataSet = Nothing
        Dim oRows() As DataRow
        Dim mysql As String
        ' The filter is chosen by the form's iFunctionID, not by a parameter; only the 1303 and
        ' Case Else branches leave out the JTaxRate row. The other branches differ only in spacing
        ' and letter case.
        Select Case iFunctionID
            Case 1410, 1411, 1412, 1414, 1416, 1417
                mysql = " where JFunctionID = " & iFunctionID & " order by JNameNumber"
            Case 1307, 1309
                mysql = " Where JFunctionID =" & iFunctionID & " Order By JNameNumber"
            Case 1203
                mysql = " Where JFunctionID =" & iFunctionID & "  Order By JNameNumber"
            Case 1199, 1299, 1101, 1201, 1106, 1206, 1114, 1214
                mysql = " Where JFunctionID =" & iFunctionID & "  Order By JNameNumber"
            Case 1301, 1302
                mysql = " Where JFunctionID =" & iFunctionID & " Order By JNameNumber"
            Case 1303
                mysql = " Where JFunctionID =" & iFunctionID & " and JFieldName not in ('JTaxRate') Order By JNameNumber"
            Case Else
                mysql = " Where JFunctionID =" & iFunctionID & " and JFieldName not in ('JTaxRate') Order By JNameNumber"
        End Select
        oDS = objClientData.PSelect("TBodyCol", mysql, True)
        ' sCon narrows the loaded configuration rows further. Because the query sorts by
        ' JNameNumber, columns are added in that order whatever their order in gbcGridCol.
        oRows = oDS.Tables(0).Select(sCon)
        For iX = 0 To oRows.Length - 1
            ' Entries in gbcGridCol may be Nothing and are skipped. The first entry whose
            ' MappingName matches the field name is used, and the search stops there whether or
            ' not it was added.
            For iY = 0 To gbcGridCol.Length - 1
                If gbcGridCol(iY) IsNot Nothing Then
                    If oRows(iX)("JFieldName") = gbcGridCol(iY).MappingName Then
                        ' Checking Contains first lets this run again on the same grid without
                        ' adding a column twice.
                        If myDataGrid.TableStyles(0).GridColumnStyles.Contains(gbcGridCol(iY).MappingName) = True Then
                            Exit For '存在就不加
                        Else
                            myDataGrid.TableStyles(0).GridColumnStyles.Add(gbcGridCol(iY))
                            Exit For
                        End If
                    End If
                End If
            Next
        Next
    End Sub

#End Region

#Region "设置Grid,Flexgridd的列"
    '设置Grid,Flexgrid  的列 

    Protected Sub PSetGridColumnStyle(ByRef myGridCol As System.Windows.Forms.DataGridTextBoxColumn, _
                                        ByVal sMpName As String, ByVal sFormat As String, _
                                        ByVal sHeaderTxt As String, ByVal bReadOnly As Boolean, _
                                        ByVal iWidth As Integer, ByVal sPosition As HorizontalAlignment, _
                                        Optional ByVal sContentPosition As HorizontalAlignment = HorizontalAlignment.Left)
        ' A new column object is created and returned through the ByRef argument, so whatever the
        ' caller's variable held before is replaced rather than edited.
        myGridCol = New DataGridTextBoxColumn
        myGridCol.Format = sFormat
        myGridCol.FormatInfo = Nothing
        myGridCol.HeaderText = sHeaderTxt
        myGridCol.MappingName = sMpName
        ' An empty NullText makes DBNull cells show blank instead of the grid's default null text.
        myGridCol.NullText = ""
        myGridCol.ReadOnly = bReadOnly
        myGridCol.Width = iWidth
        myGridCol.Alignment = sPosition
        myGridCol.TextBox.TextAlign = sContentPosition
    End Sub

#End Region

#Region "返回Idx控件的值"
    '返回Idx控件的值

    Protected Sub PGetidxCtrlValue(ByRef myRetID As Integer, ByRef MyTxtBox As System.Windows.Forms.TextBox, _
                                    ByVal sTName As String, ByVal sSeleColName As String, _
                                    ByVal sSeleColID As String, ByVal sCon As String)
        ' bPressQuickKey makes exactly one call do nothing and then clears itself, so a value just
        ' set by the quick key is not looked up again.
        If bPressQuickKey = True Then
            bPressQuickKey = False
            Exit Sub
        End If
        If PChkIdxText(MyTxtBox.Text) Then
            oIDName = PCodetoIDName(sCon, sTName, sSeleColName, sSeleColID)
            ' An iID of 0 from PCodetoIDName means no match: the text is cleared and focus
            ' returned so the user must re-enter it. On a match the box shows the name in place of
            ' the typed code.
            If oIDName.iID = 0 Then
                MyTxtBox.Text = ""
                MyTxtBox.Focus()
            Else
                MyTxtBox.Text = oIDName.sName
                myRetID = oIDName.iID
            End If
        End If
        ' An empty box always yields ID 0, including when a failed lookup has just cleared it.
        If MyTxtBox.Text = "" Then
            myRetID = 0
        End If
        sIdxTxChange = ""
    End Sub

#End Region

#Region "增加grid的orderID 和 更新"
    '增加grid的orderID

    Private Sub PReflashGridOrderID(ByRef oProcDT As DataTable, ByVal sCon As String, ByVal iOrderID As Integer)
        ' Every process row matching sCon gets the same order number; if nothing matches, nothing
        ' changes.
        Dim MyRows() As DataRow = oProcDT.Select(sCon)
        Dim myRow As DataRow
        For Each myRow In MyRows
            myRow("JGridOrderID") = iOrderID
        Next
    End Sub

    '更新grid的orderID
    Protected Sub PReflashGridOrderID(ByVal MyGridDT As DataTable, Optional ByRef oProcDT As DataTable = Nothing)
        Dim iX As Integer
        Dim iOrderID As Integer = 1
        ' Only CurrentRows are walked, so deleted rows are left out and the remaining rows are
        ' numbered 1..n with no gaps. Example: rows 1,2,3 with row 2 deleted become 1 and 2.
        Dim MyDataView As DataView = New DataView(MyGridDT, Nothing, Nothing, DataViewRowState.CurrentRows)
        Try
            For iX = 0 To MyDataView.Count - 1 '2012-4-9 增加oProcDT作处理（由于grid删除行后再保存处理流程时，grid商品行与proccess栏位序号不一致）
                ' Process rows are matched to a grid row by goods ID plus that row's old number:
                ' JGridOrderID for a row not yet saved (JBillID null or 0), JOrderID for a saved
                ' row. Each match is then given the row's new number, so after a grid row is
                ' deleted, process rows follow their goods line.
                If MyGridDT.Columns.Contains("JGoodsID") And (Not oProcDT Is Nothing) Then
                    '作业行删除或更改，对应商品行序号处理
                    If MyDataView.Item(iX)("JBillID") Is DBNull.Value OrElse MyDataView.Item(iX)("JBillID") = 0 Then
                        '新增时，赋JGridOrderID（非空）
                        PReflashGridOrderID(oProcDT, "JGridOrderID=" & MyDataView.Item(iX)("JGridOrderID") & " and JGoodsID = " & MyDataView.Item(iX)("JGoodsID"), iOrderID)
                    Else
                        '保存后，赋JGridOrderID（有值）
                        PReflashGridOrderID(oProcDT, "JGridOrderID=" & MyDataView.Item(iX)("JOrderID") & " and JGoodsID = " & MyDataView.Item(iX)("JGoodsID"), iOrderID)
                    End If
                    ' JOrderID is written only after the process rows have been matched on its old
                    ' value; swapping the order would make the match look for the new number.
                    MyDataView.Item(iX)("JOrderID") = iOrderID '作业行更改时，序号更新
                End If

                MyDataView.Item(iX)("JGridOrderID") = iOrderID

                ' In production mode a missing order number is filled in. A null or 0 on the first
                ' row becomes 1, and on a later row the previous row's JOrderID plus 1. Example:
                ' JOrderID 1, null, 0 gives 1, 2, 3. A value of 0 on the first row is only
                ' replaced when it is the only row.
                If ClientPara.bStartProduct Then '2012-5-17 (生产模式下)
                    If MyDataView.Item(iX)("JOrderID") IsNot DBNull.Value Then
                        If MyDataView.Count = 1 AndAlso MyDataView.Item(iX)("JOrderID") = 0 Then
                            MyDataView.Item(iX)("JOrderID") = 1
                        ElseIf iX > 0 AndAlso MyDataView.Item(iX)("JOrderID") = 0 Then
                            MyDataView.Item(iX)("JOrderID") = MyDataView.Item(iX - 1)("JOrderID") + 1
                        End If
                    Else
                        If iX = 0 AndAlso MyDataView.Item(iX)("JOrderID") Is DBNull.Value Then
                            MyDataView.Item(iX)("JOrderID") = 1
                        ElseIf iX > 0 AndAlso MyDataView.Item(iX)("JOrderID") Is DBNull.Value Then
                            MyDataView.Item(iX)("JOrderID") = MyDataView.Item(iX - 1)("JOrderID") + 1
                        End If
                    End If
                End If

                ' The counter advances once per visible row. An exception ends the loop silently,
                ' and rows already renumbered stay changed.
                iOrderID = iOrderID + 1
            Next

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Dim新row 和 rows序号一起处理"
    'Dim新row 和 rows序号一起处理

    Protected Sub PInsRowAndFlashOrderID(ByRef MyRow As DataRow, ByRef oDS As DataSet, ByVal iFuncID As Integer)
        ' The new row is inserted and cleared to its defaults by objSystemLogic before
        ' renumbering, so it takes the next number after the existing rows. No process table is
        ' passed, so only the grid's own numbers change.
        MyRow = objSystemLogic.PInsertRows(oDS)
        objSystemLogic.PClearRows(MyRow, iFuncID)
        Me.PReflashGridOrderID(oDS.Tables(0))
    End Sub

#End Region

#Region "获取部门资料"
    '获取部门资料 A单 不含自己
    Protected Function PGetSecondDeptByMoveBill(ByVal iDeptType As Integer, ByVal iDeptID As Integer) As DataSet
        Dim myRetDS As DataSet = Nothing
        ' Only departments with JDeptType above 0 are loaded, so departments of other types can
        ' never be returned.
        Dim oRetDS As DataSet = objClientData.PSelectByFields("TDepartment", _
                                                              "JID,JClassCode,JClassName,JParentID,JDeptType,JIndieDeptID ", _
                                                                  " Where JDeptType > 0", _
                                                                  True)
        If Not (oRetDS Is Nothing) Then
            ' Clone copies the schema without rows, so the caller gets a table of the same shape
            ' that is empty when nothing matches. If loading returned Nothing, Nothing is
            ' returned.
            myRetDS = oRetDS.Clone
            If oRetDS.Tables(0).Rows.Count > 0 Then
                Select Case iDeptType
                    ' Type 1 returns the department itself plus every type-2 descendant found by
                    ' PFindChileRows.
                    Case 1
                        Dim TempRows() As DataRow = oRetDS.Tables(0).Select("JID=" & iDeptID) '子节点
                        If TempRows.Length > 0 Then
                            myRetDS.Merge(TempRows)
                            PFindChileRows(oRetDS.Copy, iDeptID, myRetDS)
                        End If
                    ' Type 2 first reads the department's JIndieDeptID, then returns that
                    ' department plus its type-2 descendants. If either lookup finds no row, the
                    ' result stays empty.
                    Case 2
                        Dim TempRows() As DataRow = oRetDS.Tables(0).Select("JID=" & iDeptID)
                        If TempRows.Length > 0 Then
                            Dim TempRows1() As DataRow = oRetDS.Tables(0).Select("JID=" & CStr(TempRows(0)("JIndieDeptID")))
                            If TempRows1.Length > 0 Then
                                myRetDS.Merge(TempRows1)
                                PFindChileRows(oRetDS.Copy, TempRows1(0)("JID"), myRetDS)
                            End If
                        End If
                    ' Any other type returns only the department itself.
                    Case Else
                        Dim TempRows() As DataRow = oRetDS.Tables(0).Select("JID=" & iDeptID)
                        If TempRows.Length > 0 Then
                            myRetDS.Merge(TempRows)
                        End If
                End Select

            End If
        End If
        Return myRetDS
    End Function
    '递归 查找子节点
    Private Sub PFindChileRows(ByVal myDS As DataSet, ByVal myParentID As Integer, ByRef myRetDS As DataSet)
        Dim iX As Integer
        ' The descent goes only through children of JDeptType 2; a child of another type is not
        ' returned, and the search does not continue below it. Each match is merged, and then its
        ' own children are searched depth-first.
        Dim myRows() As DataRow = myDS.Tables(0).Select("JDeptType=2 and JParentID=" & myParentID)
        If myRows.Length > 0 Then
            myRetDS.Merge(myRows)
            For iX = 0 To myRows.Length - 1
                PFindChileRows(myDS, myRows(iX)("JID"), myRetDS)
            Next
        End If
    End Sub

#End Region


    ''' <summary>
    ''' 打开Godex打印设置窗体
    ''' </summary>
    ''' <param name="oMyGoodsDS">商品资料</param>
    ''' <param name="iMyVerID">功能ID</param>
    Protected Sub PUseGodexPrint(ByVal oMyGoodsDS As DataSet, ByVal iMyVerID As Integer)
        Dim myGodexPrintSetting As New GodexPrintSettingForm

        ' The dialog gets a copy of the goods data, so changes it makes do not reach the caller's
        ' data set.
        myGodexPrintSetting.oGoodsDS = oMyGoodsDS.Copy
        myGodexPrintSetting.iMyVerID = iMyVerID

        ' ShowDialog blocks until the dialog closes, so disposing right after it is done once the
        ' user is finished.
        myGodexPrintSetting.ShowDialog()
        myGodexPrintSetting.Dispose()
    End Sub

    ''' <summary>
    ''' In条件为父节点ID，返回此父节点下所有最末级节点ID构成的文本，节点间以逗号分隔
    ''' </summary>
    Protected Function PGetChildClassSqlText(ByVal oDataTable As DataTable, ByVal iParentID As Integer) As String
        Dim iChildCount As Integer
        Dim sRetIDText As String = Nothing
        Dim oRows() As DataRow
        ' A parent ID of 0 or less returns Nothing. A parent with no children returns itself.
        ' Example: parent 5 with a leaf child 7 and a child 8 whose only child is 9 gives ",7,9";
        ' a leaf 5 gives ",5". The text always starts with a comma, so callers must strip it
        ' before using it in an In list.
        If iParentID > 0 Then  '0节点为虚节点，此节点下的末级节点无父节点，故不计入ID串
            oRows = oDataTable.Select("JParentID = " & iParentID.ToString)
            iChildCount = oRows.Length
            If iChildCount > 0 Then
                For Each oDR As DataRow In oRows
                    ' iParentID is reused as the loop variable; it is not read again afterwards,
                    ' so reusing it does not change the result.
                    iParentID = CInt(oDR.Item("JID"))
                    sRetIDText = sRetIDText & PGetChildClassSqlText(oDataTable, iParentID)
                Next
            Else
                sRetIDText = sRetIDText & "," & iParentID.ToString
            End If
        End If
        Return sRetIDText
    End Function


    Public Function PImportGoodsByExcel(ByVal oBillRow As DataRow, ByRef myGridRow As DataRow, ByRef oGridDS As DataSet, ByRef oProdDS As DataSet, ByVal iFuncID As Integer, ByVal bNegative As Boolean, ByVal bImportProdCode As Boolean) As Boolean
        Dim bRetValue As Boolean
        Dim sRetValue As String = Nothing
        Dim oExcel As ImportExcel = Nothing
        Dim oExcelDS As DataSet = Nothing
        Dim sColumnsName() As String '2012-6-6 增加,导入时,根据导入时实际载入的栏位判断是否增加行,避免数值5判断不对
        Dim bQtyAdd As Boolean, bIsCover As Boolean, bDeftJunit As Boolean, bAutoGoods As Boolean
        Dim oStatusShow As StatusForm = Nothing
        Try
            oExcel = New ImportExcel
            oExcel.ShowInTaskbar = False
            ' The dialog gets the form's iFunctionID, not the iFuncID argument, which is used only
            ' when the blank row is cleared.
            oExcel.iFunctionID = iFunctionID
            oExcel.ShowDialog()
            If oExcel.bSubmit Then
                oStatusShow = New StatusForm
                oStatusShow.Show("正在导入数据......", Nothing)
                Cursor.Current = Cursors.WaitCursor
                oExcelDS = oExcel.oGoodDataSet
                ' The columns the dialog actually found in the sheet are passed on, so the data
                ' layer can tell which fields were imported rather than guess from the values.
                sColumnsName = oExcel.sFindColsName
                bQtyAdd = oExcel.bQtyAdd
                bIsCover = oExcel.bIsCover
                bDeftJunit = oExcel.bDeftJunit
                bAutoGoods = oExcel.bAutoAddGoods
                ' Grid rows are added or merged only when the data layer reports a count above 0.
                ' A count of 0 leaves the result False, but any message text is still shown below.
                If objClientData.PImportGoodsByExcel(oBillRow, oGridDS, oExcelDS, oProdDS, sRetValue, sColumnsName, bQtyAdd, bIsCover, bDeftJunit, bAutoGoods, bNegative) > 0 Then
                    '插入序号
                    If ClientDataManage.ClientPara.bStartProduct Then '2012-5-17 (生产模式下)
                        ' Product codes are imported before renumbering so that new code rows
                        ' exist when the process table is renumbered.
                        If Not (oProdDS Is Nothing) And bImportProdCode Then
                            '插入条码
                            PImportProductCodeByExcel(oGridDS.Tables(0), oProdDS.Tables(0), oExcelDS.Tables(0))
                        End If

                        If Not (oProdDS Is Nothing) Then
                            PReflashGridOrderID(oGridDS.Tables(0), oProdDS.Tables(0))
                        End If
                    End If

                    ' A blank row is appended after the import, which also renumbers the grid
                    ' rows.
                    PInsRowAndFlashOrderID(myGridRow, oGridDS, iFuncID)
                    bRetValue = True
                End If

                If sRetValue <> "" Then
                    objMsg.PShowMsgFrom("导入结果：", sRetValue)
                End If
            End If
            Return bRetValue
        Catch ex As Exception
            objMsg.PShowMsgFrom("导入资料失败,错误信息如下：", ex.ToString)
            Return False
        Finally
            If oStatusShow IsNot Nothing Then
                oStatusShow.Close()
            End If
            If oExcel IsNot Nothing Then
                oExcel.Dispose()
            End If
            Cursor.Current = Cursors.Default
        End Try
    End Function

    Private Sub PImportProductCodeByExcel(ByVal oGridDT As DataTable, ByVal oProductCodeDT As DataTable, ByVal oExcelDT As DataTable)
        Dim oPDR As DataRow
        Dim oProdDR_Set() As DataRow
        Dim oExcelDR_Set() As DataRow
        Dim iRow As Integer
        Dim oPCDr As DataRow
        ' Runs only in production mode and only when the sheet has a JProductCode column; the
        ' double negative equals Contains being True.
        If ClientDataManage.ClientPara.bStartProduct AndAlso Not (oExcelDT.Columns.Contains("JProductCode") = False) Then  '生产模式下
            For Each oPDR In oGridDT.Rows
                ' Single quotes are doubled so goods codes containing a quote still work inside
                ' the Select filter string.
                oExcelDR_Set = oExcelDT.Select("JGoodsCode ='" & (oPDR("JGoodsCode") & "").Replace("'", "''") & "'")
                If oExcelDR_Set.Length > 0 Then
                    For iRow = 0 To oExcelDR_Set.Length - 1
                        ' Blank or null product codes in the sheet are ignored rather than added
                        ' as empty code rows.
                        If oExcelDR_Set(iRow)("JProductCode") Is DBNull.Value Then Continue For
                        If Len(oExcelDR_Set(iRow)("JProductCode")) = 0 Then Continue For
                        ' A code is added only if this goods item has no row with it yet. Added
                        ' rows are in the table at once, so a code repeated in the sheet for the
                        ' same goods is added once.
                        oProdDR_Set = oProductCodeDT.Select("JGoodsID =" & oPDR("JGoodsID") & " and JProductCode ='" & CStr(oExcelDR_Set(iRow)("JProductCode")).Replace("'", "''") & "'") '查不到
                        If oProdDR_Set.Length = 0 Then
                            oPCDr = oProductCodeDT.NewRow
                            ' The new row is cleared to defaults before its code and goods ID are
                            ' set, so those two values are not overwritten.
                            objSystemLogic.PClearRows(oPCDr, 0)
                            oPCDr("JProductCode") = oExcelDR_Set(iRow)("JProductCode")
                            oPCDr("JGoodsID") = oPDR("JGoodsID")
                            oProductCodeDT.Rows.Add(oPCDr)
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    '科目余额按上级汇总
    Public Sub PAccountBalance(ByRef oAccountDataTable As DataTable, ByVal iAccID As Integer, ByVal sSumField() As String, ByVal iRetractionSpace As Integer, ByVal iLevelID As Integer, Optional ByVal iOperaID As Integer = 0)
        ' Depth-first roll-up: each child is indented and processed before its parent's totals are
        ' computed, so the parent sums child values that already include the grandchildren.
        ' Indentation grows by 2 per level: called with 0, children get 0 spaces, grandchildren 2,
        ' the next level 4.
        Dim oRows() As DataRow = oAccountDataTable.Select("JParentID=" & iAccID.ToString)
        Dim oParentRows() As DataRow
        Dim sSumName As String
        For Each oDR As DataRow In oRows
            oDR("JAccName") = Space(iRetractionSpace) & oDR("JAccName")
            PAccountBalance(oAccountDataTable, oDR("JID"), sSumField, iRetractionSpace + 2, iLevelID + 1, iOperaID)
        Next
        oParentRows = oAccountDataTable.Select("JID = " & iAccID.ToString)
        If oParentRows.Length > 0 Then
            If oRows.Length > 0 Then
                For Each sField As String In sSumField
                    sSumName = sField
                    If oAccountDataTable.Select("JParentID = " & iAccID.ToString).Length > 0 Then
                        ' When iOperaID is 61751, JOpenAmt and JEndAmt are filled from the
                        ' absolute value of the children's JDCOpenAmt or JDCEndamt sums. Example:
                        ' children -30 and 10 give 20. Every other field takes the plain sum of
                        ' the same column.
                        If sField = "JOpenAmt" AndAlso iOperaID = 61751 Then
                            sSumName = "JDCOpenAmt"
                        End If
                        If sField = "JEndAmt" AndAlso iOperaID = 61751 Then
                            sSumName = "JDCEndamt"
                        End If
                        If sSumName = sField Then
                            oParentRows(0)(sField) = oAccountDataTable.Compute("sum(" & sSumName & ")", "JParentID = " & iAccID.ToString)
                        Else
                            oParentRows(0)(sField) = Math.Abs(oAccountDataTable.Compute("sum(" & sSumName & ")", "JParentID = " & iAccID.ToString))
                        End If
                    End If
                Next
            ElseIf oParentRows(0).Table.Columns.Contains("JLastLevelID") Then
                oParentRows(0)("JLastLevelID") = 1
            End If
            If oParentRows(0).Table.Columns.Contains("JLevelID") Then
                ' A level is set only when it is null or 0, so levels already present in the data
                ' are kept.
                If IsDBNull(oParentRows(0)("JLevelID")) Then
                    oParentRows(0)("JLevelID") = iLevelID
                End If
                If oParentRows(0)("JLevelID") = 0 Then
                    oParentRows(0)("JLevelID") = iLevelID
                End If
            End If
        End If
    End Sub

    '科目余额按上级汇总（多个上级科目）
    Protected Sub PAccountBalance(ByRef oAccountDataTable As DataTable, ByVal oArry As ArrayList, ByVal sSumField() As String, ByVal iRetractionSpace As Integer, ByVal iLevelID As Integer, Optional ByVal iOperaID As Integer = 0)
        Dim oChildArry As New ArrayList
        Dim oRows() As DataRow
        Dim oParentRows() As DataRow
        Dim sSumName As String
        ' The list form takes several top accounts at once. For each child it reuses a one-item
        ' list to recurse, clearing the list before each child.
        For Each iAccID As Integer In oArry
            oRows = oAccountDataTable.Select("JParentID=" & iAccID.ToString)
            For Each oDR As DataRow In oRows
                oDR("JAccName") = Space(iRetractionSpace) & oDR("JAccName")
                oChildArry.Clear()
                oChildArry.Add(oDR("JID"))
                PAccountBalance(oAccountDataTable, oChildArry, sSumField, iRetractionSpace + 2, iLevelID + 1, iOperaID)
            Next
            oParentRows = oAccountDataTable.Select("JID = " & iAccID.ToString)
            If oParentRows.Length > 0 Then
                If oRows.Length > 0 Then
                    For Each sField As String In sSumField
                        sSumName = sField
                        If oAccountDataTable.Select("JParentID = " & iAccID.ToString).Length > 0 Then
                            If sField = "JOpenAmt" AndAlso iOperaID = 61751 Then
                                sSumName = "JDCOpenAmt"
                            End If
                            If sField = "JEndAmt" AndAlso iOperaID = 61751 Then
                                sSumName = "JDCEndamt"
                            End If
                            If sSumName = sField Then
                                oParentRows(0)(sField) = oAccountDataTable.Compute("sum(" & sSumName & ")", "JParentID = " & iAccID.ToString)
                            Else
                                oParentRows(0)(sField) = Math.Abs(oAccountDataTable.Compute("sum(" & sSumName & ")", "JParentID = " & iAccID.ToString))
                            End If
                        End If
                    Next
                ElseIf oParentRows(0).Table.Columns.Contains("JLastLevelID") Then
                    oParentRows(0)("JLastLevelID") = 1
                End If
                ' Unlike the single-account form, JLevelID is always overwritten with the depth
                ' reached by the recursion, whatever value it had.
                If oParentRows(0).Table.Columns.Contains("JLevelID") Then
                    oParentRows(0)("JLevelID") = iLevelID
                End If
            End If
        Next
    End Sub

    '获取部门商品的当前成本价
    Protected Function PGetCostPrice(ByVal iDeptID As Integer, ByVal iGoodsID As Integer) As Decimal
        Dim dRetValue As Decimal
        Dim oDS As DataSet
        Dim sSql As String = "Select JGoodsID,JCostPrice From VCurCostPrice Where JDeptID =" & iDeptID & " and JGoodsID=" & iGoodsID
        oDS = objClientData.PRunSelectCmd(sSql, True)
        ' Returns 0 when the view has no row for this department and goods item, so callers cannot
        ' tell a zero cost from a missing one.
        If oDS IsNot Nothing AndAlso oDS.Tables(0).Rows.Count > 0 Then
            dRetValue = CDec(oDS.Tables(0).Rows(0)("JCostPrice"))
        End If
        Return dRetValue
    End Function

    Protected Sub PCtlToolBarOper(ByVal objToolBar As ToolBar, ByVal btnBarButton As ToolBarButton(), ByVal iEanble As Integer, ByVal iVisible As Integer)
        Dim ti As ToolBarButton
        For Each ti In btnBarButton
            ' 0 or 1 sets the state, since VB converts 0 to False and any other value to True; 2
            ' or above leaves it alone. Each button is found by its index in tlbUISupport, and the
            ' button at the same index on objToolBar is changed.
            If iEanble < 2 Then '除小于2外，其他都不改变
                objToolBar.Buttons.Item(tlbUISupport.Buttons.IndexOf(ti)).Enabled = iEanble
            End If
            If iVisible < 2 Then
                objToolBar.Buttons.Item(tlbUISupport.Buttons.IndexOf(ti)).Visible = iVisible
            End If
        Next
    End Sub

    '获取客户端期初资料窗体要导入的数据源Columns的中文描述
    Protected Function PGetFlexGridColumn(ByRef myDataset As DataSet, ByVal myFlexgrid As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Dim bDRet As Boolean = False
        If Not myDataset Is Nothing Then
            ' An empty first table shows message 60134 and returns False; a Nothing data set
            ' returns False with no message.
            If myDataset.Tables(0).Rows.Count = 0 Then
                objMsg.PMsgIDFromXml(60134)
                bDRet = False
                Exit Function
            End If
            For Each oDc As DataColumn In myDataset.Tables(0).Columns
                ' Each data column takes the caption of the flex grid column with the same name
                ' and then jumps to the next data column. If no name matches, the caption is left
                ' as the empty string set during the search.
                For Each oColumn As Column In myFlexgrid.Cols
                    If oDc.ColumnName = oColumn.Name Then
                        oDc.Caption = oColumn.Caption
                        GoTo nextfor
                    End If
                    oDc.Caption = ""
                Next
nextfor:
            Next
            bDRet = True
        End If
        Return bDRet
    End Function

End Class
