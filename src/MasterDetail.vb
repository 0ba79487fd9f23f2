' Turns a pair of C1FlexGrid controls into an expandable master/detail view: the detail grid is
' placed inside the master grid and shown under one master row at a time. The caller sets the
' master and detail tables, the parent and child columns and the function ID, then calls
' PMasterDetailGird. That call loads the expand/collapse icons, hooks the master grid's events,
' and links the tables through a DataRelation named "Bill_Grid". Clicks in column 0 open or close
' a row's detail, and the owner-draw handler paints the icons. The fields iDetailRow, i and the
' detail grid's Visible flag are the state those handlers share.
Imports C1.Win.C1FlexGrid
Imports System.Reflection
Imports System.IO

Public Class MasterDetail

    ''' <summary>
    ''' Grid passed to the constructor; its first column holds the toggle icons and row numbers.
    ''' </summary>
    Private flgMaster As C1FlexGrid
    ''' <summary>
    ''' Grid passed to the constructor; it is added to the master's Controls, so its Top and Left
    ''' are measured inside the master grid.
    ''' </summary>
    Private flgDetail As C1FlexGrid

    Private oMasterDT As DataTable
    ''' <summary>
    ''' Read only by the 61203 branch of PSetDetailGridCol, to test which columns exist.
    ''' </summary>
    Private oDetailDT As DataTable

    Private colParent As DataColumn
    Private colChild As DataColumn

    ''' <summary>
    ''' Picks the detail width in ShowDetail and the column layout in PSetDetailGridCol; values not
    ''' listed there keep the default layout.
    ''' </summary>
    Private iFunctionID As Integer

    ''' <summary>
    ''' PSetDetailGridCol returns early while this is True.
    ''' </summary>
    Private bSetCol As Boolean = False

    ''' <summary>
    ''' Index 0 holds the image loaded from the Expanded resource and is drawn for the row whose
    ''' detail is open; index 1 holds the Collapsed image and is drawn for every other row that has
    ''' children.
    ''' </summary>
    Private imgList As ImageList

    ''' <summary>
    ''' Written by PChkDetailRow on each check, so they hold whatever row was tested last.
    ''' </summary>
    Private tmpDT As DataTable
    Private tmpDRV As DataRowView

    ''' <summary>
    ''' Master row that was selected when a selection change hid the detail; BeforeMouseDown also
    ''' accepts a column-0 click on this row.
    ''' </summary>
    Private i As Integer = -1
    ''' <summary>
    ''' Master row whose detail is shown, or -1 when none is; HideDetail resets it.
    ''' </summary>
    Private iDetailRow As Integer = -1

    Public WriteOnly Property MasterDataTable() As DataTable
        Set(ByVal value As DataTable)
            oMasterDT = value
        End Set
    End Property

    Public WriteOnly Property DetailDataTable() As DataTable
        Set(ByVal value As DataTable)
            oDetailDT = value
        End Set
    End Property

    Public WriteOnly Property iFunID() As Integer
        Set(ByVal value As Integer)
            iFunctionID = value
        End Set
    End Property

    Public WriteOnly Property ParentCol() As DataColumn
        Set(ByVal value As DataColumn)
            colParent = value
        End Set
    End Property

    Public WriteOnly Property ChildCol() As DataColumn
        Set(ByVal value As DataColumn)
            colChild = value
        End Set
    End Property

    ''' <summary>
    ''' Only stores the grids; nothing is wired until PMasterDetailGird runs.
    ''' </summary>
    Public Sub New(ByVal C1Master As C1FlexGrid, ByVal C1Detail As C1FlexGrid)
        flgMaster = C1Master
        flgDetail = C1Detail
    End Sub

    ''' <summary>
    ''' MasterDataTable, DetailDataTable, ParentCol, ChildCol and iFunID must be set first.
    ''' oMasterDT must belong to a DataSet, and the icons must be loaded before the owner-draw
    ''' handler can run. Calling this twice on the same DataSet adds a second relation with the same
    ''' name, which the relations collection rejects.
    ''' </summary>
    Public Sub PMasterDetailGird()
        PLoadImage()
        PInitGridEvent()
        PAddRelationByDS()
    End Sub

    ''' <summary>
    ''' Reads two GIFs embedded in the assembly and shrinks them to 8×8 pixels for the toggle
    ''' column.
    ''' </summary>
    Private Sub PLoadImage()
        Dim asm As [Assembly] = [Assembly].GetExecutingAssembly()

        Dim s As Stream

        Dim imgMinus As Image = Nothing
        Dim imgPlus As Image = Nothing

        s = asm.GetManifestResourceStream("ClientShare.Collapsed.gif")
        imgMinus = Image.FromStream(s)

        s = asm.GetManifestResourceStream("ClientShare.Expanded.gif")
        imgPlus = Image.FromStream(s)

        imgList = New ImageList()
        imgList.ImageSize = New Size(8, 8)
        imgList.Images.Add(imgPlus)
        imgList.Images.Add(imgMinus)
    End Sub

    Private Sub PAddRelationByDS()
        Dim drParentChild As DataRelation
        ' The name "Bill_Grid" is how PChkDetailRow and ShowDetail later find the child rows.
        drParentChild = New DataRelation("Bill_Grid", colParent, colChild)

        'add relation between parent and child
        oMasterDT.DataSet.Relations.Add(drParentChild)

        flgMaster.DataSource = oMasterDT
        ' OwnerDraw mode is needed for the OwnerDrawCell handler to be raised, which is where the
        ' icons are painted.
        flgMaster.DrawMode = DrawModeEnum.OwnerDraw

        InitGrid(flgMaster)
        InitGrid(flgDetail)

        ' Hosting the detail grid inside the master lets it scroll and paint over the enlarged
        ' master row.
        flgMaster.Controls.Add(flgDetail)
    End Sub

    Private Sub PInitGridEvent()
        AddHandler flgMaster.AfterSelChange, AddressOf flgMaster_AfterSelChange
        AddHandler flgMaster.BeforeMouseDown, AddressOf flgMaster_BeforeMouseDown
        AddHandler flgMaster.AfterScroll, AddressOf flgMaster_AfterScroll
        AddHandler flgMaster.OwnerDrawCell, AddressOf flgMaster_OwnerDrawCell
    End Sub

    ''' <summary>
    ''' Returns True only when the grid row maps to a data row of the master table's DefaultView
    ''' that has at least one child row through "Bill_Grid". Row 0 (the header) and rows with
    ''' DataIndex -1 give False. Any exception leaves the function without a return value, so it
    ''' also yields False.
    ''' </summary>
    Private Function PChkDetailRow(ByVal iRow As Integer) As Boolean
        Dim tmpDtDetail As DataView
        Try
            If iRow <= 0 OrElse flgMaster.Rows(iRow).DataIndex = -1 Then
                Return False
            End If

            tmpDT = DirectCast(flgMaster.DataSource, DataTable)
            tmpDRV = tmpDT.DefaultView(flgMaster.Rows(iRow).DataIndex)


            tmpDtDetail = tmpDRV.CreateChildView("Bill_Grid")
            If tmpDtDetail.Count = 0 Then
                Return False
            End If
            Return True
        Catch ex As Exception

        End Try



    End Function

    Private Sub flgMaster_BeforeMouseDown(ByVal sender As Object, ByVal e As BeforeMouseDownEventArgs)
        ' MouseRow and MouseCol give the cell under the pointer, which may differ from the current
        ' selection.
        Dim row As Integer = flgMaster.MouseRow
        Dim col As Integer = flgMaster.MouseCol


        ' And binds tighter than Or, so this reads (col 0 and a data row) or (col 0 and the row
        ' saved in i). Setting e.Cancel in both branches below stops the grid from doing its
        ' normal selection for clicks on the icon column.
        If (col = 0 And row >= flgMaster.Rows.Fixed Or col = 0 And row = i) Then
            If PChkDetailRow(row) = False Then
                e.Cancel = True
                Exit Sub
            End If
            ' A click on any row's icon closes an open detail. If none is open, it opens the
            ' detail for the clicked row.
            If Me.flgDetail.Visible Then
                HideDetail()
            Else
                ShowDetail(row)
            End If
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Fires when moving to another row; e.g. going from row 3 to row 5 gives iOldRow 3 and iNewRow
    ''' 5. Changes within the same row exit at once.
    ''' </summary>
    Private Sub flgMaster_AfterSelChange(ByVal sender As Object, ByVal e As RangeEventArgs)
        Dim iOldRow As Integer
        Dim iNewRow As Integer
        Try
            iOldRow = e.OldRange.r1
            iNewRow = e.NewRange.r1
            If iOldRow = iNewRow Then
                Exit Sub
            End If

            If iOldRow > -1 Then
                ' A height of -1 returns the row to the grid's default height, undoing the
                ' enlarged height set by ShowDetail.
                flgMaster.Rows(iOldRow).Height = -1
            End If
            If Me.flgDetail.Visible Then
                ' Hides the detail without clearing iDetailRow. The old row is recorded in i so a
                ' later click on its icon is still handled by BeforeMouseDown.
                Me.flgDetail.Visible = False
                i = iOldRow
            End If

        Catch ex As Exception
            flgDetail.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' The detail grid is a plain child control, so it has to be moved by hand whenever the master
    ''' scrolls.
    ''' </summary>
    Private Sub flgMaster_AfterScroll(ByVal sender As Object, ByVal e As RangeEventArgs)
        UpdateDetailPosition()
    End Sub

    Private Sub flgMaster_OwnerDrawCell(ByVal sender As Object, ByVal e As OwnerDrawCellEventArgs)

        ' Runs for every painted cell, but only data cells in column 0 get an icon; PChkDetailRow
        ' makes rows without children show none.
        If e.Col = 0 And e.Row >= flgMaster.Rows.Fixed Then
            If PChkDetailRow(e.Row) = False Then
                e.Image = Nothing
                Exit Sub
            End If
            e.Image = CType(IIf(e.Row = iDetailRow And Me.flgDetail.Visible, imgList.Images(0), imgList.Images(1)), Image)
        End If
    End Sub

    ''' <summary>
    ''' Clears the open-row state in a set order: hide the grid, repaint the icon cell, restore the
    ''' row height, then forget the row. Safe to call when nothing is open.
    ''' </summary>
    Private Sub HideDetail()
        If Me.flgDetail.Visible Then
            Me.flgDetail.Visible = False
        End If

        If iDetailRow > -1 Then
            flgMaster.Invalidate(iDetailRow, 0)

            flgMaster.Rows(iDetailRow).Height = -1
            iDetailRow = -1
        End If
    End Sub

    ''' <summary>
    ''' Re-clicking an already open row does nothing. Otherwise any previous detail is closed first,
    ''' so at most one master row is expanded.
    ''' </summary>
    Private Sub ShowDetail(ByVal row As Integer)
        If row = iDetailRow And Me.flgDetail.Visible Then
            Exit Sub
        End If
        HideDetail()

        Dim dt As DataTable = DirectCast(flgMaster.DataSource, DataTable)
        Dim nDataRow As Integer

        If row >= flgMaster.Rows.Fixed Then
            nDataRow = flgMaster.Rows(row).DataIndex
            If nDataRow > -1 Then
                flgMaster.Row = row

                iDetailRow = row
                Dim drv As DataRowView = dt.DefaultView(nDataRow)

                ' The child view of "Bill_Grid" limits the detail grid to the selected master
                ' row's child records.
                flgDetail.DataSource = drv.CreateChildView("Bill_Grid")

                ' Fits the grid to its contents: the bottom of its last row plus 22 pixels. For
                ' example, a last row ending at 100 gives a height of 122.
                flgDetail.Height = flgDetail.Rows(flgDetail.Rows.Count - 1).Bottom + 22

                flgDetail.Width = 480
                If iFunctionID = 61921 Then
                    flgDetail.Width = 700
                End If

                ' The master row grows to hold its own header-height line, the detail grid and a
                ' 20-pixel margin. With a 122-pixel detail and a 20-pixel header row, the row
                ' becomes 162 pixels tall.
                flgMaster.Rows(row).Height = flgDetail.Height + flgMaster.Rows(0).HeightDisplay + 20


                Dim col As Column
                For Each col In flgMaster.Cols
                    ' Mid is 1-based, so starting at Length - 2 takes the last three characters.
                    ' "JBillAmt" (8 characters) gives Mid from 6, which is "Amt", so that master
                    ' column is right-aligned.
                    If col.Name <> "" Then
                        If Mid(col.Name, col.Name.Length - 2) = "Qty" Or Mid(col.Name, col.Name.Length - 2) = "Amt" Then
                            col.TextAlign = TextAlignEnum.RightTop
                        Else
                            col.TextAlign = TextAlignEnum.LeftTop
                        End If
                    End If
                Next


                ' Row numbers are written before the grid is shown, and they depend on the new
                ' data source's row count.
                PDispRowID(flgDetail)

                Me.flgDetail.Visible = True

                ' Placement needs iDetailRow and Visible already set, because UpdateDetailPosition
                ' does nothing while the grid is hidden.
                UpdateDetailPosition()

                flgMaster.Invalidate(row, 0)
                ' Column captions and visibility are applied after binding, since rebinding
                ' recreates the detail grid's columns.
                PSetDetailGridCol()

                flgMaster.Select(row, 1) '使第一列显示出来
            End If
        End If
    End Sub

    Private Sub UpdateDetailPosition()
        If Me.flgDetail.Visible Then
            ' Places the grid just below the master row's own first line: the row top plus one
            ' header-row height plus the scroll offset. A row at Top 200 under a 20-pixel header
            ' gives 220 before the offset is added.
            flgDetail.Top = flgMaster.Rows(iDetailRow).Top + flgMaster.Rows(0).HeightDisplay + flgMaster.ScrollPosition.Y
            ' Leaves the icon column uncovered so the toggle stays clickable.
            flgDetail.Left = flgMaster.Cols(0).Right + 1
        End If
    End Sub

    Private Sub InitGrid(ByVal flex As C1FlexGrid)
        ' Makes column 0 as wide as the header row is tall, giving a square cell for the icon or
        ' row number.
        flex.Cols(0).Width = flex.Rows(0).HeightDisplay
        flex.SelectionMode = SelectionModeEnum.Row
        flex.Styles.Normal.ImageAlign = ImageAlignEnum.CenterTop
        flex.AllowEditing = False
    End Sub

    ''' <summary>
    ''' Sets captions by writing into row 0 of the detail grid, then alignment, formats, widths,
    ''' visibility and editing per column. Each step is guarded by a Contains check, so columns
    ''' missing from a given child table are skipped rather than causing errors.
    ''' </summary>
    Private Sub PSetDetailGridCol()
        If bSetCol = True Then
            Exit Sub
        End If

        If flgDetail.DataSource Is Nothing Then
            Exit Sub
        End If

        ' This key column is hidden for every function ID.
        If flgDetail.Cols.Contains("JBillID") Then
            flgDetail.Cols.Item("JBillID").Visible = False
        End If

        Select Case iFunctionID
            Case 61203 '积分兑换单
                flgDetail.AllowEditing = False
                ' This branch tests oDetailDT for each column, while the branches below test the
                ' detail grid's own columns.
                If oDetailDT.Columns.Contains("JOutQty") Then
                    flgDetail.Rows(0).Item("JOutQty") = "兑奖积分"
                    Me.flgDetail.Cols.Item("JOutQty").TextAlign = TextAlignEnum.RightBottom
                    ' The number format comes from a shared client setting instead of a fixed
                    ' pattern.
                    flgDetail.Cols.Item("JOutQty").Format = ClientDataManage.ClientPara.sQtyDecBit
                End If
                If oDetailDT.Columns.Contains("JGoodsName") Then
                    flgDetail.Rows(0).Item("JGoodsName") = "货品名称"
                    Me.flgDetail.Cols.Item("JGoodsName").TextAlign = TextAlignEnum.LeftCenter
                End If

                If oDetailDT.Columns.Contains("JOutCountQty") Then
                    flgDetail.Rows(0).Item("JOutCountQty") = "兑奖数量"
                    Me.flgDetail.Cols.Item("JOutCountQty").TextAlign = TextAlignEnum.LeftCenter
                End If

                If oDetailDT.Columns.Contains("JInputrName") Then
                    flgDetail.Rows(0).Item("JInputrName") = "操作员"
                    Me.flgDetail.Cols.Item("JInputrName").TextAlign = TextAlignEnum.LeftCenter
                End If
            Case 61921 '会员续卡单
                ' Editing is turned on for the grid, but each labelled column below turns it off
                ' again. In this branch only JBankID stays editable, shown as a Boolean check
                ' column.
                flgDetail.AllowEditing = True
                If flgDetail.Cols.Contains("JMemParentID") Then
                    flgDetail.Cols.Item("JMemParentID").Visible = False
                End If
                If flgDetail.Cols.Contains("JID") Then
                    flgDetail.Cols.Item("JID").Visible = False
                End If
                If flgDetail.Cols.Contains("JSaveCardID") Then
                    flgDetail.Cols.Item("JSaveCardID").Visible = False
                End If
                If flgDetail.Cols.Contains("JEmpCode") Then
                    flgDetail.Rows(0).Item("JEmpCode") = "卡号"
                    flgDetail.Cols.Item("JEmpCode").TextAlign = TextAlignEnum.LeftCenter
                    flgDetail.Cols.Item("JEmpCode").AllowEditing = False
                End If
                If flgDetail.Cols.Contains("JEmpName") Then
                    flgDetail.Rows(0).Item("JEmpName") = "姓名"
                    Me.flgDetail.Cols.Item("JEmpName").TextAlign = TextAlignEnum.LeftCenter
                    flgDetail.Cols.Item("JEmpName").AllowEditing = False
                End If
                If flgDetail.Cols.Contains("JBillCode") Then
                    flgDetail.Rows(0).Item("JBillCode") = "单据编号"
                    Me.flgDetail.Cols.Item("JBillCode").TextAlign = TextAlignEnum.LeftCenter
                    flgDetail.Cols.Item("JBillCode").AllowEditing = False
                End If
                If flgDetail.Cols.Contains("JBillDate") Then
                    flgDetail.Rows(0).Item("JBillDate") = "单据日期"
                    Me.flgDetail.Cols.Item("JBillDate").TextAlign = TextAlignEnum.LeftCenter
                    flgDetail.Cols.Item("JBillDate").AllowEditing = False
                End If
                If flgDetail.Cols.Contains("JBillAmt") Then
                    flgDetail.Rows(0).Item("JBillAmt") = "单据金额"
                    Me.flgDetail.Cols.Item("JBillAmt").TextAlign = TextAlignEnum.RightCenter
                    flgDetail.Cols.Item("JBillAmt").Format = "##,##0.00"
                    flgDetail.Cols.Item("JBillAmt").AllowEditing = False
                End If
                If flgDetail.Cols.Contains("JCashAmt") Then
                    flgDetail.Rows(0).Item("JCashAmt") = "充值金额"
                    Me.flgDetail.Cols.Item("JCashAmt").TextAlign = TextAlignEnum.RightCenter
                    flgDetail.Cols.Item("JCashAmt").Format = "##,##0.00"
                    flgDetail.Cols.Item("JCashAmt").AllowEditing = False
                End If
                If flgDetail.Cols.Contains("JMemberLevel") Then
                    flgDetail.Rows(0).Item("JMemberLevel") = "提成级别"
                    Me.flgDetail.Cols.Item("JMemberLevel").TextAlign = TextAlignEnum.RightCenter
                    Me.flgDetail.Cols.Item("JMemberLevel").Width = 60
                    flgDetail.Cols.Item("JMemberLevel").AllowEditing = False
                End If
                If flgDetail.Cols.Contains("JRakeoffPercent") Then
                    flgDetail.Rows(0).Item("JRakeoffPercent") = "提成百分比"
                    Me.flgDetail.Cols.Item("JRakeoffPercent").TextAlign = TextAlignEnum.RightCenter
                    Me.flgDetail.Cols.Item("JRakeoffPercent").Width = 70
                    flgDetail.Cols.Item("JRakeoffPercent").AllowEditing = False
                End If
                If flgDetail.Cols.Contains("JChangeCashAmt") Then
                    flgDetail.Rows(0).Item("JChangeCashAmt") = "兑后现金"
                    Me.flgDetail.Cols.Item("JChangeCashAmt").TextAlign = TextAlignEnum.RightCenter
                    flgDetail.Cols.Item("JChangeCashAmt").Format = "##,##0.00"
                    flgDetail.Cols.Item("JChangeCashAmt").AllowEditing = False
                    flgDetail.Cols.Item("JChangeCashAmt").Width = 65
                End If
                If flgDetail.Cols.Contains("JBankID") Then
                    flgDetail.Rows(0).Item("JBankID") = "提成"
                    Me.flgDetail.Cols.Item("JBankID").TextAlignFixed = TextAlignEnum.CenterCenter
                    Me.flgDetail.Cols.Item("JBankID").AllowEditing = True
                    ' Setting the column DataType to Boolean makes the grid show and edit this
                    ' column as a check box.
                    Me.flgDetail.Cols.Item("JBankID").DataType = System.Type.GetType("System.Boolean")
                    flgDetail.Cols.Item("JBankID").AllowSorting = False
                    flgDetail.Cols.Item("JBankID").Width = 40
                End If
            Case 61901 '结算方式
                ' The grid allows editing, yet each column configured here is locked again one by
                ' one.
                flgDetail.AllowEditing = True
                If flgDetail.Cols.Contains("JID") Then
                    flgDetail.Cols.Item("JID").Visible = False
                End If
                If flgDetail.Cols.Contains("JSettlementName") Then
                    flgDetail.Rows(0).Item("JSettlementName") = "收款方式"
                    Me.flgDetail.Cols.Item("JSettlementName").TextAlignFixed = TextAlignEnum.CenterCenter
                    Me.flgDetail.Cols.Item("JSettlementName").TextAlign = TextAlignEnum.LeftCenter
                    flgDetail.Cols.Item("JSettlementName").AllowEditing = False
                End If

                If flgDetail.Cols.Contains("JCreditCardNO") Then
                    flgDetail.Rows(0).Item("JCreditCardNO") = "卡号"
                    Me.flgDetail.Cols.Item("JCreditCardNO").TextAlignFixed = TextAlignEnum.CenterCenter
                    Me.flgDetail.Cols.Item("JCreditCardNO").TextAlign = TextAlignEnum.LeftCenter
                    flgDetail.Cols.Item("JCreditCardNO").AllowEditing = False
                End If
                If flgDetail.Cols.Contains("JBillAmt") Then
                    flgDetail.Rows(0).Item("JBillAmt") = "金额"
                    Me.flgDetail.Cols.Item("JBillAmt").TextAlignFixed = TextAlignEnum.CenterCenter
                    Me.flgDetail.Cols.Item("JBillAmt").TextAlign = TextAlignEnum.RightCenter
                    flgDetail.Cols.Item("JBillAmt").Format = "##,##0.00"
                    flgDetail.Cols.Item("JBillAmt").AllowEditing = False
                End If
            Case 30900 '商品档案单
                flgDetail.AllowEditing = True
                If flgDetail.Cols.Contains("JID") Then
                    flgDetail.Cols.Item("JID").Visible = False
                End If
                If flgDetail.Cols.Contains("JGoodsID") Then
                    flgDetail.Cols.Item("JGoodsID").Visible = False
                End If

                If flgDetail.Cols.Contains("JTransRate") Then
                    flgDetail.Rows(0).Item("JTransRate") = "转换率"
                    Me.flgDetail.Cols.Item("JTransRate").TextAlignFixed = TextAlignEnum.CenterCenter
                    Me.flgDetail.Cols.Item("JTransRate").TextAlign = TextAlignEnum.LeftCenter
                    ' Three decimal places are used here, while the money columns use two.
                    Me.flgDetail.Cols.Item("JTransRate").Format = "##,##0.000"
                    flgDetail.Cols.Item("JTransRate").AllowEditing = False
                End If

                If flgDetail.Cols.Contains("JBarCode") Then
                    flgDetail.Rows(0).Item("JBarCode") = "多计量单位条码"
                    Me.flgDetail.Cols.Item("JBarCode").TextAlignFixed = TextAlignEnum.CenterCenter
                    Me.flgDetail.Cols.Item("JBarCode").TextAlign = TextAlignEnum.LeftCenter
                    Me.flgDetail.Cols.Item("JBarCode").Width = 120
                    flgDetail.Cols.Item("JBarCode").AllowEditing = False
                End If
                If flgDetail.Cols.Contains("JPointSalePrice") Then
                    flgDetail.Rows(0).Item("JPointSalePrice") = "零售价"
                    Me.flgDetail.Cols.Item("JPointSalePrice").TextAlignFixed = TextAlignEnum.CenterCenter
                    Me.flgDetail.Cols.Item("JPointSalePrice").TextAlign = TextAlignEnum.RightCenter
                    Me.flgDetail.Cols.Item("JPointSalePrice").Format = "##,##0.00"
                    flgDetail.Cols.Item("JPointSalePrice").AllowEditing = False

                End If
                If flgDetail.Cols.Contains("JSale3Price") Then
                    flgDetail.Rows(0).Item("JSale3Price") = "会员价"
                    Me.flgDetail.Cols.Item("JSale3Price").TextAlignFixed = TextAlignEnum.CenterCenter
                    Me.flgDetail.Cols.Item("JSale3Price").TextAlign = TextAlignEnum.RightCenter
                    Me.flgDetail.Cols.Item("JSale3Price").Format = "##,##0.00"
                    flgDetail.Cols.Item("JSale3Price").AllowEditing = False
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Detaches the four handlers added by PInitGridEvent. Calling it lets the master grid be used
    ''' without this class's behaviour, and avoids duplicate handlers if PMasterDetailGird is called
    ''' again.
    ''' </summary>
    Public Sub PRemoveEvent()
        RemoveHandler flgMaster.AfterSelChange, AddressOf flgMaster_AfterSelChange
        RemoveHandler flgMaster.BeforeMouseDown, AddressOf flgMaster_BeforeMouseDown
        RemoveHandler flgMaster.AfterScroll, AddressOf flgMaster_AfterScroll
        RemoveHandler flgMaster.OwnerDrawCell, AddressOf flgMaster_OwnerDrawCell
    End Sub

    ''' <summary>
    ''' Writes "No." into the top-left cell and the values 1 to Count - 1 down column 0, so each
    ''' data row shows its position. The local i shadows the class field of the same name.
    ''' </summary>
    Private Sub PDispRowID(ByVal flgGrid As C1FlexGrid)
        Dim i As Integer

        '设置行号
        With flgGrid
            If flgGrid.Rows.Count > 0 Then
                flgGrid.Item(0, 0) = "No."
                For i = 1 To flgGrid.Rows.Count - 1
                    flgGrid.Item(i, 0) = i
                Next
            End If
        End With

    End Sub

End Class
