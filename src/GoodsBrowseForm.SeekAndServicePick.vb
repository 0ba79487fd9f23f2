' Partial form code that searches goods and copies picked service goods into a caller's DataTable.
' A search starts in btnSeek_Click: it copies the filter boxes into the sSeek fields, and
' PSeekCondition turns those fields, the class ID and the product-mark index into a WHERE clause,
' which fills listDataset. PServicePSure and PReturnRowToServiceForm then move selected rows out
' of listDataset into the target table, using sJID and a blank trailing row to decide whether to
' fill that row or append one. Hot keys, the class lookup box, multi-unit quantity text and an
' Excel import of dress codes sit beside this flow.
Imports ClientDataManage

Partial Public Class GoodsBrowseForm
    Inherits UIBrowseForm

    Public WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents flgGoodsBrowse As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtJModel As System.Windows.Forms.TextBox
    Friend WithEvents idxJClassID As System.Windows.Forms.TextBox
    Protected WithEvents cmbJMainProductsMark As System.Windows.Forms.ComboBox
    Friend WithEvents btnSeek As System.Windows.Forms.Button

    ''' <summary>
    ''' Zero means no class filter; idxJClassID_Leave resets it to 0 when the class box is left
    ''' empty.
    ''' </summary>
    Private iSeekClassID As Integer '查询分类ID
    ''' <summary>
    ''' Holds the combo box index, not a stored mark value: 0, 1 and 2 choose the mark ranges in
    ''' PSeekCondition, and any other index adds no mark clause.
    ''' </summary>
    Private iMainProductsMark As Integer      '主产品标识 ID
    ''' <summary>
    ''' Copied from iStockID at each search and applied only when sVTableName is VGoodsStockQty.
    ''' </summary>
    Private iSeekStockID As Integer    '查询仓库ID
    Private sSeekCode As String
    Private sSeekName As String
    Private sSeekModel As String
    Private sSeekBarCode As String
    Private oGoodsBrowDataView As DataView
    Public iStockID As Integer
    ''' <summary>
    ''' WHERE text for the last search, kept without the ORDER BY that sVSelectCondition gets.
    ''' </summary>
    Private sExportCon As String '导出条件
    ''' <summary>
    ''' Either "" or "1": it tells PReturnRowToServiceForm whether the next goods row still goes
    ''' into the table's last row or needs a new row.
    ''' </summary>
    Private sJID As String
    ''' <summary>
    ''' True only when ClientPara.iCurrency is 1 and the bill type is one of the six listed codes;
    ''' every other combination gives False.
    ''' </summary>
    Private Function PJugdeFun(ByVal iBillType As Integer) As Boolean
        Dim bFun As Boolean = False
        If ClientPara.iCurrency = 1 Then
            Select Case iBillType
                Case 1301, 1101, 1299, 1302, 1201, 1199
                    bFun = True
                Case Else
                    bFun = False
            End Select
        End If
        Return bFun
    End Function
    Private Sub flgGoodsBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flgGoodsBrowse.Click
        ' With no list loaded or an empty view, a click leaves the toolbar as it is.
        If oGoodsBrowDataView Is Nothing OrElse oGoodsBrowDataView.Count = 0 Then Exit Sub
        sTlbArray = {"PAdding", "PModify", "PCopy", "PDelete", "PSet", _
                    "PExcel", "PExpense", "PBill", "PSeek", "PEmail", _
                    "ChangeClass", "PSave", "PSeleBill", "PAutoGen"}
        ' Passes the fixed set of toolbar keys, with the argument 4 and the Enable status, to the
        ' shared PCtlToolBarOper.
        PCtlToolBarOper(tlbUISupport, sTlbArray, 4, UISupportForm.ToolBarButtonStatus.Enable)
    End Sub

    Private Sub PTitleName()
        ' Each TCustomFieldsName row can rename up to two grid columns, JFieldName and
        ' JFieldName2, with the same JCustomName caption; names missing from the grid are skipped.
        Dim oTitleDs As DataSet = objClientData.PSelectByFields("TCustomFieldsName", " * ", "", False)
        For Each oCurrRow As DataRow In oTitleDs.Tables(0).Rows
            If Me.flgGoodsBrowse.Cols.Contains(oCurrRow("JFieldName")) Then
                Me.flgGoodsBrowse.Cols.Item(oCurrRow("JFieldName")).Caption = oCurrRow("JCustomName")
            End If
            If Me.flgGoodsBrowse.Cols.Contains(oCurrRow("JFieldName2")) Then
                Me.flgGoodsBrowse.Cols.Item(oCurrRow("JFieldName2")).Caption = oCurrRow("JCustomName")
            End If

        Next
    End Sub

    Private Sub PSetGridRowDefaultTaxRate(ByRef mybillRow As DataRow, ByRef myGridRow As DataRow)
        ' Both checks run because And does not short-circuit. Rows without a JTaxRate column, or
        ' bills without JGridType, keep their tax rate.
        If myGridRow.Table.Columns.Contains("JTaxRate") And mybillRow.Table.Columns.Contains("JGridType") Then
            Select Case mybillRow("JGridType").ToString
                ' Only grid types 3002 and 3003 get the client default rate; other types are left
                ' unchanged.
                Case CStr(3002), CStr(3003)
                    '销售价格的处理
                    myGridRow("JTaxRate") = ClientDataManage.ClientPara.dTaxRate
            End Select

        End If

    End Sub
    ''' <summary>
    ''' i = 0 takes every list row whose JIsSelected is 1; any other value takes only the grid's
    ''' current row. In both modes a goods ID already present in dt as JGoodsID is not added again.
    ''' </summary>
    Private Sub PServicePSure(ByVal i As Integer, ByVal dt As DataTable)
        '批量确定
        If i = 0 Then
            If listDataset.Tables(0).Rows.Count > 0 Then
                ' JIsSelected is the extra column that btnSeek_Click adds as 0 in its query, so
                ' only rows the user has ticked since then match.
                Dim rows() As DataRow = listDataset.Tables(0).Select("JIsSelected = 1")
                If rows.Length > 0 Then
                    For Each row As DataRow In rows
                        '每条都要判断是否已经录入，存在则不用再添加行
                        Dim isExistRows() As DataRow
                        ' Select returns an array, so PReturnRowToServiceForm can remove each
                        ' source row from listDataset while this loop runs.
                        isExistRows = dt.Select("JGoodsID=" & row("JID"))
                        If isExistRows.Length = 0 Then
                            PReturnRowToServiceForm(row, dt)
                            Dim tmpRow As DataRow = dt.NewRow
                            ' The blank row appended after each copy has a DBNull JID, so the next
                            ' PReturnRowToServiceForm call fills it in place instead of appending.
                            dt.Rows.Add(tmpRow)
                        End If
                    Next
                End If
            End If
        Else
            '单条处理
            Dim rows() As DataRow
            ' Finds the list row whose JID matches the JID cell in the grid's current row.
            rows = listDataset.Tables(0).Select("JID=" & flgGoodsBrowse.Item(flgGoodsBrowse.Row, "JID"))
            If rows.Length > 0 Then
                '还要判断是否已经录入了,不录入,返回该行到窗体,并给出提示，并增加一行
                Dim isExistRows() As DataRow
                isExistRows = dt.Select("JGoodsID=" & rows(0)("JID"))
                If isExistRows.Length = 0 Then
                    PReturnRowToServiceForm(rows(0), dt)
                    Dim tmpRow As DataRow = dt.NewRow
                    dt.Rows.Add(tmpRow)
                Else
                    ' In single mode only, a duplicate shows message 60005; batch mode skips
                    ' duplicates without a message.
                    objMsg.PMsgIDFromXml(60005)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Expects dt to have at least one row, because its last row is read unguarded. Example: the
    ''' last row's JID is DBNull, so sJID becomes "", the goods fields go into that row and sJID
    ''' becomes "1"; if the next call finds that row still filled, it appends a new row instead.
    ''' </summary>
    Private Sub PReturnRowToServiceForm(ByVal oGoodsRow As DataRow, ByVal dt As DataTable)
        Dim iRowCount As Integer
        iRowCount = dt.Rows.Count
        Dim oParentBillRow As DataRow
        oParentBillRow = dt.Rows(iRowCount - 1)
        ' A blank last row always starts the fill-in-place branch, whatever sJID held before.
        If oParentBillRow("JID") Is DBNull.Value Then
            sJID = ""
        End If
        ' An unset sJID is Nothing, which VB's string comparison treats as equal to "", so the
        ' first call also fills the last row in place.
        If sJID = "" Then '第一行
            oParentBillRow("JID") = oGoodsRow("JID")
            oParentBillRow("JGoodsID") = oGoodsRow("JID")
            oParentBillRow("JGoodsCode") = oGoodsRow("JGoodsCode")
            oParentBillRow("JGoodsName") = oGoodsRow("JGoodsName")
            oParentBillRow("JRefCostPrice") = oGoodsRow("JRefCostPrice")
            oParentBillRow("JTotalUseQty") = oGoodsRow("JTotalUseQty")
            oParentBillRow("JPointSalePrice") = oGoodsRow("JPointSalePrice")
            oParentBillRow("JModel") = oGoodsRow("JModel")

            ' Usage counters start at zero for every copied goods row.
            oParentBillRow("JUseTimes") = 0
            oParentBillRow("JUseQty") = 0
            oParentBillRow("JUseCost") = 0
            oParentBillRow("JUsePrice") = 0
            sJID = "1"

        Else '不是第一行
            Dim newrow As DataRow = dt.NewRow
            dt.Rows.Add(newrow)
            newrow("JID") = oGoodsRow("JID")
            newrow("JGoodsID") = oGoodsRow("JID")
            newrow("JGoodsCode") = oGoodsRow("JGoodsCode")
            newrow("JGoodsName") = oGoodsRow("JGoodsName")
            newrow("JRefCostPrice") = oGoodsRow("JRefCostPrice")
            newrow("JTotalUseQty") = oGoodsRow("JTotalUseQty")
            newrow("JPointSalePrice") = oGoodsRow("JPointSalePrice")
            newrow("JModel") = oGoodsRow("JModel")

            newrow("JUseTimes") = 0
            newrow("JUseQty") = 0
            newrow("JUseCost") = 0
            newrow("JUsePrice") = 0

        End If
        ' Removing the source row means later Select calls on listDataset no longer find this
        ' goods row.
        listDataset.Tables(0).Rows.Remove(oGoodsRow)
    End Sub
    ''' <summary>
    ''' 处理热键
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Enter
                ' Enter triggers the search when the search button has focus. On the split
                ' container it opens the current row and returns False, so the key is not
                ' consumed. On any other control it becomes a Tab.
                If Me.ActiveControl.Name = "btnSeek" Then
                    btnSeek_Click(Nothing, Nothing)
                    Return True
                ElseIf Me.ActiveControl.Name = "SplitContainer1" Then
                    flgGoodsBrowse_DoubleClick(Nothing, Nothing)
                    Return False  '服务二次回到打开商品前情况
                Else
                    SendKeys.Send("{Tab}")
                    Return True '避免出铃  
                End If
            Case Keys.F8
                Dim sCtlName As String = Me.ActiveControl.Name
                ' F8 on a lookup box calls the matching button handler by name, e.g. idxJClassID
                ' runs btnJClassID_Click. F8 reaches the end of the function without a Return, so
                ' the function gives False.
                If Microsoft.VisualBasic.Left(sCtlName, 3) = "idx" Or Microsoft.VisualBasic.Left(sCtlName, 3) = "idp" Then
                    sCtlName = "btn" & Mid(sCtlName, 4)
                    PInvokeMethod(Me, sCtlName & "_Click")
                    bPressQuickKey = True
                End If
            Case Keys.Escape
                Me.Close()
                Return True '避免出铃  
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function
    Private Sub btnSeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeek.Click
        sSeekCode = txtJGoodsCode.Text.Trim
        sSeekName = txtJGoodsName.Text.Trim
        sSeekModel = txtJModel.Text.Trim
        sSeekBarCode = txtJBarCode.Text.Trim
        ' iStockID is set outside this code; it is copied here so that PSeekCondition reads the
        ' value in force when the search runs.
        iSeekStockID = iStockID

        sExportCon = PSeekCondition("JGoodsCode", "JGoodsName")
        Dim sSeekCond As String = sExportCon
        If sExportCon = "" Then
            sExportCon = " Where JNoUse=0"
        End If
        ' When goods are limited per user, only goods linked to the current user in tusergoods
        ' remain.
        If ClientPara.bLimitGoods = True Then

            sExportCon = sExportCon & " and JID in (select JGoodsID from tusergoods where juserid=" & ClientPara.iUserID & ") "
        End If
        ' In the customer new-mode department setting, goods must be unshared (JShareUse=0) or
        ' assigned to department iJVID.
        If ClientPara.iDeptGoods = UDeptGoods.客户新模式 Then
            sVSelectCondition = sExportCon & "  and (JShareUse=0 or JID in( select JGoodsID from TDeptGoods  where JDeptID =" & Me.iJVID & ")) order by JGoodsCode"
        Else
            sVSelectCondition = sExportCon & " order by JGoodsCode"
        End If


        ' The " JIsSelected=0,* " field list adds a JIsSelected column set to 0 on every row,
        ' which the batch pick in PServicePSure later filters on.
        listDataset = objClientData.PSelectByFields(sVTableName, " JIsSelected=0,* ", sVSelectCondition, True)
        PShowList()

        ' The text filters are cleared after each search, but iSeekClassID and iMainProductsMark
        ' keep their values for the next search.
        txtJGoodsCode.Text = ""
        txtJGoodsName.Text = ""
        txtJModel.Text = ""
        txtJBarCode.Text = ""
        SendKeys.Send("{Tab}")
        SendKeys.Send("{Tab}")
    End Sub

    Private Function PSeekCondition(ByVal sCode As String, ByVal sName As String) As String
        ' Every clause below starts with " and ", and the cut at the end removes the first one.
        ' The method also writes sVSelectCondition as a side effect, which btnSeek_Click then
        ' overwrites.
        sVSelectCondition = " Where "
        If Not sSeekCode = "" Then

            ' Single quotes are doubled before being placed inside the LIKE literal.
            sVSelectCondition = sVSelectCondition & " and " & sCode & _
            " LIKE " & "'%" & Replace(sSeekCode, "'", "''") & "%'"
        End If
        If Not sSeekName = "" Then
            sVSelectCondition = sVSelectCondition & " and " & sName & _
            " LIKE " & "'%" & Replace(sSeekName, "'", "''") & "%'"
        End If
        If Not sSeekModel = "" Then
            sVSelectCondition = sVSelectCondition & " and JModel LIKE " & "'%" & Replace(sSeekModel, "'", "''") & "%'"
        End If
        If Not sSeekBarCode = "" Then
            ' A barcode matches either part of JBarCode or the whole of JHashCode.
            sVSelectCondition = sVSelectCondition & " and " & "(JBarCode LIKE " & "'%" & Replace(sSeekBarCode, "'", "''") & "%'" & " or JHashCode = '" & Replace(sSeekBarCode, "'", "''") & "')"
        End If
        If iSeekStockID > 0 And sVTableName = "VGoodsStockQty" Then '指定仓库的库存列表
            sVSelectCondition = sVSelectCondition & " and JStockID = " & iSeekStockID
        End If
        If iSeekClassID > 0 Then
            ' Child classes come from the TBasicSort rows with function 30600, the same ID
            ' btnJClassID_Click uses for the class picker.
            Dim oClassDs As DataSet = objClientData.PSelectByFields("TBasicSort", "JID,JParentID", " where JFunctionID = 30600", True)
            Dim stxt As String = PGetChildClassSqlText(oClassDs.Tables(0), iSeekClassID)
            ' Drops the first character of the text from PGetChildClassSqlText before placing it
            ' inside IN(...).
            sVSelectCondition = sVSelectCondition & " and JClassID in(" & Microsoft.VisualBasic.Right(stxt, Len(stxt) - 1) & ")"
        End If
        '根据主产品标识，以及是否需要区分设置不同条件
        Select Case iMainProductsMark
            Case 0    '所有
                sVSelectCondition = sVSelectCondition & " and JMainProductsMark not in (11,51)"
            Case 1    '物料 (物料 物品  )
                sVSelectCondition = sVSelectCondition & " and JMainProductsMark between 0 and 9"
            Case 2    '服务
                sVSelectCondition = sVSelectCondition & " and JMainProductsMark =10"
        End Select
        ' This clause is always appended, so the string is always longer than 8 characters when
        ' the cut below runs.
        sVSelectCondition = sVSelectCondition & " and JNoUse = 0"

        If Len(sVSelectCondition) >= 8 Then
            ' Keeps the 7-character " Where " and removes characters 8 to 12, the first " and ".
            ' Example: " Where  and JGoodsCode LIKE '%A1%' and JNoUse = 0" becomes " Where
            ' JGoodsCode LIKE '%A1%' and JNoUse = 0".
            sVSelectCondition = Microsoft.VisualBasic.Left(sVSelectCondition, 7) & Microsoft.VisualBasic.Right(sVSelectCondition, Len(sVSelectCondition) - 12)
        Else
            sVSelectCondition = ""
        End If

        Return sVSelectCondition
    End Function

    Private Sub btnJClassID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJClassID.Click
        ' iOperationID stays 30600 after this handler, and idxJClassID_Leave uses it as the
        ' JFunctionID for typed class codes.
        iOperationID = 30600
        oBasicDataListForm = New BasicDataListForm
        oBasicDataListForm.iAllowChinldClass = 1
        ' The picker runs before the next line reads oReturnRow; Nothing means the user chose no
        ' class and the filter is unchanged.
        Me.PUseBrowseForm(oBasicDataListForm, iOperationID, 0)
        oRecRow = oBasicDataListForm.oReturnRow  '得到返回行
        If Not oRecRow Is Nothing Then
            iSeekClassID = oRecRow("JID")
            idxJClassID.Text = oRecRow("JClassName")
            SendKeys.Send("{TAB}")
            ' Storing the shown name as the remembered text lets the later Leave check treat the
            ' box as unchanged.
            sIdxTxChange = Trim(idxJClassID.Text)
        End If
    End Sub

    Private Sub cmbJMainProductsMark_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJMainProductsMark.SelectedIndexChanged
        iMainProductsMark = cmbJMainProductsMark.SelectedIndex
    End Sub

    Private Sub idxJClassID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJClassID.GotFocus
        ' Saves the text on entry so that PChkIdxText on leaving can compare against it.
        sIdxTxChange = Trim(idxJClassID.Text)
    End Sub

    Private Sub idxJClassID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJClassID.Leave
        If PChkIdxText(idxJClassID.Text) Then
            ' A typed class code is looked up by code and function ID; a result ID of 0 means no
            ' match, so the box is cleared and focus returns to it.
            sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJClassID.Text), "'", "''") & "' and JFunctionID = " & iOperationID
            oIDName = PCodetoIDName(sVSelectCondition, "TBasicsort", "JClassName", "JID")
            If oIDName.iID = 0 Then
                idxJClassID.Focus()
                idxJClassID.Text = ""
            Else
                idxJClassID.Text = oIDName.sName
                iSeekClassID = oIDName.iID
            End If
        End If
        ' An empty box always removes the class filter, whichever path cleared it.
        If Me.idxJClassID.Text = "" Then
            iSeekClassID = 0
        End If
        sIdxTxChange = ""
    End Sub


    Private Sub PMultiUnit(ByVal oCurrRow As DataRow)
        '算法：用录入数量  除以 转换率得到 小单位的数量 
        If oCurrRow.Table.Columns.Contains("JTransRate") = False Then Exit Sub
        Dim dGridQty As Decimal
        ' Units are passed to PReurnMultiQty sorted by JTransRate.
        Dim dsGoodsMultiUnit As DataSet = objClientData.PSelectByFields("VGoodsMultiUnit", " * ", " where JGoodsID=" & oCurrRow("JGoodsID") & "  order by JTransRate", False)
        ' Function 1403 takes the quantity from JStockQty and all other functions take it from
        ' JGridQty. A zero rate leaves the quantity as is; otherwise, e.g. JGridQty 2 with
        ' JTransRate 12 gives 24.
        If oBillEditForm.iFunctionID = 1403 Then
            If Not oCurrRow("JTransRate") = 0 Then
                dGridQty = oCurrRow("JStockQty") * oCurrRow("JTransRate")
            Else
                dGridQty = oCurrRow("JStockQty")
            End If
        Else
            If Not oCurrRow("JTransRate") = 0 Then
                dGridQty = oCurrRow("JGridQty") * oCurrRow("JTransRate")
            Else
                dGridQty = oCurrRow("JGridQty")
            End If
        End If
        Dim sMultiUnitText As String = ""
        ' With no multi-unit data, JMultiUnitText is set to "".
        If Not dsGoodsMultiUnit Is Nothing AndAlso dsGoodsMultiUnit.Tables.Count > 0 Then
            sMultiUnitText = objSystemLogic.PReurnMultiQty(dGridQty, dsGoodsMultiUnit.Tables(0).Select, ClientDataManage.ClientPara.sQtyDecBit)
        End If
        oCurrRow("JMultiUnitText") = sMultiUnitText


    End Sub


    Private Sub mnuImportDressCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportDressCode.Click
        Try
            Dim sID As String = ""
            Using form As New ImportExcel
            form.ShowInTaskbar = False
            form.iFunctionID = 30900
            form.iDressCode = 1
            form.ShowDialog()
            If form.bSubmit Then
                If form.oGoodDataSet.Tables(0).Rows.Count = 0 Then
                    Return
                End If
                Dim sFailedCode As String = ""
                ' The JID=-1 filter supplies the table's columns; imported rows are added to it
                ' and saved together by PUpdate.
                Dim oAuxRelationDs As DataSet = objClientData.PSelectByFields("TAuxRelationManual", "*", " Where JID=-1", True)
                ' All goods codes and auxiliary attributes are loaded once so that each imported
                ' row is matched in memory.
                Dim oGoodsDs As DataSet = objClientData.PSelectByFields("TGoods", "JID,JGoodsCode", "", True)
                Dim oAuxDs As DataSet = objClientData.PSelectByFields("TGoodsAuxAtt", "*", "", True)
                Dim iCodeType As Integer = form.icodeType
                For Each row As DataRow In form.oGoodDataSet.Tables(0).Rows
                    Dim Newrow As DataRow = oAuxRelationDs.Tables(0).NewRow
                    Dim goodRows() As DataRow
                    goodRows = oGoodsDs.Tables(0).Select("JGoodsCode='" & Replace(row("JGoodsCode").ToString, "'", "''") & "'")
                    Dim arrayAuxID1 As DataRow()  '放置找出的片数
                    Dim arrayAuxID2 As DataRow()  '放置找出的花色
                    If form.oGoodDataSet.Tables(0).Columns.Contains("JAuxAttCode1") Then
                        ' The piece-count attribute uses function 30020 and the pattern attribute
                        ' uses 30040; each is looked up only when its column exists in the import.
                        arrayAuxID1 = oAuxDs.Tables(0).Select("JClassCode='" & row("JAuxAttCode1") & "' and JFunctionID=30020")
                    End If
                    If form.oGoodDataSet.Tables(0).Columns.Contains("JAuxAttCode2") Then
                        arrayAuxID2 = oAuxDs.Tables(0).Select("JClassCode='" & row("JAuxAttCode2") & "' and JFunctionID=30040")
                    End If
                    ' A code with no matching goods row is added to the failure list and the row
                    ' is skipped.
                    If goodRows.Length > 0 Then
                        Newrow("JGoodsID") = goodRows(0)("JID")
                    Else
                        sFailedCode = sFailedCode & "," & row("JGoodsCode") '商品找不到
                        Continue For
                    End If

                    ' An attribute that is not found is saved as 0 rather than failing the row.
                    If Not (arrayAuxID1 Is Nothing OrElse arrayAuxID1.Length <= 0) Then
                        Newrow("JAuxAttID1") = arrayAuxID1(0)("JID")
                    Else
                        Newrow("JAuxAttID1") = 0
                    End If
                    If Not (arrayAuxID2 Is Nothing OrElse arrayAuxID2.Length <= 0) Then
                        Newrow("JAuxAttID2") = arrayAuxID2(0)("JID")
                    Else
                        Newrow("JAuxAttID2") = 0
                    End If
                    ' A row with an empty JAuxCode is listed as failed; because Continue For runs
                    ' before Rows.Add, nothing from it is saved.
                    If Not row("JAuxCode") = "" Then
                        Newrow("JAuxCode") = row("JAuxCode")
                    Else
                        sFailedCode = sFailedCode & "," & row("JGoodsCode") '花型找不到
                        Continue For
                    End If
                    oAuxRelationDs.Tables(0).Rows.Add(Newrow)
                    ' Goods IDs gather with a leading comma, which is removed once the save
                    ' succeeds.
                    sID = sID & "," & goodRows(0)("JID")
                Next
                If objClientData.PUpdate(oAuxRelationDs) Then
                    If sID <> "" Then sID = sID.Substring(1)
                    Dim iPrecise As Integer
                    ' Code types 0 to 3 are copied unchanged into iPrecise; any other value leaves
                    ' iPrecise at 0.
                    Select Case iCodeType
                        Case 0
                            iPrecise = 0
                        Case 1
                            iPrecise = 1
                        Case 2
                            iPrecise = 2
                        Case 3
                            iPrecise = 3
                    End Select
                    ' Only goods whose aux rows were added get JUseAuxID updated, and only after
                    ' PUpdate returns True.
                    If sID <> "" Then objClientData.PRunSelectCmd("Update Tgoods set juseauxid=" & iPrecise & " where JID IN (" & sID & ")", True)
                    If sFailedCode = "" Then
                        objMsg.PMsgIDFromXml(60461)
                    Else
                        ' After the leading comma is removed, the failed goods codes are shown as
                        ' one comma-separated list.
                        objMsg.PShowMsgFrom("以下内容未能找到匹配项,请检查：", sFailedCode.Substring(1))
                    End If
                Else
                    objMsg.PMsgString("导入失败")
                End If
            End If
            End Using
        Catch ex As Exception
            ' Any exception during the dialog, the lookups or the save shows the same failure
            ' message as a failed PUpdate.
            objMsg.PMsgString("导入失败")
        End Try
    End Sub
End Class
