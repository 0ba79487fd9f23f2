' Moves the goods the user ticked in the browse grid into the open bill-editing form, then closes
' the browser. PGetdoubleRow takes the rows flagged JIsSelected = 1 from listDataset and picks a
' target for each one from the edit form's name. Most branches run a uniqueness check through
' objClientLogic and copy the goods row into the form's current detail row. They then pass the
' matching browse rows to objSystemLogic and start a new detail row. Two flags are shared across
' the loop: bNeedCalRow decides whether the default tax rate is recalculated, and bRowFailed
' decides whether the window closes at the end.
Imports ClientDataManage
Imports SystemShare

Partial Public Class GoodsBrowseForm
    Inherits UIBrowseForm

#Region "窗体成员"

    ''' <summary>
    ''' Each selected row is handled inside its own Try block. If one row throws, a message box is
    ''' shown and the loop moves on, so rows already copied into the edit form stay there.
    ''' </summary>
    Private Sub PGetdoubleRow()
        Dim rows() As DataRow, iReturn As Integer
        Dim objCdsReturn As DataSet, strSql As String, sEndDate As String, sCon As String
        ' This starts True and is set to False by the SetDeptPriceForm-free branches such as
        ' ConstructionForm, "20040", frmGoodsSuitList, "1417" and PromoSaleEditForm. Nothing sets
        ' it back, so one such row also turns off the per-row and final tax-rate calls for every
        ' later row.
        Dim bNeedCalRow As Boolean = True
        Dim iGoodsID As Integer
        ' Set only in the Catch block. It is checked after the loop to keep the window open when
        ' any row failed.
        Dim bRowFailed As Boolean = False

        ' With no dataset or an empty first table there is nothing to move, so the method returns
        ' and the browser is not closed.
        If Me.listDataset Is Nothing Then Exit Sub
        If Me.listDataset.Tables(0).Rows.Count < 1 Then Exit Sub
        flgGoodsBrowse.Select(flgGoodsBrowse.Row, 0)     '因为我们不知道SetCurRow()这样的函数 把它记录到这里 希望它有用


        ' Only rows whose JIsSelected equals 1 are moved. If none are ticked, the method returns
        ' early and the form stays open.
        rows = Me.listDataset.Tables(0).Select("JIsSelected = 1")
        If rows.Length = 0 Then Exit Sub

        For Each row As DataRow In rows
            Try
                iReturn = 1
                ' Values 1 and 3 both take the adding path, and 2 closes the form. Any other value
                ' does nothing for the row.
                If iChooseID = 1 Or iChooseID = 3 Then
                    bSelectedGoods = True

                    Dim sFormName As String

                    ' The edit form's name chooses the target dataset and row. Some names compared
                    ' below are numeric strings, such as "20040" and CStr(1417), which is "1417".
                    sFormName = oBillEditForm.name.ToString

                    If sFormName = "SetDeptPriceForm" Then

                        ' A return of -1 is the only result that lets the goods be added. Any
                        ' other value shows message 60005 and leaves the edit form unchanged for
                        ' this row.
                        iReturn = objClientLogic.PChkUniqueCode(oBillEditForm.objDataSet, "JGoodsCode", row("JGoodsCode"))

                        If iReturn = -1 Then

                            objClientLogic.PGoodsRowToRow(oBillEditForm.objRow, row, 0, 0)
                            ' After a successful copy, the browse rows with the same JID go to
                            ' PSetArrayRowToDel. The row returned by PInsertRows then replaces
                            ' objRow, so the next selected goods is written into a new row instead
                            ' of over this one.
                            objSystemLogic.PSetArrayRowToDel(oGoodsBrowDataView.Table.Select("JID =" & row("JID")))
                            oBillEditForm.objRow = objSystemLogic.PInsertRows(oBillEditForm.objDataset)
                            objSystemLogic.PClearRows(oBillEditForm.objRow, 0)
                        Else
                            objMsg.PMsgIDFromXml(60005)
                        End If

                    ElseIf sFormName = "PurchSalePlanForm" Then

                        ' This form keeps its goods in the second dataset, so both the check and
                        ' the copy use objDataSet2 and objRow2 instead of objDataSet and objRow.
                        iReturn = objClientLogic.PChkUniqueCode(oBillEditForm.objDataSet2, "JGoodsCode", row("JGoodsCode"))

                        If iReturn = -1 Then
                            objClientLogic.PGoodsRowToRow(oBillEditForm.objRow2, row, 0, 0)
                            objSystemLogic.PSetArrayRowToDel(oGoodsBrowDataView.Table.Select("JID =" & row("JID")))
                            oBillEditForm.objRow2 = objSystemLogic.PInsertRows(oBillEditForm.objDataset2)
                            objSystemLogic.PClearRows(oBillEditForm.objRow2, 0)
                        Else
                            objMsg.PMsgIDFromXml(60005)
                        End If

                    ElseIf sFormName = "ConstructionForm" Then
                        bNeedCalRow = False
                        iReturn = objClientLogic.PChkUniqueCode(oBillEditForm.objDataSet, "JGoodsCode", row("JGoodsCode"))

                        If iReturn = -1 Then
                            objClientLogic.PGoodsRowToRow(oBillEditForm.objRow, row, 0, 0)
                            objSystemLogic.PSetArrayRowToDel(oGoodsBrowDataView.Table.Select("JID =" & row("JID")))
                            oBillEditForm.objRow = objSystemLogic.PInsertRows(oBillEditForm.objDataset)
                            objSystemLogic.PClearRows(oBillEditForm.objRow, 0)
                        Else
                            objMsg.PMsgIDFromXml(60005)
                        End If

                    ElseIf sFormName = "20040" Then
                        bNeedCalRow = False
                        ' For this form the goods code is only handed to AddListItems. No
                        ' uniqueness check runs and no detail row is inserted, but the browse row
                        ' is still passed on below.
                        oBillEditForm.AddListItems = row("JGoodsCode")
                        objSystemLogic.PSetArrayRowToDel(oGoodsBrowDataView.Table.Select("JID =" & row("JID")))
                    ElseIf sFormName = "frmGoodsSuitList" Then
                        bNeedCalRow = False
                        iReturn = objClientLogic.PChkUniqueCode(oBillEditForm.objDataSet, "JGoodsCode", row("JGoodsCode"))

                        If iReturn = -1 Then
                            ' Unlike the earlier branches, iSuitID is passed as the last argument
                            ' instead of 0.
                            objClientLogic.PGoodsRowToRow(oBillEditForm.objRow, row, 0, iSuitID)
                            objSystemLogic.PSetArrayRowToDel(oGoodsBrowDataView.Table.Select("JID =" & row("JID")))
                            oBillEditForm.objRow = objSystemLogic.PInsertRows(oBillEditForm.objDataset)
                            objSystemLogic.PClearRows(oBillEditForm.objRow, 0)
                        Else
                            objMsg.PMsgIDFromXml(60005)
                        End If
                    ElseIf sFormName = CStr(1417) Then
                        ' When iSuitID is 1, the goods go into objDataSet2. Any other value sends
                        ' them into ProdCodeDS through objRow3.
                        If iSuitID = 1 Then
                            bNeedCalRow = False
                            iReturn = objClientLogic.PChkUniqueCode(oBillEditForm.objDataSet2, "JGoodsCode", row("JGoodsCode"))
                            If iReturn = -1 Then
                                objClientLogic.PGoodsRowToRow(oBillEditForm.objRow2, row, 0, iSuitID)
                                ' The new detail row's JGridPrice is taken from the header row's
                                ' JbuyAmt, overriding whatever the copy put there.
                                oBillEditForm.objRow2("JGridPrice") = oBillEditForm.objRow("JbuyAmt")
                                objSystemLogic.PSetArrayRowToDel(oGoodsBrowDataView.Table.Select("JID =" & row("JID")))
                                oBillEditForm.objRow2 = objSystemLogic.PInsertRows(oBillEditForm.objDataSet2)
                                objSystemLogic.PClearRows(oBillEditForm.objRow2, 0)
                            Else
                                objMsg.PMsgIDFromXml(60005)
                            End If
                        Else
                            bNeedCalRow = False
                            iReturn = objClientLogic.PChkUniqueCode(oBillEditForm.ProdCodeDS, "JGoodsCode", row("JGoodsCode"))
                            If iReturn = -1 Then
                                objClientLogic.PGoodsRowToRow(oBillEditForm.objRow3, row, 0, iSuitID)
                                objSystemLogic.PSetArrayRowToDel(oGoodsBrowDataView.Table.Select("JID =" & row("JID")))
                                oBillEditForm.objRow3 = objSystemLogic.PInsertRows(oBillEditForm.ProdCodeDS)
                                objSystemLogic.PClearRows(oBillEditForm.objRow3, 0)
                            Else
                                objMsg.PMsgIDFromXml(60005)
                            End If
                        End If

                    ElseIf sFormName = "PromoSaleEditForm" Then
                        bNeedCalRow = False
                        iReturn = objClientLogic.PChkUniqueCode(oBillEditForm.objDataSet2, "JGoodsCode", row("JGoodsCode"))

                        If iReturn = -1 Then
                            objClientLogic.PGoodsRowToRow(oBillEditForm.objRow2, row, 0, iSuitID)

                            ' A header JPromoSaleID of 0 copies JBuyAmt unchanged. Otherwise
                            ' JPointSalePrice is treated as a percentage, so JBuyAmt 200 with
                            ' JPointSalePrice 85 gives 200 * 85 / 100 = 170, formatted with
                            ' sPriceDecBit.
                            If oBillEditForm.objRow("JPromoSaleID") = 0 Then
                                oBillEditForm.objRow2("JPromoSalePrice") = oBillEditForm.objRow("JBuyAmt")
                            Else
                                oBillEditForm.objRow2("JPromoSalePrice") = Format(oBillEditForm.objRow("JBuyAmt") * oBillEditForm.objRow2("JPointSalePrice") / 100, ClientPara.sPriceDecBit)
                            End If
                            ' The tax-inclusive promotion price is set equal to the promotion
                            ' price just computed.
                            oBillEditForm.objRow2("JPromoSaleTaxPrice") = oBillEditForm.objRow2("JPromoSalePrice")
                            objSystemLogic.PSetArrayRowToDel(oGoodsBrowDataView.Table.Select("JID =" & row("JID")))
                            oBillEditForm.objRow2 = objSystemLogic.PInsertRows(oBillEditForm.objDataSet2)
                            objSystemLogic.PClearRows(oBillEditForm.objRow2, 0)
                        Else
                            objMsg.PMsgIDFromXml(60005)
                        End If
                    Else
                        ' This is the general path for all other bill forms; the check runs
                        ' against objDataSet2. When bSameGoodsToBill is on, the result is forced
                        ' to -1 so duplicates are allowed. The exceptions are when the product
                        ' button is visible, the version's first digit is 6, or the form is
                        ' "1951". For example, cost method 1 with function 1103 keeps the real
                        ' check result, while cost method 0 always forces -1.
                        iReturn = objClientLogic.PChkUniqueCode(oBillEditForm.objDataSet2, "JGoodsCode", row("JGoodsCode"))
                        If ClientPara.bSameGoodsToBill Then
                            If oBillEditForm.tbbPProduct.Visible = True Or Mid(SystemPara.iVerID, 1, 1) = 6 _
                                    Or oBillEditForm.name = "1951" Then
                            Else
                                If ClientPara.iCostMethodID = 0 Then
                                    iReturn = -1
                                ElseIf ClientPara.iCostMethodID = 1 Then
                                    If oBillEditForm.iFunctionID = 1203 Or oBillEditForm.iFunctionID = 1103 Then
                                    Else
                                        iReturn = -1
                                    End If

                                End If
                            End If

                        End If

                        ' Runs before the row is inserted, once per row, as long as no earlier
                        ' branch cleared bNeedCalRow.
                        If bNeedCalRow Then
                            PSetGridRowDefaultTaxRate(oBillEditForm.objRow, oBillEditForm.objRow2)
                        End If

                        If iReturn = -1 Then
                            Select Case Convert.ToInt32(oBillEditForm.iFunctionID)
                                Case 1402, 1404, 1405, 1406
                                    ' For these function IDs only the barcode copy is done; the
                                    ' batch, cost, price and tax steps of the other case are
                                    ' skipped. When ioperationid is neither 35010 nor 35020,
                                    ' nothing is copied, yet the browse row is still passed on at
                                    ' the end.
                                    If oBillEditForm.ioperationid = 35010 Then '不录入商品明细
                                        objClientLogic.PGoodsRowToRowBarCode(oBillEditForm.objRow2, row, 0)
                                        PInsRowAndFlashOrderID(oBillEditForm.objRow2, oBillEditForm.objDataset2, oBillEditForm.iFunctionID)

                                    ElseIf oBillEditForm.ioperationid = 35020 Then '不录入条形码 btncaizhiinfor_name
                                        ' This path fills the existing grid row at irownumber in
                                        ' place. A new row is added only when that row is the last
                                        ' one in the grid view.
                                        objClientLogic.PGoodsRowToRowBarCode(oBillEditForm.oGridDV.item(oBillEditForm.irownumber).row, row, 0)

                                        If oBillEditForm.irownumber = oBillEditForm.oGridDV.Count - 1 Then
                                            PInsRowAndFlashOrderID(oBillEditForm.objRow2, oBillEditForm.objDataset2, oBillEditForm.iFunctionID)
                                        End If
                                        ' Moves the cursor to the last grid row. For example, with
                                        ' Count 5 and irownumber 2, row 2 is edited in place, no
                                        ' row is added, and irownumber becomes 4.
                                        oBillEditForm.irownumber = oBillEditForm.oGridDV.Count - 1
                                    End If
                                Case Else
                                    ' The goods ID currently held by the grid row is saved before
                                    ' the new goods overwrite it. Later steps compare the old and
                                    ' new IDs to update the colour/size or product-code detail.
                                    ' Moving this read after the copy would always make the IDs
                                    ' match.
                                    If oBillEditForm.tbbPProduct.Visible = True Or Mid(SystemPara.iVerID, 1, 1) = 6 Then
                                        If oBillEditForm.objDataset2.Tables(0).Columns.Contains("JGoodsID") Then
                                            iGoodsID = oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JGoodsID")
                                        End If

                                    End If

                                    If oBillEditForm.ioperationid = 35010 Then '不录入商品明细
                                        objClientLogic.PGoodsRowToRowBarCode(oBillEditForm.objRow2, row, 0)   '录入单据时，根据条码得到的商品名称不正确，只要商品分组，就得到的空的name
                                        '16.59修改了原来答案,增加了取得入库单价的函数
                                        objSystemLogic.PRowValueToBatchCode(Int(SystemPara.iVerID / 10), oBillEditForm.objRow2, row)
                                        objSystemLogic.PRowValueToCostPointPrice(oBillEditForm.objRow2, row)

                                        ' The price lookup uses the whole header dataset and
                                        ' bUsePromoSale. It runs before the exchange-rate step, so
                                        ' the foreign price is derived from whatever JGridPrice
                                        ' holds after this call.
                                        UISupportForm.objClientData.PGetInOutBillPriceForClient(oBillEditForm.objRow.Table.DataSet, oBillEditForm.objRow2, oBillEditForm.bUsePromoSale)

                                        If CType(oBillEditForm.objRow, DataRow).Table.Columns.Contains("JBillType") Then
                                            If PJugdeFun(oBillEditForm.objRow("JBillType")) Then
                                                oBillEditForm.objRow2("JExchangeRate") = oBillEditForm.dExchangeRate
                                                ' The foreign-currency price is the grid price
                                                ' divided by the rate, so JGridPrice 70 at rate 7
                                                ' gives 10.
                                                oBillEditForm.objRow2("JFCurrencyPrice") = oBillEditForm.objRow2("JGridPrice") / oBillEditForm.objRow2("JExchangeRate")
                                            End If
                                        End If

                                        If oBillEditForm.ogriddv.table.columns.contains("JDiscedPrice") Then
                                            oBillEditForm.objRow2("JDiscedPrice") = Format(oBillEditForm.objRow2("JDiscRate"), sAmtFormating)
                                        End If


                                        ' This runs after the price and batch steps, so for
                                        ' functions 1301 and 1302 the client-wide tax rate wins
                                        ' over any rate set earlier in this branch.
                                        If bNeedTax = True AndAlso (oBillEditForm.iFunctionID = 1301 Or oBillEditForm.iFunctionID = 1302) Then
                                            oBillEditForm.objRow2("JTaxRate") = ClientPara.dTaxRate
                                        End If
                                        If Convert.ToInt32(oBillEditForm.iFunctionID) = 1403 Then
                                            ' For function 1403, the stock quantity is fetched
                                            ' through the CGoodsStock2 procedure, filtered by this
                                            ' goods' JID, the header's end date and stock ID.
                                            ' Single quotes in the date are doubled so they stay
                                            ' inside the SQL literal.
                                            sEndDate = oBillEditForm.objRow("JEndDate")
                                            sCon = " where JGoodsID = " & row("JID")
                                            strSql = "Exec CGoodsStock2  @sEndDate='" + Replace(sEndDate, "'", "''") + "',@sFields=' JStockQty ',@sCon='" + sCon + "',@iStockID=" & oBillEditForm.objRow("JStockID")
                                            objCdsReturn = UISupportForm.objClientData.PRunSelectCmd(strSql, True)
                                            If Not objCdsReturn Is Nothing Then
                                                ' JStockQty is overwritten only when the call
                                                ' returns at least one row. Otherwise the value left
                                                ' by the copy remains.
                                                If objCdsReturn.Tables(0).Rows.Count > 0 Then
                                                    oBillEditForm.objRow2("JStockQty") = objCdsReturn.Tables(0).Rows(0)("JStockQty")
                                                End If
                                            End If
                                        End If
                                        ' Multi-unit handling applies to function 1403 unless the
                                        ' version value is 6. For example, iVerID 52 gives 5 and
                                        ' runs it, while 63 gives 6 and skips it.
                                        If oBillEditForm.iFunctionid = 1403 And Int(SystemPara.iVerID / 10) <> 6 Then
                                            PMultiUnit(oBillEditForm.objRow2)
                                        End If
                                        ' Only after every field is set is objRow2 inserted and
                                        ' the order IDs refreshed, so the row enters the dataset
                                        ' complete.
                                        PInsRowAndFlashOrderID(oBillEditForm.objRow2, oBillEditForm.objDataset2, oBillEditForm.iFunctionID)

                                    ElseIf oBillEditForm.ioperationid = 35020 Then '不录入条形码 btncaizhiinfor_name
                                        objClientLogic.PGoodsRowToRowBarCode(oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row, row, 0)
                                        objSystemLogic.PRowValueToBatchCode(Int(SystemPara.iVerID / 10), oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row, row)
                                        objSystemLogic.PRowValueToCostPointPrice(oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row, row)
                                        ' On version 6, replacing one goods with another in an
                                        ' existing row removes the colour/size detail of the old
                                        ' goods and resets the row's quantity to 0. This happens
                                        ' only when ProdCodeDS exists.
                                        If Int(SystemPara.iVerID / 10) = 6 AndAlso iGoodsID > 0 Then
                                            If Not (oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JGoodsID") = iGoodsID) AndAlso oBillEditForm.ProdCodeDS IsNot Nothing Then
                                                oBillEditForm.PDelColourSizeDetailDS("JGoodsID = " & iGoodsID)
                                                oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JGridQty") = 0
                                            End If
                                        End If
                                        If oBillEditForm.iFunctionid = 1403 And Int(SystemPara.iVerID / 10) <> 6 Then
                                            PMultiUnit(oBillEditForm.oGridDV.item(oBillEditForm.irownumber).row)
                                        End If
                                        UISupportForm.objClientData.PGetInOutBillPriceForClient(oBillEditForm.objRow.Table.DataSet, oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row, oBillEditForm.bUsePromoSale)
                                        If CType(oBillEditForm.objRow, DataRow).Table.Columns.Contains("JBillType") Then
                                            If PJugdeFun(oBillEditForm.objRow("JBillType")) Then
                                                oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JExchangeRate") = oBillEditForm.dExchangeRate
                                                oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JFCurrencyPrice") = oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JGridPrice") / oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JExchangeRate")
                                            End If
                                        End If
                                        If oBillEditForm.ogriddv.table.columns.contains("JDiscedPrice") Then
                                            oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JDiscedPrice") = Format(oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JDiscRate"), sAmtFormating)
                                        End If
                                        If bNeedTax = True AndAlso (oBillEditForm.iFunctionID = 1301 Or oBillEditForm.iFunctionID = 1302) Then
                                            oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JTaxRate") = ClientPara.dTaxRate
                                        End If

                                        ' A new blank row is appended only when the cursor sat on
                                        ' the last grid row. Editing an earlier row in place adds
                                        ' nothing.
                                        If oBillEditForm.irownumber = oBillEditForm.oGridDV.Count - 1 Then
                                            oBillEditForm.objRow2 = objSystemLogic.PInsertRows(oBillEditForm.objDataset2)
                                            objSystemLogic.PClearRows(oBillEditForm.objRow2, oBillEditForm.iFunctionID)
                                        End If

                                        oBillEditForm.irownumber = oBillEditForm.oGridDV.Count - 1
                                    End If
                                    ' When the product button is visible and the goods changed,
                                    ' the detail rows in ProdCodeDS are moved from the old goods
                                    ' ID to the new one. This covers both operation IDs.
                                    If oBillEditForm.tbbPProduct.Visible = True AndAlso iGoodsID > 0 Then
                                        If Not (oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JGoodsID") = iGoodsID) AndAlso oBillEditForm.ProdCodeDS IsNot Nothing Then
                                            PChangeDSID(oBillEditForm.ProdCodeDS, "JGoodsID", iGoodsID, oBillEditForm.oGridDV.item(oBillEditForm.irownumber).Row("JGoodsID"))
                                        End If
                                    End If
                            End Select

                            ' The browse row is passed on for every function ID once the check
                            ' allowed it, even if neither operation branch copied anything.
                            objSystemLogic.PSetArrayRowToDel(oGoodsBrowDataView.Table.Select("JID =" & row("JID")))
                        End If
                    End If

                ElseIf iChooseID = 2 Then
                    Close()
                End If
            Catch ex As Exception
                ' The error is recorded and shown, and the loop then continues with the next
                ' selected row.
                bRowFailed = True
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        Next

        ' This is a final recalculation after all rows, skipped when any row took a branch that
        ' cleared bNeedCalRow.
        If bNeedCalRow Then
            PSetGridRowDefaultTaxRate(oBillEditForm.objRow, oBillEditForm.objRow2)
        End If

        ' The window stays open if any row failed with an error, so the rest can be retried.
        If bRowFailed Then Exit Sub

        ' The form is reached and closed only when every row finished without an exception.
        Me.Close()

    End Sub

#End Region

End Class
