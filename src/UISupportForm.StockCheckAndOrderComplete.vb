' Stock checks and order completion for bill screens. The stock check reads the bill's ID from
' objRow and compares the absolute grid quantities with one warehouse's current or can-out stock,
' read through objClientData, and reports shortages through objMsg. For a bill that already has a
' saved ID, the bill's own saved quantities are added to the stock figure before comparing. Small
' helpers build a filtered copy of objDataSet2, collect the distinct warehouses on a bill and test
' a department parameter against the current user. Completing an order works on the double-clicked
' browse row, stops with a message for some rows and turns the browse table name into the table
' name passed to PCompleteBill.
Imports SystemShare

Partial Public Class UISupportForm
    Inherits ImeForm

    '****************************供UIBill模块使用的部分*******************************

    Private Function PChkStockQty(ByVal oMyGridDV As DataView, ByVal iMyStockID As Integer, ByVal sGridQtyCol As String, ByVal bChkStock As Boolean) As Boolean

        Dim iGoodsId As Integer
        Dim sTempGoodsIDList As String = Nothing, sGoodsIDList As String
        Dim dMyGridQty, dMyStockQty, dMyQty As Decimal
        Dim iRow, iAuxRow As Integer
        Dim oErrorDS, oCanOutStockDS As DataSet
        Dim oGoodsStockRows(), oGridRows(), oProdRows() As DataRow
        Dim sMyAuxGridQty, sMyStockQty As String
        Dim sGoodsIDListArray() As String

        ' The result starts True and only a detected shortage sets it False, so an empty grid, an
        ' empty goods list or a missing ProdCodeDS all pass.
        PChkStockQty = True

        oCanOutStockDS = Nothing

        ' A DBNull JID means the bill has no saved ID, so grid quantities are compared with stock
        ' alone; the Else part below handles a saved bill and adds its saved quantities back.
        If Microsoft.VisualBasic.IsDBNull(objRow("JID")) Then
            If oMyGridDV.Count > 0 Then

                ' Picks the stock source: when the integer part of SystemPara.iVerID / 10 is 6
                ' (e.g. 63 gives 6.3, then 6), stock is read per auxiliary-attribute pair from
                ' VAuxGoodsStock; otherwise it is read per goods from VGoodsStock.
                If Int(SystemPara.iVerID / 10) = 6 Then
                    '====2009.12.25====根据系统参数判断取值
                    If bChkStock Then
                        sMyStockQty = "JNowQty"
                    Else
                        sMyStockQty = "JCanOutQty"
                    End If

                    ' The returned text is placed straight after IN, and the subquery keeps only
                    ' goods with JMainProductsMark below 10, so other goods get no stock rows
                    ' here.
                    sGoodsIDList = objSystemLogic.PConDataColValToArray(oMyGridDV.Table, "JGoodsID")

                    If sGoodsIDList <> "" Then
                        sGoodsIDList = "(select JID from TGoods Where JID in " & sGoodsIDList & " and JMainProductsMark<10)"
                        ' JEnsendQty is aliased to JCanOutQty so that sMyStockQty can name either
                        ' JNowQty or JCanOutQty on the same rows.
                        oCanOutStockDS = objClientData.PSelectByFields("VAuxGoodsStock", "JDeptID,JStockID,JGoodsID,JAuxAttID1,JAuxAttID2,JNowQty,JEnsendQty as JCanOutQty", " Where JGoodsID in " & sGoodsIDList & " and JStockID =" & iMyStockID, True)


                        For iRow = 0 To oMyGridDV.Count - 1
                            ' Rows whose goods ID is 0 or less are not checked.
                            If oMyGridDV(iRow)("JGoodsID") > 0 Then
                                ' Goods with attributes are checked once per ProdCodeDS row,
                                ' against the stock row with the same JAuxAttID1 and JAuxAttID2;
                                ' other goods are checked on their own grid row.
                                If objClientData.PJudgeExistGoodsAtt(oMyGridDV(iRow)("JGoodsID"), "(" & oMyGridDV(iRow)("JGoodsID") & ")") Then
                                    ' Without ProdCodeDS the whole grid loop ends here, and rows
                                    ' not yet reached are not checked.
                                    If ProdCodeDS Is Nothing Then
                                        Exit For
                                    End If
                                    oProdRows = ProdCodeDS.Tables(0).Select("JGoodsID =" & oMyGridDV(iRow)("JGoodsID"))

                                    If oProdRows.Length > 0 Then
                                        For iAuxRow = 0 To oProdRows.Length - 1
                                            If Not Microsoft.VisualBasic.IsDBNull(oProdRows(iAuxRow)("JAuxQty")) Then
                                                dMyGridQty = oProdRows(iAuxRow)("JAuxQty")
                                                ' Null and zero attribute quantities are skipped; a
                                                ' negative one is compared by size, e.g. -4 against
                                                ' stock 3 is a shortage.
                                                If dMyGridQty <> 0 Then
                                                    If dMyGridQty < 0 Then dMyGridQty = -dMyGridQty

                                                    oGridRows = oCanOutStockDS.Tables(0).Select("JGoodsID =" & oMyGridDV(iRow)("JGoodsID") & " and JAuxAttID1 =" & oProdRows(iAuxRow)("JAuxAttID1") & " and JAuxAttID2 =" & oProdRows(iAuxRow)("JAuxAttID2"))

                                                    If oGridRows.Length > 0 Then
                                                        dMyStockQty = oGridRows(0)(sMyStockQty)

                                                        ' With iAllowShortStock 0 the shortage is reported
                                                        ' and blocks; with any other value PMsgStockQtyShort
                                                        ' is called, and only its False return fails the
                                                        ' check, ending the function at once.
                                                        If dMyGridQty > dMyStockQty Then
                                                            If ClientDataManage.ClientPara.iAllowShortStock = 0 Then
                                                                objMsg.PMsgShortQty(Format(dMyStockQty, ClientDataManage.ClientPara.sQtyDecBit), oMyGridDV(iRow)("JGoodsCode"))
                                                                PChkStockQty = False
                                                                ' This Exit For leaves only the loop over attribute
                                                                ' rows; the grid loop goes on to the next row, and
                                                                ' the result stays False because nothing sets it
                                                                ' back to True.
                                                                Exit For
                                                            ElseIf Not objMsg.PMsgStockQtyShort(oMyGridDV(iRow)("JGoodsCode"), Format(dMyStockQty, ClientDataManage.ClientPara.sQtyDecBit)) Then
                                                                PChkStockQty = False
                                                                Exit Function
                                                            End If
                                                        End If
                                                    Else
                                                        ' No stock row for the goods and attribute pair
                                                        ' counts as stock 0, so any nonzero quantity is
                                                        ' short.
                                                        If ClientDataManage.ClientPara.iAllowShortStock = 0 Then
                                                            objMsg.PMsgShortQty(Format(0, ClientDataManage.ClientPara.sQtyDecBit), oMyGridDV(iRow)("JGoodsCode"))
                                                            PChkStockQty = False
                                                            Exit For
                                                        ElseIf Not objMsg.PMsgStockQtyShort(oMyGridDV(iRow)("JGoodsCode"), Format(0, ClientDataManage.ClientPara.sQtyDecBit)) Then
                                                            PChkStockQty = False
                                                            Exit Function
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
                                Else
                                    ' Here each grid row is compared on its own, not summed per
                                    ' goods as in the other stock-source branch.
                                    dMyGridQty = oMyGridDV(iRow)(sGridQtyCol)

                                    If dMyGridQty < 0 Then dMyGridQty = -dMyGridQty

                                    ' A goods ID with no stock row is treated as having stock 0
                                    ' just below.
                                    oGoodsStockRows = oCanOutStockDS.Tables(0).Select("JGoodsID =" & oMyGridDV(iRow)("JGoodsID"))

                                    If Not oGoodsStockRows Is Nothing Then
                                        If oGoodsStockRows.Length > 0 Then
                                            dMyStockQty = oGoodsStockRows(0)(sMyStockQty)
                                        Else
                                            dMyStockQty = 0
                                        End If

                                        If dMyGridQty > dMyStockQty Then
                                            If ClientDataManage.ClientPara.iAllowShortStock = 0 Then
                                                objMsg.PMsgShortQty(Format(dMyStockQty, ClientDataManage.ClientPara.sQtyDecBit), oMyGridDV(iRow)("JGoodsCode"))
                                                PChkStockQty = False
                                                ' Not nested in an inner loop, so this Exit For ends
                                                ' the whole grid loop.
                                                Exit For
                                            ElseIf Not objMsg.PMsgStockQtyShort(oMyGridDV(iRow)("JGoodsCode"), Format(dMyStockQty, ClientDataManage.ClientPara.sQtyDecBit)) Then
                                                PChkStockQty = False
                                                Exit For
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                Else
                    ' The field list uses the alias = column form, so the goods ID comes back as
                    ' JID, JNowQty as JStockQty and JEnsendQty as JCanOutQty; stock lookups below
                    ' therefore filter on JID.
                    sGoodsIDList = objSystemLogic.PConDataColValToArray(oMyGridDV.Table, "JGoodsID")

                    If sGoodsIDList <> "" Then
                        sGoodsIDList = "(select JID from TGoods Where JID in " & sGoodsIDList & " and JMainProductsMark<10)"
                        oCanOutStockDS = objClientData.PSelectByFields("VGoodsStock", "JID=JGoodsID,JStockQty=JNowQty,JCanOutQty=JEnsendQty", " Where JGoodsID in " & sGoodsIDList & " and JStockID =" & iMyStockID, True)
                    End If

                    If bChkStock Then
                        sMyStockQty = "JStockQty"
                    Else
                        sMyStockQty = "JCanOutQty"
                    End If

                    For iRow = 0 To oMyGridDV.Count - 1
                        dMyQty = 0
                        iGoodsId = oMyGridDV(iRow)("JGoodsID")

                        ' sTempGoodsIDList collects goods IDs already checked, as ",5,9";
                        ' splitting it gives items that are compared as text, so each goods ID is
                        ' handled only on its first grid row.
                        sGoodsIDListArray = Split(sTempGoodsIDList, ",")

                        If Array.IndexOf(sGoodsIDListArray, CStr(iGoodsId)) < 0 Then
                            sTempGoodsIDList = sTempGoodsIDList & "," & iGoodsId
                            ' Sums every current row of the underlying table for this goods, not
                            ' only the rows in the view; DataTable.Select leaves out deleted rows.
                            ' Signs net before the absolute value: -3 and -4 give 7, but 5 and -2
                            ' give 3.
                            oGridRows = oMyGridDV.Table.Select("JGoodsID =" & iGoodsId)
                            For Each oGoodsGridRow As DataRow In oGridRows
                                dMyQty = dMyQty + oGoodsGridRow(sGridQtyCol)
                            Next
                            If dMyQty < 0 Then dMyQty = -dMyQty

                            If oMyGridDV(iRow)("JGoodsID") > 0 Then
                                oGoodsStockRows = oCanOutStockDS.Tables(0).Select("JID =" & oMyGridDV(iRow)("JGoodsID"))
                                dMyStockQty = 0

                                If oGoodsStockRows IsNot Nothing Then
                                    If oGoodsStockRows.Length > 0 Then
                                        dMyStockQty = oGoodsStockRows(0)(sMyStockQty)
                                    Else
                                        dMyStockQty = 0
                                    End If

                                    If dMyQty > dMyStockQty Then
                                        ' Value 0 blocks with PMsgShortQty, value 2 asks through
                                        ' PMsgStockQtyShort, and any other value lets the shortage
                                        ' pass without a message.
                                        If ClientDataManage.ClientPara.iAllowShortStock = 0 Then
                                            objMsg.PMsgShortQty(Format(dMyStockQty, ClientDataManage.ClientPara.sQtyDecBit), oMyGridDV(iRow)("JGoodsCode"))
                                            PChkStockQty = False
                                            Exit For
                                        ElseIf ClientDataManage.ClientPara.iAllowShortStock = 2 Then
                                            ' The goods code comes from the grid when it has that
                                            ' column; otherwise it is read from TGoods by ID.
                                            If oMyGridDV.Table.Columns.Contains("JGoodsCode") Then
                                                If Not objMsg.PMsgStockQtyShort(oMyGridDV(iRow)("JGoodsCode"), Format(dMyStockQty, ClientDataManage.ClientPara.sQtyDecBit)) Then
                                                    PChkStockQty = False
                                                    Exit For
                                                End If
                                            Else
                                                oErrorDS = objClientData.PSelectByFields("TGoods", " JID,JGoodsCode ", " where JID =" & oMyGridDV(iRow)("JGoodsID"), True)
                                                If Not objMsg.PMsgStockQtyShort(oErrorDS.Tables(0).Rows(0)("JGoodsCode"), Format(dMyStockQty, ClientDataManage.ClientPara.sQtyDecBit)) Then
                                                    PChkStockQty = False
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Else
            If oMyGridDV.Count > 0 Then
                ' Both queries return one summed JGridQty per goods for the saved bill: JStrucQty
                ' from sVTableName keyed by JID, or JGridQty from sVTableName2 keyed by JBillID.
                If sGridQtyCol = "JStrucQty" Then
                    sMyAuxGridQty = "select JID,JGoodsID,JGridQty=sum(JStrucQty) from " & sVTableName & " where JID =" & objRow("JID") & " group by JID,JGoodsID "
                Else
                    sMyAuxGridQty = "select JBillID,JGoodsID,JGridQty=sum(JGridQty) from " & sVTableName2 & " where JBillID =" & objRow("JID") & " group by JBillID,JGoodsID"
                End If

                Dim oAuxBillGridQtyDS As DataSet
                oAuxBillGridQtyDS = objClientData.PRunSelectCmd(sMyAuxGridQty, True)

                ' On this saved-bill path a shortage always fails the check with a PMsgString
                ' message, whatever iAllowShortStock holds.
                If Int(SystemPara.iVerID / 10) = 6 Then
                    '====2009.12.25====根据系统参数判断取值
                    If bChkStock Then
                        sMyStockQty = "JNowQty"
                    Else
                        sMyStockQty = "JCanOutQty"
                    End If

                    sGoodsIDList = objSystemLogic.PConDataColValToArray(oMyGridDV.Table, "JGoodsID")

                    If sGoodsIDList <> "" Then
                        sGoodsIDList = "(select JID from TGoods Where JID in " & sGoodsIDList & " and JMainProductsMark<10)"
                        oCanOutStockDS = objClientData.PSelectByFields("VAuxGoodsStock", "JDeptID,JStockID,JGoodsID,JAuxAttID1,JAuxAttID2,JNowQty,JEnsendQty as JCanOutQty", " Where JGoodsID in " & sGoodsIDList & " and JStockID =" & iMyStockID, True)

                        For iRow = 0 To oMyGridDV.Count - 1
                            If oMyGridDV(iRow)("JGoodsID") > 0 Then
                                If objClientData.PJudgeExistGoodsAtt(oMyGridDV(iRow)("JGoodsID"), "(" & oMyGridDV(iRow)("JGoodsID") & ")") Then
                                    If ProdCodeDS Is Nothing Then
                                        Exit For
                                    End If
                                    oProdRows = ProdCodeDS.Tables(0).Select("JGoodsID =" & oMyGridDV(iRow)("JGoodsID"))

                                    If oProdRows.Length > 0 Then
                                        For iAuxRow = 0 To oProdRows.Length - 1
                                            If Not Microsoft.VisualBasic.IsDBNull(oProdRows(iAuxRow)("JAuxQty")) Then
                                                dMyGridQty = oProdRows(iAuxRow)("JAuxQty")
                                                If dMyGridQty <> 0 Then
                                                    If dMyGridQty < 0 Then dMyGridQty = -dMyGridQty

                                                    oGridRows = oCanOutStockDS.Tables(0).Select("JGoodsID =" & oMyGridDV(iRow)("JGoodsID") & " and JAuxAttID1 =" & oProdRows(iAuxRow)("JAuxAttID1") & " and JAuxAttID2 =" & oProdRows(iAuxRow)("JAuxAttID2"))

                                                    If oGridRows.Length > 0 Then
                                                        dMyStockQty = oGridRows(0)(sMyStockQty)

                                                        ' The row's saved quantity, made positive, is added
                                                        ' back: a row read from the saved bill keeps it as
                                                        ' its original version, and a new row has none.
                                                        If oProdRows(iAuxRow).HasVersion(DataRowVersion.Original) AndAlso Not IsDBNull(oProdRows(iAuxRow)("JAuxQty", DataRowVersion.Original)) Then
                                                            dMyStockQty = Math.Abs(CDec(oProdRows(iAuxRow)("JAuxQty", DataRowVersion.Original))) + dMyStockQty
                                                        End If

                                                        ' Example: stock 2 and original JAuxQty -5 give 7,
                                                        ' so a new quantity of 6 passes and 8 fails.
                                                        If dMyGridQty > dMyStockQty Then
                                                            If oMyGridDV.Table.Columns.Contains("JGoodsCode") Then
                                                                objMsg.PMsgString("编码为[" & oMyGridDV(iRow)("JGoodsCode") & "]的货品现存量或可发货量为" & Format(dMyStockQty, ClientDataManage.ClientPara.sPriceDecBit))
                                                                PChkStockQty = False
                                                                ' Exit Function ends every loop, so only the first
                                                                ' shortage is reported.
                                                                Exit Function
                                                            Else
                                                                oErrorDS = objClientData.PSelectByFields("TGoods", " JID,JGoodsCode ", " where JID =" & oMyGridDV(iRow)("JGoodsID"), True)
                                                                objMsg.PMsgString("编码为[" & oErrorDS.Tables(0).Rows(0)("JGoodsCode") & "]的货品现存量或可发货量为" & Format(dMyStockQty, ClientDataManage.ClientPara.sPriceDecBit))
                                                                PChkStockQty = False
                                                                Exit Function
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
                                Else
                                    dMyGridQty = oMyGridDV(iRow)(sGridQtyCol)

                                    If dMyGridQty < 0 Then dMyGridQty = -dMyGridQty

                                    oGoodsStockRows = oCanOutStockDS.Tables(0).Select("JGoodsID =" & oMyGridDV(iRow)("JGoodsID"))

                                    If Not oGoodsStockRows Is Nothing Then
                                        ' When the goods has no stock row, this branch does no
                                        ' check at all, unlike the unsaved path, which treats
                                        ' missing stock as 0.
                                        If oGoodsStockRows.Length > 0 Then
                                            dMyStockQty = oGoodsStockRows(0)(sMyStockQty)

                                            ' The bill's saved quantity for the goods, made
                                            ' positive, is added back first, as in the branch
                                            ' below.
                                            Dim dMySavedQty As Decimal = 0
                                            If oAuxBillGridQtyDS IsNot Nothing Then
                                                Dim oSavedQtyRows As DataRow() = oAuxBillGridQtyDS.Tables(0).Select("JGoodsID=" & oMyGridDV(iRow)("JGoodsID"))
                                                If oSavedQtyRows.Length > 0 Then
                                                    dMySavedQty = oSavedQtyRows(0)("JGridQty")
                                                    If dMySavedQty < 0 Then dMySavedQty = -dMySavedQty
                                                End If
                                            End If
                                            ' Example: stock 3 and saved sum -4 give 7, so a grid
                                            ' quantity of 7 passes and 7.5 fails.
                                            dMyStockQty = dMySavedQty + dMyStockQty

                                            If dMyGridQty > dMyStockQty Then
                                                If oMyGridDV.Table.Columns.Contains("JGoodsCode") Then
                                                    objMsg.PMsgString("编码为[" & oMyGridDV(iRow)("JGoodsCode") & "]的货品现存量或可发货量为" & Format(dMyStockQty, ClientDataManage.ClientPara.sPriceDecBit))
                                                    PChkStockQty = False
                                                    ' This Exit For ends the grid loop after the first
                                                    ' shortage.
                                                    Exit For
                                                Else
                                                    oErrorDS = objClientData.PSelectByFields("TGoods", " JID,JGoodsCode ", " where JID =" & oMyGridDV(iRow)("JGoodsID"), True)
                                                    objMsg.PMsgString("编码为[" & oErrorDS.Tables(0).Rows(0)("JGoodsCode") & "]的货品现存量或可发货量为" & Format(dMyStockQty, ClientDataManage.ClientPara.sPriceDecBit))
                                                    PChkStockQty = False
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                Else
                    sGoodsIDList = objSystemLogic.PConDataColValToArray(oMyGridDV.Table, "JGoodsID")

                    If sGoodsIDList <> "" Then
                        sGoodsIDList = "(select JID from TGoods Where JID in " & sGoodsIDList & " and JMainProductsMark<10)"
                        oCanOutStockDS = objClientData.PSelectByFields("VGoodsStock", "JID=JGoodsID,JStockQty=JNowQty,JCanOutQty=JEnsendQty", " Where JGoodsID in " & sGoodsIDList & " and JStockID =" & iMyStockID, True)
                    End If

                    If bChkStock Then
                        sMyStockQty = "JStockQty"
                    Else
                        sMyStockQty = "JCanOutQty"
                    End If


                    ' Holds the saved bill's summed quantity for the current goods, made positive.
                    Dim dMyAuxBillGridQty As Decimal
                    Dim oAuxBillGridQtyRows As DataRow()

                    For iRow = 0 To oMyGridDV.Count - 1
                        dMyQty = 0
                        iGoodsId = oMyGridDV(iRow)("JGoodsID")

                        ' Same first-row-per-goods rule and summing as on the unsaved path.
                        sGoodsIDListArray = Split(sTempGoodsIDList, ",")
                        If Array.IndexOf(sGoodsIDListArray, CStr(iGoodsId)) < 0 Then
                            sTempGoodsIDList = sTempGoodsIDList & "," & iGoodsId
                            oGridRows = oMyGridDV.Table.Select("JGoodsID =" & iGoodsId)
                            For Each oGoodsGridRow As DataRow In oGridRows
                                dMyQty = dMyQty + oGoodsGridRow(sGridQtyCol)
                            Next
                            If dMyQty < 0 Then dMyQty = -dMyQty

                            If oMyGridDV(iRow)("JGoodsID") > 0 Then
                                oGoodsStockRows = oCanOutStockDS.Tables(0).Select("JID =" & iGoodsId)
                                dMyStockQty = 0

                                ' Goods with no stock row are skipped here rather than treated as
                                ' stock 0.
                                If oGoodsStockRows IsNot Nothing AndAlso oGoodsStockRows.Length > 0 Then
                                    dMyStockQty = oGoodsStockRows(0)(sMyStockQty)
                                    oAuxBillGridQtyRows = oAuxBillGridQtyDS.Tables(0).Select("JGoodsID=" & iGoodsId)
                                    dMyAuxBillGridQty = 0
                                    If oAuxBillGridQtyRows.Length > 0 Then
                                        dMyAuxBillGridQty = oAuxBillGridQtyRows(0)("JGridQty")
                                        If dMyAuxBillGridQty < 0 Then dMyAuxBillGridQty = -dMyAuxBillGridQty
                                    End If
                                    ' Example: grid rows 4 and 3 give 7; stock 1 plus saved 6
                                    ' gives 7, which passes, while a further row of 1 would give 8
                                    ' and fail.
                                    dMyStockQty = dMyStockQty + dMyAuxBillGridQty
                                    If dMyQty > dMyStockQty Then
                                        If oMyGridDV.Table.Columns.Contains("JGoodsCode") Then
                                            objMsg.PMsgString("编码为[" & oMyGridDV(iRow)("JGoodsCode") & "]的货品现存量或可发货量为" & Format(dMyStockQty, ClientDataManage.ClientPara.sPriceDecBit))
                                            PChkStockQty = False
                                            Exit For
                                        Else
                                            oErrorDS = objClientData.PSelectByFields("TGoods", " JID,JGoodsCode ", " where JID =" & oMyGridDV(iRow)("JGoodsID"), True)
                                            objMsg.PMsgString("编码为[" & oErrorDS.Tables(0).Rows(0)("JGoodsCode") & "]的货品现存量或可发货量为" & Format(dMyStockQty, ClientDataManage.ClientPara.sPriceDecBit))
                                            PChkStockQty = False
                                            Exit For
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Copies the rows of objDataSet2 that match sFilter into oNewDataSet, a schema clone, and
    ''' points oNewGridDV at its current rows. Returns True only when a row matched; with no match
    ''' oNewDataSet is still replaced by an empty clone, but oNewGridDV keeps its earlier value.
    ''' </summary>
    Private Function PGetNewGridDV(ByVal sFilter As String) As Boolean
        Dim oMyRows As DataRow()
        PGetNewGridDV = False
        ' Clone copies only the schema, so Merge below has matching tables to take the selected
        ' rows.
        oNewDataSet = objDataSet2.Clone
        oMyRows = objDataSet2.Tables(0).Select(sFilter, Nothing)
        If oMyRows.Length > 0 Then
            PGetNewGridDV = True
            oNewDataSet.Merge(oMyRows)
            oNewGridDV = New DataView(oNewDataSet.Tables(0), Nothing, Nothing, DataViewRowState.CurrentRows)
        End If
    End Function

    ''' <summary>
    ''' Returns the distinct JStockID values of rows that are not deleted and have a nonzero goods
    ''' ID, in first-seen order; e.g. rows on stocks 3, 3 and 7 give {3, 7}.
    ''' </summary>
    Private Function PGetStockArray(ByVal oCurDataSet As DataSet) As Integer()
        ' The array starts as one element holding 0. A stock ID of 0 is therefore found by IndexOf
        ' and never added, and with no qualifying rows the result is {0}.
        Dim iStockArray(0) As Integer
        Dim iCount As Integer
        Dim iMyRow As DataRow
        For Each iMyRow In oCurDataSet.Tables(0).Rows
            ' RowState is tested first, and AndAlso stops there, because reading fields of a
            ' deleted row throws.
            If iMyRow.RowState <> DataRowState.Deleted AndAlso iMyRow("JGoodsID") <> 0 AndAlso Array.IndexOf(iStockArray, iMyRow("JStockID")) < 0 Then
                ' The first ReDim keeps the size at one, so the first ID overwrites the starting
                ' 0.
                ReDim Preserve iStockArray(iCount)
                iStockArray(iCount) = iMyRow("JStockID")
                iCount = iCount + 1
            End If
        Next
        Return iStockArray
    End Function

    ''' <summary>
    ''' Reads department parameter 7006 for iDeptID. When its JPara is 0 and the current user is
    ''' iInputrID, it shows message 60102 and returns False; any other parameter value returns True.
    ''' With no parameter row the function returns its default False without a message.
    ''' </summary>
    Private Function PChkIsChkIDSameToInputrID(ByVal iInputrID As Integer, ByVal iDeptID As Integer) As Boolean

        Dim oMyDS As DataSet
        oMyDS = objClientData.PSelect("TDeptPara", " Where JDeptID =" & iDeptID & " and JParaID =7006", True)
        If Not oMyDS Is Nothing AndAlso oMyDS.Tables(0).Rows.Count > 0 Then
            If oMyDS.Tables(0).Rows(0)("JPara") = 0 Then
                If ClientPara.iUserID = iInputrID Then
                    objMsg.PMsgIDFromXml(CStr(60102))
                    PChkIsChkIDSameToInputrID = False
                Else
                    PChkIsChkIDSameToInputrID = True
                End If
            Else
                PChkIsChkIDSameToInputrID = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Completes the bill behind the double-clicked browse row and returns True only when
    ''' PCompleteBill returns True.
    ''' </summary>
    Protected Function PCompleteOrderBill(ByVal oBrowseView As DataView, ByVal dtgBrowse As DataGrid) As Boolean

        Dim oRecRow As DataRow
        Dim sMyTableName As String

        PCompleteOrderBill = False

        If oBrowseView.Count > 0 Then

            '===増加双击空记录的处理，2012的程序 和以前的不一样
            oRecRow = PGetDoubleClickRow(oBrowseView, dtgBrowse)

            '=====2007.08.11 所有带红冲的单据以下操作
            If Not oRecRow("JID") = -1 Then
                ' A negative JUseID stops with message 60097 before anything is changed.
                If oRecRow("JUseID") < 0 Then
                    objMsg.PMsgIDFromXml(60097)
                    Exit Function
                End If

                ' A row rejected by PChk1303BillFor1019425245 stops with message 60796.
                If Not PChk1303BillFor1019425245(oRecRow) Then
                    objMsg.PMsgIDFromXml(60796)
                    Exit Function
                End If

                ' The table name keeps everything after the first character behind a "T" and drops
                ' the last four characters, e.g. "VOrderMain" becomes "TOrderMain", then "TOrder".
                sMyTableName = oRecRow.Table.TableName
                sMyTableName = "T" & Mid$(sMyTableName, 2)
                sMyTableName = Strings.Left(sMyTableName, Len(sMyTableName) - 4)

                If objClientData.PCompleteBill(sMyTableName, oRecRow("JID")) = True Then
                    PCompleteOrderBill = True
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns False only when AboutSoftWare.iUserRegCode is 1019425245, the row's JBillType is
    ''' 1303 and its JReply is 0; every other row passes.
    ''' </summary>
    Private Function PChk1303BillFor1019425245(ByVal oRecRow As DataRow) As Boolean

        PChk1303BillFor1019425245 = True

        ' And, not AndAlso, so JBillType is read from the row even when the registration code does
        ' not match.
        If AboutSoftWare.iUserRegCode = 1019425245 And oRecRow("JBillType") = 1303 Then
            '====只对销售出库在开票前做限制    2011.03.23
            If oRecRow("JReply") = 0 Then
                Return False
            End If
        End If
    End Function

End Class
