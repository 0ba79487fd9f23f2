' Lets the user search goods and collect them into a second list, showing the photo and stock
' quantity of the collected item they select. A search in the code box fills the source grid from
' TGoods, matching on code, model, barcode or name. A double-click or Enter moves a row into the
' selected grid, and a search with exactly one match moves it without either. Selecting a row in
' the selected grid loads its photo from listDatasetCopy and queries its quantity in the warehouse
' chosen in cmbStock. iCurFlgRow remembers which selected row was last shown, so reloads happen
' only when that row changes.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports ClientDataManage
Imports ClientDataManage.ClientPara

Public Class GoodsInfo
    ''' <summary>
    ''' Warehouses whose department is linked to the current user; bound to cmbStock.
    ''' </summary>
    Private objStockDS As DataSet 'DataSet用于仓库
    ''' <summary>
    ''' Holds the goods moved into the selected grid, with the same columns as listDataset; photos
    ''' are read from here.
    ''' </summary>
    Private listDatasetCopy As DataSet
    ''' <summary>
    ''' Column list shared by the empty load query and the search query, so both grids always get
    ''' the same columns.
    ''' </summary>
    Private sFileds As String = "JID,JGoodsCode,JGoodsName,JModel,JBarCode,JPointSalePrice,JWholesalePrice,JSale3Price,JSale4Price,JSale5Price,JSale6Price,JSale7Price,JMinInPrice,JClrPrice,JMaxInPrice,JPhoto"

    ''' <summary>
    ''' Last selected-grid row whose photo and stock were shown; 0 means none, which forces the next
    ''' selection to reload.
    ''' </summary>
    Private iCurFlgRow As Integer
    ''' <summary>
    ''' Toggled on each splitter double-click to switch between its two positions.
    ''' </summary>
    Private bDouble As Boolean

#Region "事件处理"
    Private Sub GoodsInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.tlbUISupport.Visible = False

        ' TOP 0 returns no rows, only the TGoods schema, so the grids get their column layout
        ' before any search.
        listDataset = objClientData.PSelectByFields("TGoods", "TOP 0 " & sFileds, "", True)
        ' Limits warehouses to departments listed for the current user in tuserdeptreport.
        objStockDS = objClientData.PSelectByFields("(select JID,JClassName,JDeptID from tstock where jdeptid in (select jdeptid from tuserdeptreport where juserid=" & ClientDataManage.ClientPara.iUserID & ")) as a ", "*", "", True)

        ' Copy gives the selected grid its own table with the identical schema, empty at this
        ' point.
        listDatasetCopy = listDataset.Copy()
        PSetFlgGridCol(Me.flgGoodsSoure, listDataset)
        PSetFlgGridCol(Me.flgGoodsSelected, listDatasetCopy)

        Me.cmbStock.DataBindings.Clear()
        Me.cmbStock.DataSource = objStockDS.Tables(0)
        Me.cmbStock.ValueMember = "JID"
        Me.cmbStock.DisplayMember = "JClassName"
        PSetDefaultStock()

        txtGoodsCode.Select()
    End Sub

    Private Sub PSetDefaultStock()
        ' Picks the first warehouse belonging to the user's current department; if none matches,
        ' the combo's selection is left as binding set it.
        Dim rows As DataRow() = objStockDS.Tables(0).Select("JDeptID = " & ClientPara.iDeptID)

        If rows.Length > 0 Then
            cmbStock.SelectedValue = rows(0).Item("JID")
        End If

    End Sub

    ''' <summary>格式化网格表头和列(双表)
    ''' </summary>
    Private Sub PSetFlgGridCol(ByVal oFlagGrid As C1FlexGrid, ByVal oDS As DataSet)
        Dim oColumn As C1.Win.C1FlexGrid.Column

        ' Rebinding replaces whatever the grid showed, so this is rerun after each new search
        ' dataset.
        oFlagGrid.SetDataBinding(oDS, "TGoods")

        ' Column 0 is the grid's fixed row-header column, not a data field.
        oFlagGrid.Cols(0).Visible = False
        For Each oColumn In oFlagGrid.Cols
            Select Case oColumn.Name
                Case "JGoodsCode"
                    oColumn.Caption = "货品编码"
                    oColumn.Width = 75
                Case "JGoodsName"
                    oColumn.Caption = "货品名称"
                    oColumn.Width = 80
                Case "JModel"
                    oColumn.Caption = "规格"
                    oColumn.Width = 60
                Case "JBarCode"
                    oColumn.Caption = "条码"
                    oColumn.Width = 100
                Case "JPointSalePrice"
                    oColumn.Caption = "零售价"
                Case "JWholesalePrice"
                    oColumn.Caption = "批发价"
                Case "JSale3Price"
                    oColumn.Caption = "会员价"
                Case "JSale4Price"
                    oColumn.Caption = "单价4"
                Case "JSale5Price"
                    oColumn.Caption = "单价5"
                Case "JSale6Price"
                    oColumn.Caption = "单价6"
                Case "JSale7Price"
                    oColumn.Caption = "单价7"
                Case "JMinInPrice"
                    oColumn.Caption = "最低售价"
                Case "JMaxInPrice"
                    oColumn.Caption = "最高进价"
                Case "JClrPrice"
                    oColumn.Caption = "结算价"
                Case "JID"
                    oColumn.Visible = False
            End Select
            ' Runs after the captions, so every Decimal price column gets width 70, overriding any
            ' width set above, plus the shared price format.
            If oColumn.DataType Is GetType(Decimal) Then
                oColumn.Format = ClientPara.sPriceDecBit
                oColumn.TextAlignFixed = TextAlignEnum.RightCenter
                oColumn.Width = 70
            ElseIf oColumn.DataType Is GetType(String) Then
                oColumn.TextAlignFixed = TextAlignEnum.CenterCenter
            End If
            oColumn.AllowEditing = False
        Next

    End Sub

    Private Sub GoodsInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        UISupportForm.DelInstance(30601)
    End Sub

    Private Sub btnSeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeek.Click
        Dim pItemCode As String = Me.txtGoodsCode.Text.Trim

        If Len(pItemCode) = 0 Then
            Exit Sub
        End If
        ' Doubling quotes keeps the search text inside the SQL literal, e.g. 5'x becomes 5''x.
        pItemCode = pItemCode.Replace("'", "''")

        listDataset = objClientData.PSelectByFields("TGoods", sFileds, " where JGoodsCode like '%" & pItemCode & "%' or JModel like '%" & pItemCode & "%' or JBarCode like '%" & pItemCode & "%' or JGoodsName like '%" & pItemCode & "%'  order by JGoodsCode", True)
        PSetFlgGridCol(Me.flgGoodsSoure, listDataset)
        ' With a single match the double-click handler moves the grid's current row straight into
        ' the selected list.
        If listDataset.Tables(0).Rows.Count = 1 Then
            flgGoodsSoure_DoubleClick(Nothing, Nothing)
        End If

        ' Clears the box and refocuses it so the next code can be typed or scanned at once.
        Me.txtGoodsCode.Text = ""
        txtGoodsCode.Select()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        listDataset.Tables(0).Rows.Clear()
        listDatasetCopy.Tables(0).Rows.Clear()
        ' Resetting lets the next selection in the emptied grid reload the photo and stock.
        iCurFlgRow = 0

        txtJStockQty.Text = Format(0, sQtyDecBit)
        Me.ptbGoods.Image = Me.ptbGoods.ErrorImage
        Me.ptbGoods.Size = New Size(640, 480)

    End Sub

    Private Sub flgGoodsSoure_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flgGoodsSoure.DoubleClick
        Dim iSelRow As Integer = flgGoodsSoure.Row, iCurID As Integer
        Dim oRows() As DataRow, oNewRow As DataRow

        If iSelRow > 0 Then
            ' Row 0 is the header row, so only rows above 0 hold goods.
            iCurID = flgGoodsSoure.Rows(iSelRow).Item("JID")
            If listDatasetCopy.Tables(0).Select("JID=" & iCurID).Length > 0 Then '如果存在
                ' The goods are already selected; a message is shown and the source row stays
                ' where it is.
                objMsg.PMsgIDFromXml("60587")
            Else
                ' A DataRow cannot belong to two tables, so its values are copied into a new row
                ' of the selected table.
                oNewRow = listDatasetCopy.Tables(0).NewRow
                oRows = listDataset.Tables(0).Select("JID=" & iCurID)
                oNewRow.ItemArray = oRows(0).ItemArray
                listDatasetCopy.Tables(0).Rows.Add(oNewRow)
                ' Removing the source row makes the item disappear from the left grid once moved.
                listDataset.Tables(0).Rows.Remove(oRows(0))
            End If
        End If
    End Sub

    Private Sub flgGoodsSelected_AfterSelChange(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flgGoodsSelected.AfterSelChange
        ' Skips reloading when the selection moves within the same row, e.g. between columns.
        If flgGoodsSelected.Row > 0 AndAlso iCurFlgRow <> flgGoodsSelected.Row Then
            iCurFlgRow = flgGoodsSelected.Row
            PSetPrcture(flgGoodsSelected.Rows(iCurFlgRow).Item("JID"))
            cmbStock_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub cmbStock_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStock.SelectedIndexChanged
        Dim oStockValue As Object
        Dim iRow As Integer

        oStockValue = cmbStock.SelectedValue

        ' Handles the case where no warehouse is selected; the quantity is then left as it was.
        If IsNumeric(oStockValue) Then
            iRow = flgGoodsSelected.Row
            If iRow > 0 Then
                PShowStokQty(oStockValue, flgGoodsSelected.Rows(iRow).Item("JID"))
            End If
        End If

    End Sub

    Private Sub PShowStokQty(ByVal iStockID As Integer, ByVal iGoodsID As Integer)
        Dim StockDS As DataSet

        If iGoodsID > 0 Then
            ' Calls the stored procedure with NeedCost 0, requesting only the quantity of this
            ' goods in this warehouse.
            StockDS = objClientData.PRunSelectCmd("CCoreGoodsStockCost  @sStockID=" & iStockID & ",@sGoodsID=" & iGoodsID & ", @NeedCost =0 ", True)
            If Not (StockDS Is Nothing) Then
                If StockDS.Tables(0).Rows.Count > 0 Then
                    txtJStockQty.Text = Format(StockDS.Tables(0).Rows(0).Item("JStockQty"), sQtyDecBit)
                    Exit Sub
                End If
            End If
        End If
        ' Fallback for a non-positive goods id, no result set, or an empty one: the quantity shows
        ' as 0.
        txtJStockQty.Text = Format(0, sQtyDecBit)

    End Sub

    ''' <summary>赋图片
    ''' </summary>
    Private Sub PSetPrcture(ByVal iGoodsID As Integer)
        Dim oRows() As DataRow
        Dim oPhoto As System.Array
        oRows = listDatasetCopy.Tables(0).Select("JID=" & iGoodsID)
        If oRows.Length > 0 Then
            ' Without a photo the error image is shown centred at the default 640x480 box.
            If IsDBNull(oRows(0).Item("JPhoto")) Then
                Me.ptbGoods.Image = Me.ptbGoods.ErrorImage
                Me.ptbGoods.Size = New Size(640, 480)
                Me.ptbGoods.SizeMode = PictureBoxSizeMode.CenterImage
            Else
                oPhoto = oRows(0).Item("JPhoto")
                Dim oOldImage As Image = Me.ptbGoods.Image
                Me.ptbGoods.Image = PAutoIMGSize(oPhoto)
                ' The shared ErrorImage is not disposed, because it is reused for every later
                ' fallback.
                If oOldImage IsNot Nothing AndAlso oOldImage IsNot Me.ptbGoods.ErrorImage Then
                    oOldImage.Dispose()
                End If
            End If
        End If

    End Sub

    Private Function PAutoIMGSize(ByVal arrPhoto As System.Array) As System.Drawing.Image
        Dim mstream As New MemoryStream()

        mstream.Write(arrPhoto, 0, arrPhoto.Length)
        Dim imgSource As Image = Image.FromStream(mstream)
        ' The bitmap copy no longer depends on the stream, which lets the stream be closed below.
        Dim img As Image = New Bitmap(imgSource)
        imgSource.Dispose()
        Dim nFactor As Decimal
        Dim x As Decimal
        Dim y As Decimal
        mstream.Close()
        ' Images within 640x480 are shown centred at full size; larger ones shrink the box so the
        ' longer side fits.
        If img.Width <= 640 AndAlso img.Height <= 480 Then
            Me.ptbGoods.Size = New Size(640, 480)
            Me.ptbGoods.SizeMode = PictureBoxSizeMode.CenterImage
        Else
            x = img.Width
            y = img.Height

            If x > y Then
                ' E.g. 1280x720: factor 1280/640 = 2, box 640x360. A portrait 600x1200 takes the
                ' branch below: factor 2.5, box 240x480.
                nFactor = x / 640
                Me.ptbGoods.Size = New Size(640, y / nFactor)
                Me.ptbGoods.SizeMode = PictureBoxSizeMode.Zoom
            Else
                nFactor = y / 480
                Me.ptbGoods.Size = New Size(x / nFactor, 480)
                Me.ptbGoods.SizeMode = PictureBoxSizeMode.Zoom
            End If
        End If

        Return img
    End Function

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim blnDoubleClick As Boolean

        ' Enter in the code box searches; on the source grid it moves the current row; elsewhere
        ' it becomes Tab.
        If keyData = Keys.Enter Then
            If Me.ActiveControl.Name = "txtGoodsCode" Then
                btnSeek_Click(Nothing, Nothing)
                Return False
            End If

            If Me.flgGoodsSoure.Focused Then
                flgGoodsSoure_DoubleClick(Nothing, Nothing)
                Return False
            End If

            ' Returning True marks the key handled after tabbing away from the clear button.
            If Me.ActiveControl.Name = "btnClear" Then '清空时候应该是tab到它
                SendKeys.Send("{Tab}")
                Return True
            End If

            SendKeys.Send("{Tab}")
        ElseIf keyData = Keys.Delete Then
            If Me.flgGoodsSoure.Focused Then
                PDeleteGridRow(flgGoodsSoure)
            ElseIf Me.flgGoodsSelected.Focused Then
                PDeleteGridRow(flgGoodsSelected)
                ' Resetting forces the selection handler to reload the photo and stock for
                ' whichever row is now current.
                iCurFlgRow = 0
                flgGoodsSelected_AfterSelChange(Nothing, Nothing)
                cmbStock_SelectedIndexChanged(Nothing, Nothing)
                ' A count below 2 means only the header row is left, so the quantity and photo are
                ' reset.
                If Me.flgGoodsSelected.Rows.Count < 2 Then '已选无货品，仓场/图片置空
                    txtJStockQty.Text = Format(0, sQtyDecBit)
                    Me.ptbGoods.Image = Me.ptbGoods.ErrorImage
                    Me.ptbGoods.Size = New Size(640, 480)
                End If
            End If
        End If
    End Function

    Private Sub PDeleteGridRow(ByVal oFlgGrid As C1FlexGrid)
        Dim iSelRow As Integer = oFlgGrid.Row
        ' Row 0 is the header and is never removed.
        If iSelRow > 0 Then
            oFlgGrid.RemoveItem(iSelRow)
        End If
    End Sub

    Private Sub SplitContainer2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitContainer2.DoubleClick
        bDouble = Not bDouble
        ' Alternates the splitter between 1083 and 348 on each double-click.
        SplitContainer2.SplitterDistance = IIf(bDouble, 1083, 348)
    End Sub

#End Region
End Class
