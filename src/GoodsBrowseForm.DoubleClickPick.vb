' Handles a double-click on the goods grid in one of three modes. Service mode hands the goods
' table to PServicePSure. Edit mode opens the clicked goods in oGoodsEditForm after power and
' department checks. Pick mode copies the clicked goods row into a line of the form held in
' oBillEditForm, choosing the target by that form's name and then by its iFunctionID and
' ioperationid. A goods code already on the target is normally refused with message 60005, and
' each successful pick removes the goods from oGoodsBrowDataView's table. Paths ending in Exit Sub
' skip both the toolbar reset and the closing check at the end.
#Region "Using"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms

Imports ClientShare.ClientDataManage
Imports ClientShare.UISupportForm
Imports SystemShare
Imports C1.Win.C1Input
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports Microsoft.Win32
#End Region

Partial Public Class GoodsBrowseForm
    Inherits UIBrowseForm

#Region "双击"

    ''' <summary>
    ''' Its result shows only through side effects: lines written into oBillEditForm, rows removed
    ''' from the browse table, toolbar states and whether this form closes. The flags bService,
    ''' iDoubleClickID, iChooseID, iSuitID and bSelectDisply are only read here, so their values at
    ''' click time choose the path.
    ''' </summary>
    Private Sub flgGoodsBrowse_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flgGoodsBrowse.DoubleClick


        ' Set by each PChkUniqueCode call. -1 lets the pick go ahead, and any other value is
        ' treated as the code already being on the target.
        Dim iRtnValue As Integer
        ' Holds the JGoodsID of the grid row at irownumber before that row is overwritten, so
        ' later steps can tell whether the goods on that line changed. It stays 0 when not
        ' captured, which turns those steps off.
        Dim iGoodsID As Integer
        Dim oClientStock As DataSet
        Dim sBillCon As String
        Dim sCompute As String
        Dim sSql As String

        '---------------------------------

        Try
            ' Service mode leaves at once, so neither the toolbar reset nor the bSelectDisply
            ' close below runs.
            If bService Then
                PServicePSure(1, oGoodsDt)
                Exit Sub

            Else


                ' A missing or empty view does nothing here but still reaches the toolbar reset
                ' and the closing check.
                If Not (oGoodsBrowDataView Is Nothing) AndAlso oGoodsBrowDataView.Count > 0 Then


                    ' 0 selects editing and 1 selects picking. Any other value goes straight to
                    ' the toolbar reset.
                    If iDoubleClickID = 0 Then

                        '判断是否有编辑的权限
                        If objClientData.PChkPower(iFuncID, 35020) Then


                            ' A 0 return from PGetFlgID ends the handler at once, skipping the
                            ' toolbar and the close. Otherwise iMOdifyID, checked next, decides
                            ' whether the edit form opens.
                            If PGetFlgID("JID", Me.flgGoodsBrowse, iMOdifyID) = 0 Then
                                Exit Sub
                            End If


                            ' With -1 the edit form is not opened, but the toolbar updates below
                            ' still run.
                            If iMOdifyID <> -1 Then
                                Dim sDeptID As String = ""
                                ' The department rule applies only when iDeptGoods is 1. When
                                ' PGetEditDeptID returns False, sDeptID holds the department named
                                ' in the message and the handler ends without touching the
                                ' toolbar.
                                If ClientPara.iDeptGoods = 1 Then
                                    '如果该货品选中部门不是它
                                    If Not PGetEditDeptID(sDeptID) Then

                                        objMsg.PMsgString("该货品只能由'" & sDeptID & "'编辑 ！")
                                        Exit Sub
                                    End If
                                End If

                                ' The edit form receives the JID read from the clicked row as the
                                ' record to modify.
                                PUseModifyForm(Me.oGoodsEditForm, iFunctionID, iMOdifyID, 0)
                            End If
                        Else
                            '没有编辑的权限
                            objMsg.PMsgIDFromXml(60091)
                        End If

                        ' These seven buttons are enabled whether or not the user had edit power.
                        ' Because this branch does not exit, the longer list at the end of the
                        ' handler is applied afterwards as well.
                        sTlbArray = New String() {"PAdding", "PSet", "PExcel", "PExpense", "PSeek", "PSave", "PSeleBill"}
                        PCtlToolBarOper(tlbUISupport, sTlbArray, 4, ToolBarButtonStatus.Enable)


                    ElseIf iDoubleClickID = 1 Then


                        ' The clicked goods row, located by its JID. Every pick branch copies from
                        ' it and uses its JID to delete it from the browse table.
                        oReturnRow = PGetdoubleflgRow(Me.oGoodsBrowDataView, "JID")

                        ' 1 and 3 copy into the target form and 2 only closes. Any other value
                        ' just reaches the toolbar reset.
                        If iChooseID = 1 Or iChooseID = 3 Then

                            ' Set as soon as a pick is attempted, even if the duplicate check
                            ' below then refuses the goods.
                            bSelectedGoods = True '选中商品资料
                            ' Every branch named by form ends in Exit Sub. Apart from the Me.Close
                            ' in the "30622" branch, this window therefore stays open whatever
                            ' bSelectDisply holds, and the toolbar is not reset.
                            If oBillEditForm.name = "SetDeptPriceForm" Then

                                ' The duplicate check runs against the dataset that will receive
                                ' the line. Here that is objDataSet with objRow, while the next
                                ' branch uses objDataSet2 with objRow2.
                                iRtnValue = objClientLogic.PChkUniqueCode(oBillEditForm.objDataSet, "JGoodsCode", oReturnRow("JGoodsCode"))

                                If iRtnValue = -1 Then

                                    ' The order matters. objRow must still be the line being
                                    ' filled when PGoodsRowToRow runs, and only afterwards is it
                                    ' replaced by the row PInsertRows returns.
                                    objClientLogic.PGoodsRowToRow(oBillEditForm.objRow, Me.oReturnRow, 0, 0)

                                    ' The filter matches every row with this JID, so the goods
                                    ' cannot be picked a second time from this list.
                                    objSystemLogic.PSetArrayRowToDel(Me.oGoodsBrowDataView.Table.Select("JID =" & Me.oReturnRow("JID")))

                                    ' The returned row becomes the form's current line and is
                                    ' passed to PClearRows with 0, ready for the next pick.
                                    oBillEditForm.objRow = objSystemLogic.PInsertRows(oBillEditForm.objDataset)
                                    objSystemLogic.PClearRows(oBillEditForm.objRow, 0)

                                Else
                                    ' On a duplicate nothing is copied, nothing leaves the browse
                                    ' list, and no new line is added.
                                    objMsg.PMsgIDFromXml(60005)

                                End If
                                Exit Sub

                            ElseIf oBillEditForm.name = "PurchSalePlanForm" Then

                                ' The same copy, delete and insert sequence, run against
                                ' objDataSet2 and objRow2.
                                iRtnValue = objClientLogic.PChkUniqueCode(oBillEditForm.objDataSet2, "JGoodsCode", oReturnRow("JGoodsCode"))

                                If iRtnValue = -1 Then

                                    objClientLogic.PGoodsRowToRow(oBillEditForm.objRow2, Me.oReturnRow, 0, 0)

                                    objSystemLogic.PSetArrayRowToDel(Me.oGoodsBrowDataView.Table.Select("JID =" & Me.oReturnRow("JID")))

                                    oBillEditForm.objRow2 = objSystemLogic.PInsertRows(oBillEditForm.objDataset2)
                                    objSystemLogic.PClearRows(oBillEditForm.objRow2, 0)

                                Else
                                    objMsg.PMsgIDFromXml(60005)


                                End If
                                Exit Sub

                            ElseIf oBillEditForm.name = "ConstructionForm" Then

                                iRtnValue = objClientLogic.PChkUniqueCode(oBillEditForm.objDataSet, "JGoodsCode", oReturnRow("JGoodsCode"))

                                If iRtnValue = -1 Then

                                    objClientLogic.PGoodsRowToRow(oBillEditForm.objRow, Me.oReturnRow, 0, 0)

                                    objSystemLogic.PSetArrayRowToDel(Me.oGoodsBrowDataView.Table.Select("JID =" & Me.oReturnRow("JID")))

                                    oBillEditForm.objRow = objSystemLogic.PInsertRows(oBillEditForm.objDataset)
                                    objSystemLogic.PClearRows(oBillEditForm.objRow, 0)

                                Else
                                    objMsg.PMsgIDFromXml(60005)

                                End If
                                Exit Sub

                            ElseIf oBillEditForm.name = "20040" Then
                                ' Only the goods code is handed over, through AddListItems. No
                                ' duplicate check runs before the goods is removed from the browse
                                ' list.
                                oBillEditForm.AddListItems = Me.oReturnRow("JGoodsCode")

                                objSystemLogic.PSetArrayRowToDel(Me.oGoodsBrowDataView.Table.Select("JID =" & Me.oReturnRow("JID")))
                                Exit Sub

                            ElseIf oBillEditForm.name = "30622" Then
                                ' Nothing is copied. The only outputs are bSelectedGoods and
                                ' oReturnRow as set above.
                                Me.Close()
                                Exit Sub

                            ElseIf oBillEditForm.name = "frmGoodsSuitList" Then

                                iRtnValue = objClientLogic.PChkUniqueCode(oBillEditForm.objDataSet, "JGoodsCode", oReturnRow("JGoodsCode"))


                                If iRtnValue = -1 Then

                                    ' Passes iSuitID as the last argument, where the first three
                                    ' branches pass 0.
                                    objClientLogic.PGoodsRowToRow(oBillEditForm.objRow, Me.oReturnRow, 0, iSuitID)


                                    objSystemLogic.PSetArrayRowToDel(Me.oGoodsBrowDataView.Table.Select("JID =" & Me.oReturnRow("JID")))

                                    oBillEditForm.objRow = objSystemLogic.PInsertRows(oBillEditForm.objDataset)
                                    objSystemLogic.PClearRows(oBillEditForm.objRow, 0)

                                Else
                                    objMsg.PMsgIDFromXml(60005)


                                End If
                                Exit Sub

                            ElseIf oBillEditForm.name = "1417" Then

                                ' With iSuitID 1, a line is filled in objDataSet2 and priced from
                                ' the header row. Any other value fills objRow3 in ProdCodeDS,
                                ' with its own duplicate check and no price override.
                                If iSuitID = 1 Then

                                    iRtnValue = objClientLogic.PChkUniqueCode(oBillEditForm.objDataSet2, "JGoodsCode", oReturnRow("JGoodsCode"))

                                    If iRtnValue = -1 Then  '表示没有商品

                                        objClientLogic.PGoodsRowToRow(oBillEditForm.objRow2, Me.oReturnRow, 0, iSuitID)

                                        ' Set after the copy so it replaces whatever JGridPrice
                                        ' the copy wrote.
                                        oBillEditForm.objRow2("JGridPrice") = oBillEditForm.objRow("JbuyAmt")
                                        objSystemLogic.PSetArrayRowToDel(Me.oGoodsBrowDataView.Table.Select("JID =" & Me.oReturnRow("JID")))

                                        oBillEditForm.objRow2 = objSystemLogic.PInsertRows(oBillEditForm.objDataSet2)
                                        objSystemLogic.PClearRows(oBillEditForm.objRow2, 0)

                                        '成品表双击事件
                                    Else
                                        objMsg.PMsgIDFromXml(60005)

                                    End If
                                Else
                                    ' The duplicate check here looks only at ProdCodeDS, not at
                                    ' objDataSet2.
                                    iRtnValue = objClientLogic.PChkUniqueCode(oBillEditForm.ProdCodeDS, "JGoodsCode", oReturnRow("JGoodsCode"))

                                    If iRtnValue = -1 Then

                                        objClientLogic.PGoodsRowToRow(oBillEditForm.objRow3, Me.oReturnRow, 0, iSuitID)

                                        objSystemLogic.PSetArrayRowToDel(Me.oGoodsBrowDataView.Table.Select("JID =" & Me.oReturnRow("JID")))

                                        oBillEditForm.objRow3 = objSystemLogic.PInsertRows(oBillEditForm.ProdCodeDS)
                                        objSystemLogic.PClearRows(oBillEditForm.objRow3, 0)


                                    Else
                                        objMsg.PMsgIDFromXml(60005)

                                    End If
                                End If
                                Exit Sub


                            ElseIf oBillEditForm.name = "PromoSaleEditForm" Then

                                iRtnValue = objClientLogic.PChkUniqueCode(oBillEditForm.objDataSet2, "JGoodsCode", oReturnRow("JGoodsCode"))

                                If iRtnValue = -1 Then  '表示没有商品


                                    objClientLogic.PGoodsRowToRow(oBillEditForm.objRow2, Me.oReturnRow, 0, iSuitID)

                                    ' A JPromoSaleID of 0 takes the header JBuyAmt as is.
                                    ' Otherwise JBuyAmt is scaled by the line's JPointSalePrice as
                                    ' a percentage: 80 and 150 give 80 × 150 / 100 = 120,
                                    ' formatted with sPriceDecBit.
                                    If oBillEditForm.objRow("JPromoSaleID") = 0 Then
                                        oBillEditForm.objRow2("JPromoSalePrice") = oBillEditForm.objRow("JBuyAmt")
                                    Else
                                        oBillEditForm.objRow2("JPromoSalePrice") = Format(oBillEditForm.objRow("JBuyAmt") * oBillEditForm.objRow2("JPointSalePrice") / 100, ClientPara.sPriceDecBit)

                                    End If

                                    ' The tax-inclusive promo price is set equal to the promo
                                    ' price just computed.
                                    oBillEditForm.objRow2("JPromoSaleTaxPrice") = oBillEditForm.objRow2("JPromoSalePrice")

                                    objSystemLogic.PSetArrayRowToDel(Me.oGoodsBrowDataView.Table.Select("JID =" & Me.oReturnRow("JID")))

                                    oBillEditForm.objRow2 = objSystemLogic.PInsertRows(oBillEditForm.objDataSet2)
                                    objSystemLogic.PClearRows(oBillEditForm.objRow2, 0)


                                Else
                                    objMsg.PMsgIDFromXml(60005)


                                End If
                                Exit Sub


                            Else

                                ' For all other forms the check uses objDataSet2. Its result may
                                ' be overridden just below so that the same goods can go on the
                                ' bill twice.
                                iRtnValue = objClientLogic.PChkUniqueCode(oBillEditForm.objDataSet2, "JGoodsCode", oReturnRow("JGoodsCode")) '组件中没有相同商品代码


                                ' Duplicates are allowed only when bSameGoodsToBill is on and the
                                ' version/form exclusion below does not apply. With iCostMethodID
                                ' 0 they are always allowed; with 1, they are allowed except for
                                ' functions 1203 and 1103. Any other cost method keeps the result
                                ' of the check.
                                If ClientPara.bSameGoodsToBill Then

                                    ' Mid takes the first character of iVerID. An ID starting with
                                    ' 6, or a form named "1951" or "1403", always keeps the
                                    ' uniqueness check.
                                    If Not (Mid(SystemPara.iVerID, 1, 1) = 6 Or oBillEditForm.name = "1951" Or oBillEditForm.name = "1403") Then

                                        If ClientPara.iCostMethodID = 0 Then

                                            iRtnValue = -1

                                        ElseIf ClientPara.iCostMethodID = 1 Then

                                            If (oBillEditForm.iFunctionID = 1203 Or oBillEditForm.iFunctionID = 1103) Then
                                            Else
                                                iRtnValue = -1
                                            End If

                                        End If

                                    End If

                                End If

                                If iRtnValue = -1 Then


                                    ' Functions 1402, 1404, 1405 and 1406 only copy the goods with
                                    ' their bar code. All other functions also run the stock,
                                    ' price, currency and tax steps.
                                    Select Case Convert.ToInt32(oBillEditForm.iFunctionID)

                                        Case 1402, 1404, 1405, 1406


                                            ' 35010 fills the pending new line objRow2 and appends
                                            ' another. 35020, the code checked as the edit power
                                            ' above, overwrites the grid row at irownumber
                                            ' instead.
                                            If oBillEditForm.ioperationid = 35010 Then
                                                '2010-04-01修改，客户需求


                                                objClientLogic.PGoodsRowToRowBarCode(oBillEditForm.objRow2, Me.oReturnRow, 0)

                                                Me.PInsRowAndFlashOrderID(oBillEditForm.objRow2, oBillEditForm.objDataset2, oBillEditForm.iFunctionID)


                                            ElseIf oBillEditForm.ioperationid = 35020 Then
                                                objClientLogic.PGoodsRowToRowBarCode(oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row, Me.oReturnRow, 0)

                                                ' A new line is added only when the overwritten row
                                                ' was the last one, so the grid always ends with an
                                                ' empty line.
                                                If oBillEditForm.irownumber = oBillEditForm.ogriddv.Count - 1 Then

                                                    Me.PInsRowAndFlashOrderID(oBillEditForm.objRow2, oBillEditForm.objDataset2, oBillEditForm.iFunctionID)

                                                End If

                                                ' Moves the cursor to the last row, so the next pick
                                                ' in this mode overwrites the trailing blank line.
                                                oBillEditForm.irownumber = oBillEditForm.ogriddv.Count - 1


                                            End If

                                        Case Else

                                            ' Captures the line's current goods before any copy,
                                            ' when the product button is visible or the version
                                            ' starts with 6. The detail table must have a JGoodsID
                                            ' column.
                                            If oBillEditForm.tbbPProduct.Visible = True Or Mid(SystemPara.iVerID, 1, 1) = 6 Then

                                                If oBillEditForm.objdataset2.tables(0).Columns.Contains("JGoodsID") Then

                                                    iGoodsID = oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JGoodsID")

                                                End If

                                            End If

                                            If oBillEditForm.ioperationid = 35010 Then
                                                '2010-04-01修改，客户需求


                                                objClientLogic.PGoodsRowToRowBarCode(oBillEditForm.objRow2, Me.oReturnRow, 0)

                                                ' For function 1403, stock on hand is fetched
                                                ' through CGoodsStock2. The call filters by the
                                                ' picked goods' JID, uses the bill end date with
                                                ' quotes doubled, and passes the header's JStockID.
                                                If Convert.ToInt32(oBillEditForm.iFunctionID) = 1403 Then
                                                    sCompute = oBillEditForm.sBillEndDate
                                                    sBillCon = " where JGoodsID = " & oReturnRow("JID")
                                                    sSql = "Exec CGoodsStock2  @sEndDate='" & Replace(sCompute, "'", "''") & "',@sFields=' JStockQty '," & "@sCon='" & sBillCon & "',@iStockID=" & oBillEditForm.objRow("JStockID")
                                                    oClientStock = objClientData.PRunSelectCmd(sSql, True)
                                                    ' A missing result or an empty table leaves
                                                    ' JStockQty as the copy set it.
                                                    If Not (oClientStock Is Nothing) Then

                                                        If oClientStock.Tables(0).Rows.Count > 0 Then

                                                            oBillEditForm.objRow2("JStockQty") = oClientStock.Tables(0).Rows(0)("JStockQty")

                                                        End If


                                                    End If


                                                End If

                                                ' Int(iVerID / 10) drops the last digit, so an
                                                ' iVerID of 63 passes 6.
                                                objSystemLogic.PRowValueToBatchCode(Int(SystemPara.iVerID / 10), oBillEditForm.objRow2, Me.oReturnRow)
                                                objSystemLogic.PRowValueToCostPointPrice(oBillEditForm.objRow2, Me.oReturnRow)

                                                '2010-02-23：custiom=0 ID=1403,点金额时不加数量，改变单价时再加

                                                If oBillEditForm.iFunctionid = 1403 Then
                                                    ' The amount is price times stock quantity, for
                                                    ' example 12.5 × 40 = 500. It is set only for
                                                    ' function 1403.
                                                    oBillEditForm.objRow2("JPointSaleStockAmt") = oBillEditForm.objRow2("JPointSalePrice") * oBillEditForm.objRow2("JStockQty")

                                                End If

                                                If oBillEditForm.iFunctionid = 1413 Then
                                                    ' Function 1413 takes its grid price straight from
                                                    ' JPointSalePrice.
                                                    oBillEditForm.objRow2("JGridPrice") = oBillEditForm.objRow2("JPointSalePrice")
                                                End If


                                                ' The line price is derived from the header's whole
                                                ' DataSet and from whether the form uses promotional
                                                ' sales. It therefore runs after the copy and the
                                                ' stock lookup, which it may read.
                                                objClientData.PGetInOutBillPriceForClient(oBillEditForm.objRow.Table.DataSet, oBillEditForm.objRow2, oBillEditForm.bUsePromoSale)

                                                If oBillEditForm.objRow.Table.Columns.Contains("JBillType") Then
                                                    ' For bill types that PJugdeFun accepts, the
                                                    ' foreign-currency price is the grid price divided
                                                    ' by the form's exchange rate: 70 at a rate of 7
                                                    ' gives 10.
                                                    If PJugdeFun(oBillEditForm.objRow("JBillType")) Then
                                                        oBillEditForm.objRow2("JExchangeRate") = oBillEditForm.dExchangeRate
                                                        oBillEditForm.objRow2("JFCurrencyPrice") = oBillEditForm.objRow2("JGridPrice") / oBillEditForm.objRow2("JExchangeRate")
                                                    End If
                                                End If

                                                If bNeedTax Then

                                                    ' The client tax rate is forced only for functions
                                                    ' 1301 and 1302, and only when bNeedTax is set.
                                                    If oBillEditForm.iFunctionID = 1301 Or oBillEditForm.iFunctionID = 1302 Then

                                                        oBillEditForm.objRow2("JTaxRate") = ClientPara.dTaxRate

                                                    End If
                                                End If


                                                ' The default tax rate is applied after the price
                                                ' steps. It is repeated after the insert below.
                                                Me.PSetGridRowDefaultTaxRate(oBillEditForm.objRow, oBillEditForm.objRow2)



                                                If oBillEditForm.oGridDV.table.columns.contains("JDiscedPrice") Then
                                                    ' Filled from JDiscRate using the amount format, and
                                                    ' only when the grid has a JDiscedPrice column.
                                                    oBillEditForm.objRow2("JDiscedPrice") = Format(oBillEditForm.objRow2("JDiscRate"), sAmtFormating)

                                                End If

                                                If oBillEditForm.iFunctionid = 1403 Then
                                                    ' The multi-unit step runs last, after every price
                                                    ' field on the line has been set.
                                                    PMultiUnit(oBillEditForm.objRow2)

                                                End If

                                                ' Appends the filled line and starts a new one. This
                                                ' comes after all field updates, so none of them
                                                ' lands on the new blank row.
                                                Me.PInsRowAndFlashOrderID(oBillEditForm.objRow2, oBillEditForm.objDataset2, oBillEditForm.iFunctionID)
                                                Me.PSetGridRowDefaultTaxRate(oBillEditForm.objRow, oBillEditForm.objRow2)


                                            ElseIf oBillEditForm.ioperationid = 35020 Then
                                                ' Function 1415 is handled like an add even under
                                                ' 35020. Exit Select skips the rest of this case,
                                                ' including the PChangeDSID step, but the
                                                ' browse-list delete after End Select still runs.
                                                If oBillEditForm.iFunctionid = 1415 Then
                                                    objClientLogic.PGoodsRowToRowBarCode(oBillEditForm.objRow2, Me.oReturnRow, 0)

                                                    Me.PInsRowAndFlashOrderID(oBillEditForm.objRow2, oBillEditForm.objDataset2, oBillEditForm.iFunctionID)
                                                    Exit Select

                                                Else
                                                    ' The copy and every following step target the grid
                                                    ' row at irownumber rather than objRow2.
                                                    objClientLogic.PGoodsRowToRowBarCode(oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row, Me.oReturnRow, 0)

                                                    objSystemLogic.PRowValueToBatchCode(Int(SystemPara.iVerID / 10), oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row, Me.oReturnRow)


                                                    objSystemLogic.PRowValueToCostPointPrice(oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row, oReturnRow)

                                                    ' This is the same version test as the batch-code
                                                    ' call, not the first-character test above. For 63
                                                    ' both give 6; for 603 only the first-character test
                                                    ' does.
                                                    If Int(SystemPara.iVerID / 10) = 6 Then
                                                        If iGoodsID > 0 Then
                                                            ' When the line's goods changed from the captured
                                                            ' iGoodsID and ProdCodeDS exists, the old goods'
                                                            ' colour/size details are deleted and the line
                                                            ' quantity is zeroed.
                                                            If oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JGoodsID") <> iGoodsID Then
                                                                If Not oBillEditForm.ProdCodeDS Is Nothing Then
                                                                    oBillEditForm.PDelColourSizeDetailDS("JGoodsID = " & iGoodsID)
                                                                    oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JGridQty") = 0
                                                                End If

                                                            End If
                                                        End If
                                                    End If


                                                    ' Pricing, currency and tax are recomputed for the
                                                    ' overwritten row in the same order as for a new
                                                    ' line.
                                                    objClientData.PGetInOutBillPriceForClient(oBillEditForm.objRow.Table.DataSet, oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row, oBillEditForm.bUsePromoSale)

                                                    If oBillEditForm.objRow.Table.Columns.Contains("JBillType") Then
                                                        If PJugdeFun(oBillEditForm.objRow("JBillType")) Then
                                                            oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JExchangeRate") = oBillEditForm.dExchangeRate
                                                            oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JFCurrencyPrice") = oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JGridPrice") / oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JExchangeRate")
                                                        End If
                                                    End If

                                                    If bNeedTax Then

                                                        If oBillEditForm.iFunctionID = 1301 Or oBillEditForm.iFunctionID = 1302 Then
                                                            oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JTaxRate") = ClientPara.dTaxRate

                                                        End If
                                                    End If

                                                    Me.PSetGridRowDefaultTaxRate(oBillEditForm.objRow, oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row)


                                                    If oBillEditForm.oGridDV.table.columns.contains("JDiscedPrice") Then
                                                        oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JDiscedPrice") = Format(oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JDiscRate"), sAmtFormating)

                                                    End If


                                                    ' A new blank line is added only when the edited row
                                                    ' was the last one. It is cleared with the form's
                                                    ' iFunctionID and given the default tax rate.
                                                    If oBillEditForm.irownumber = oBillEditForm.ogriddv.Count - 1 Then

                                                        oBillEditForm.objRow2 = objSystemLogic.PInsertRows(oBillEditForm.objDataset2)
                                                        objSystemLogic.PClearRows(oBillEditForm.objRow2, oBillEditForm.iFunctionID)
                                                        Me.PSetGridRowDefaultTaxRate(oBillEditForm.objRow, oBillEditForm.objRow2)

                                                    End If

                                                    ' After this, irownumber points at the last row, and
                                                    ' the check below reads that row.
                                                    oBillEditForm.irownumber = oBillEditForm.ogriddv.Count - 1

                                                End If


                                            End If

                                            ' When the line's goods changed, PChangeDSID moves
                                            ' rows in ProdCodeDS keyed by the old JGoodsID to the
                                            ' new one. This runs only with the product button
                                            ' visible and a captured iGoodsID.
                                            If oBillEditForm.tbbPProduct.Visible = True AndAlso iGoodsID > 0 Then
                                                If Not (oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JGoodsID") = iGoodsID) AndAlso Not oBillEditForm.ProdCodeDS Is Nothing Then
                                                    Me.PChangeDSID(oBillEditForm.ProdCodeDS, "JGoodsID", iGoodsID, oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JGoodsID"))
                                                End If
                                            End If


                                    End Select

                                    ' Runs for every function once a pick passes the duplicate
                                    ' rule, so picked goods leave the browse list.
                                    objSystemLogic.PSetArrayRowToDel(Me.oGoodsBrowDataView.Table.Select("JID =" & Me.oReturnRow("JID")))

                                Else
                                    ' A refused duplicate leaves the bill, the browse list and
                                    ' irownumber unchanged.
                                    objMsg.PMsgIDFromXml(60005)

                                End If

                            End If

                        ElseIf iChooseID = 2 Then
                            ' Closes without copying anything. The handler then continues to the
                            ' toolbar reset and the closing check.
                            Me.Close()

                        End If
                    End If
                End If
            End If

            ' Reached after the edit branch, after generic picks, after iChooseID 2, and on paths
            ' that did nothing. It enables the full list, including PModify, PCopy and PDelete.
            sTlbArray = New String() {"PAdding", "PModify", "PCopy", "PDelete", "PSet", "PExcel", "PExpense", "PSeek", "PEmail", _
                                "ChangeClass", "PSave", "PSeleBill"}
            PCtlToolBarOper(tlbUISupport, sTlbArray, 4, ToolBarButtonStatus.Enable)


        Catch ex As Exception
            ' Any error, including one from the stock query or the late-bound row writes, is shown
            ' as its message text. Changes made to rows before the error stay in place.
            objMsg.PMsgString(ex.Message)
        End Try

        ' Also reached after any exception, since the Catch only shows its message. The form stays open
        ' only when bSelectDisply is set.
        If Not bSelectDisply Then
            Me.Close()
        End If
    End Sub
#End Region

End Class
