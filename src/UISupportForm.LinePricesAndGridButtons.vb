' Looks up prices for a bill's grid lines and builds the small helpers the bill form needs around
' its grid. The lookup functions build SQL text from the IDs they are given and run it through
' objClientData. They hand back the first result row, a whole DataSet, or Nothing, so callers must
' test for Nothing. The setter routines write JGridPrice, and sometimes JTaxGridPrice, into a grid
' row. PSetPriceBy1106 and PGetSalePriceByClientPriceType pick a price column from a numeric code
' and pass it to PGetInOutPriceByTax, which handles the tax rules. The remaining methods build
' department filter fragments, dock shared buttons inside grid cell editors, and open the photo
' and print-setting dialogs.
Imports SystemShare
Imports ClientDataManage
Partial Public Class UISupportForm
    Inherits ImeForm


    '定义工具类

    '计算销售商品现价格(向供应商)
    Private Function PGetSupClientLastPrice(ByVal iMySupCliID As Integer, ByVal iMyGoodsID As Integer, ByVal iDeptID As Integer, ByVal bInner As Boolean) As DataRow
        ' Finds the most recent price for a goods item from one counterpart. The inner query lists
        ' every line's JGridPrice times JDiscRate as JLastPrice. The outer filter keeps only the
        ' line whose bill JID is the largest JID for that counterpart and goods, so "latest" means
        ' the highest bill ID, not the latest date. For example, a line with price 10 and discount
        ' rate 0.9 yields 9. If that bill holds the goods on several lines, several rows come back
        ' and only the first is used.
        Dim oGDS As DataSet
        Dim oPriceRow As DataRow = Nothing
        Dim sSQLCmd As String
        ' With bInner the counterpart is matched on JSecondDeptID and bill types 1106/1206 are
        ' searched; otherwise it is matched on JSupClientID with types 1101/1201. In this branch
        ' only the max-JID subquery is limited to iDeptID.
        If bInner = True Then
            sSQLCmd = "select JLastPrice from " + _
                      "(select TStockIOBill.JID,TStockIOBill.JSecondDeptID,TStockIOGrid.JGoodsID, JLastPrice=TStockIOGrid.JGridPrice*TStockIOGrid.JDiscRate " + _
                      "from TStockIOBill  left outer join TStockIOGrid on TStockIOGrid.JBillID=TStockIOBill.JID where TStockIOBill.JBillType in(1106,1206)) as TPriceRecord " + _
                      "where JGoodsID=" + iMyGoodsID.ToString + " and JID=(select max(JID)  from " + _
                      "(select TStockIOBill.JID,TStockIOBill.JSecondDeptID,TStockIOGrid.JGoodsID, JLastPrice=TStockIOGrid.JGridPrice*TStockIOGrid.JDiscRate " + _
                      "from TStockIOBill  left outer join TStockIOGrid on TStockIOGrid.JBillID=TStockIOBill.JID where TStockIOBill.JBillType in(1106,1206) and JDeptID =" + iDeptID.ToString + ") as TMaxPriceRecord " + _
                      "where JSecondDeptID=" + iMySupCliID.ToString + " and JGoodsID= " + iMyGoodsID.ToString + ")"
           
        Else
            sSQLCmd = "select JLastPrice from " + _
                      "(select TStockIOBill.JID,TStockIOBill.JSupClientID,TStockIOGrid.JGoodsID, JLastPrice=TStockIOGrid.JGridPrice*TStockIOGrid.JDiscRate " + _
                      "from TStockIOBill  left outer join TStockIOGrid on TStockIOGrid.JBillID=TStockIOBill.JID where TStockIOBill.JBillType in(1101,1201) and JDeptID=" + iDeptID.ToString + " ) as TPriceRecord " + _
                      "where JGoodsID=" + iMyGoodsID.ToString + " and JID=(select max(JID)  from " + _
                      "(select TStockIOBill.JID,TStockIOBill.JSupClientID,TStockIOGrid.JGoodsID, JLastPrice=TStockIOGrid.JGridPrice*TStockIOGrid.JDiscRate " + _
                      "from TStockIOBill  left outer join TStockIOGrid on TStockIOGrid.JBillID=TStockIOBill.JID where TStockIOBill.JBillType in(1101,1201) and JDeptID=" + iDeptID.ToString + ") as TMaxPriceRecord " + _
                      "where JSupClientID=" + iMySupCliID.ToString + " and JGoodsID= " + iMyGoodsID.ToString + ")"
            
        End If
        oGDS = objClientData.PRunSelectCmd(sSQLCmd, True)
        ' Both a Nothing DataSet and an empty first table leave oPriceRow as Nothing.
        If oGDS IsNot Nothing Then
            If oGDS.Tables(0).Rows.Count > 0 Then
                oPriceRow = oGDS.Tables(0).Rows(0)
            End If
        End If
        Return oPriceRow
    End Function
    ''' <summary>
    ''' Same latest-by-highest-JID lookup, but over quotation bills of type 1307. The raw JGridPrice
    ''' is used with no discount, and there is no department filter in either branch.
    ''' </summary>
    Private Function PGetSupClientLastPrice2(ByVal iMySupCliID As Integer, ByVal iMyGoodsID As Integer, ByVal bInner As Boolean) As DataRow
        Dim oGDS As DataSet
        Dim oPriceRow As DataRow = Nothing
        Dim sSQLCmd As String
        If bInner = True Then
            sSQLCmd = "select JLastPrice from " + _
                     "(select TQuotationBill.JID,TQuotationBill.JSecondDeptID,TQuotationGrid.JGoodsID, JLastPrice=TQuotationGrid.JGridPrice " + _
                     "from TQuotationBill  left outer join TQuotationGrid on TQuotationGrid.JBillID=TQuotationBill.JID where TQuotationBill.JBillType in(1307)) as TPriceRecord " + _
                     "where JGoodsID=" + iMyGoodsID.ToString + " and JID=(select max(JID)  from " + _
                     "(select TQuotationBill.JID,TQuotationBill.JSecondDeptID,TQuotationGrid.JGoodsID, JLastPrice=TQuotationGrid.JGridPrice " + _
                     "from TQuotationBill  left outer join TQuotationGrid on TQuotationGrid.JBillID=TQuotationBill.JID where TQuotationBill.JBillType in(1307)) as TMaxPriceRecord " + _
                     "where JSecondDeptID=" + iMySupCliID.ToString + " and JGoodsID= " + iMyGoodsID.ToString + ")"

        Else
            sSQLCmd = "select JLastPrice from " + _
                      "(select TQuotationBill.JID,TQuotationBill.JSupClientID,TQuotationGrid.JGoodsID, JLastPrice=TQuotationGrid.JGridPrice " + _
                      "from TQuotationBill  left outer join TQuotationGrid on TQuotationGrid.JBillID=TQuotationBill.JID where TQuotationBill.JBillType in(1307)) as TPriceRecord " + _
                      "where JGoodsID=" + iMyGoodsID.ToString + " and JID=(select max(JID)  from " + _
                      "(select TQuotationBill.JID,TQuotationBill.JSupClientID,TQuotationGrid.JGoodsID, JLastPrice=TQuotationGrid.JGridPrice " + _
                      "from TQuotationBill  left outer join TQuotationGrid on TQuotationGrid.JBillID=TQuotationBill.JID where TQuotationBill.JBillType in(1307)) as TMaxPriceRecord " + _
                      "where JSupClientID=" + iMySupCliID.ToString + " and JGoodsID= " + iMyGoodsID.ToString + ")"
        End If
        oGDS = objClientData.PRunSelectCmd(sSQLCmd, True)
        If oGDS IsNot Nothing Then
            If oGDS.Tables(0).Rows.Count > 0 Then
                oPriceRow = oGDS.Tables(0).Rows(0)
            End If
        End If
        Return oPriceRow
    End Function

    ''' <summary>
    ''' Reads the preset plain and tax-inclusive default prices for this counterpart and goods, for
    ''' the row whose JMultiUnitID is 0 only. Returns Nothing when no such row exists.
    ''' </summary>
    Private Function PGetSupClientPreSetPrice(ByVal iMySupCliID As Integer, ByVal iMyGoodsID As Integer) As DataRow
        Dim oGDS As DataSet
        Dim oPriceRow As DataRow = Nothing
        Dim sSQLCmd As String = "select JDefaultPrice,JDefaultTaxPrice from TSupClientGoodsPrice " + _
                                "Where JSupClientID =" + iMySupCliID.ToString + " and JGoodsID =" + iMyGoodsID.ToString + _
                                " and JMultiUnitID =0"
        oGDS = objClientData.PRunSelectCmd(sSQLCmd, True)
        If oGDS IsNot Nothing Then
            If oGDS.Tables(0).Rows.Count > 0 Then
                oPriceRow = oGDS.Tables(0).Rows(0)
            End If
        End If
        Return oPriceRow
    End Function

    ''' <summary>
    ''' Copies a plan price into oRow("JGridPrice") when a plan bill of type 1212 covers the bill's
    ''' month. The roles are crossed: the plan's JDeptID must equal the bill's JSecondDeptID, and
    ''' the plan's JSupClientID must equal the bill's JDeptID. When no plan matches, the row is left
    ''' as it was.
    ''' </summary>
    Private Sub PGetPriceFromPurchSalePlan(ByVal oBillRow As DataRow, ByRef oRow As DataRow, ByVal iMyGoodsID As Integer)
        Dim odate As Date = CDate(oBillRow("JBillDate"))
        Dim oGDS As DataSet
        Dim sWhere As String
        ' Months are compared as year*100+month, so month 3 of a year becomes that year times 100
        ' plus 3. These numbers sort in calendar order, and the day of the month is ignored on
        ' both ends of the range.
        sWhere = " Where JGoodsID =" + iMyGoodsID.ToString + " and JBillID in " + _
                 " (Select JID From TPurchSalePlanBill Where JDeptID =" + CStr(oBillRow("JSecondDeptID")) + " and JPlanType =1212 and JSupClientID =" + CStr(oBillRow("JDeptID")) + _
                 " and ((year(JBeginDate)*100+month(JBeginDate)) <= " + (odate.Year * 100 + odate.Month).ToString + " and ((year(JEndDate)*100+month(JEndDate)) >=" + (odate.Year * 100 + odate.Month).ToString + ")))"

        oGDS = objClientData.PSelectByFields("TPurchSalePlanGrid", "JGridPrice", sWhere, True)
        If oGDS IsNot Nothing Then
            If oGDS.Tables(0).Rows.Count > 0 Then
                ' Only the first matching plan line is used if several plans overlap the month.
                oRow("JGridPrice") = oGDS.Tables(0).Rows(0)("JGridPrice")
            End If
        End If
    End Sub

    '得供应商单位需录入的业务价格
    Protected Function PGetPriceFromTGoods(ByVal iMyGoodsID As Integer, ByVal iDeptID As Integer, ByVal iGetPriceType As Integer) As DataRow
        Dim oGDS As DataSet
        Dim oPriceRow As DataRow = Nothing
        ' All the work is done by PGetPriceFromTGoodsPriceOrTGoods. PSetPriceBy1106 passes
        ' iGetPriceType 1 for its list-price codes and 2 for its cost code.
        oGDS = objClientData.PGetPriceFromTGoodsPriceOrTGoods(iMyGoodsID, iDeptID, iGetPriceType)
        If oGDS IsNot Nothing Then
            If oGDS.Tables(0).Rows.Count > 0 Then
                oPriceRow = oGDS.Tables(0).Rows(0)
            End If
        End If
        Return oPriceRow
    End Function

    '取商品实时价格(移平均单价和仓库数量和金额)
    Private Function PGetGoodsNowPrice(ByVal iMyDeptID As Integer, ByVal iMyStockID As Integer, ByVal iMyGoodsID As Integer) As DataSet
        ' Fills one DataSet with two tables labelled by sTableName. The first holds the current
        ' cost price keyed by department; the second holds the on-hand quantity keyed by stock
        ' location. The arrays have bounds 1, so each holds exactly two entries.
        Dim sSQLCmd(1) As String
        Dim sTableName(1) As String
        sSQLCmd(0) = " Select JCostPrice from VCurCostPrice Where JDeptID =" + iMyDeptID.ToString + " and JGoodsID =" + iMyGoodsID.ToString
        sTableName(0) = "VCurCostPrice"
        sSQLCmd(1) = " Select JNowQty from VGoodsStock Where JStockID =" + iMyStockID.ToString + " and JGoodsID =" + iMyGoodsID.ToString
        sTableName(1) = "VGoodsStock"
        Return objClientData.PGetDataToFillOneDSByCon(sSQLCmd, sTableName, True)
    End Function

    '取商品实时成本价
    Private Function PGetGoodsCostPrice(ByVal iMyDeptID As Integer, ByVal iMyStockID As Integer, ByVal iMyGoodsID As Integer) As DataSet
        ' Same cost-price query as the first table of PGetGoodsNowPrice, returned alone in a
        ' one-table DataSet.
        Dim sSQLCmd(0) As String
        Dim sTableName(0) As String
        sSQLCmd(0) = " Select JCostPrice from VCurCostPrice Where JDeptID =" + iMyDeptID.ToString + " and JGoodsID =" + iMyGoodsID.ToString
        sTableName(0) = "VCurCostPrice"
        Return objClientData.PGetDataToFillOneDSByCon(sSQLCmd, sTableName, True)
    End Function

    '取商品实时成本价by 发生RowID 用于实时校验成本价用
    Private Function PGetGoodsCostPriceBySendDept(ByVal iMyDeptID As Integer, ByVal iMyGoodsID As Integer) As DataRow
        Dim sWhere As String = ""
        Dim sTableName As String
        Dim oPriceRow As DataRow = Nothing
        Dim oGDS As DataSet
        ' Same cost-price filter again, but the first row itself is returned, or Nothing when the
        ' department has no cost for the goods.
        sWhere = " Where JDeptID =" + iMyDeptID.ToString + " and JGoodsID =" + iMyGoodsID.ToString
        sTableName = "VCurCostPrice"
        oGDS = objClientData.PSelectByFields(sTableName, "JCostPrice", sWhere, True)
        If oGDS IsNot Nothing Then
            If oGDS.Tables(0).Rows.Count > 0 Then
                oPriceRow = oGDS.Tables(0).Rows(0)
            End If
        End If
        Return oPriceRow
    End Function

    ''' <summary>
    ''' Copies one price from oRetPriceRow into the grid row, choosing the source column by the tax
    ''' setting. When bTaxVisible is set the tax-inclusive column sTaxName is read; otherwise the
    ''' plain column sName is read. Does nothing when oRetPriceRow is Nothing, which lets callers
    ''' pass a failed lookup straight through.
    ''' </summary>
    Private Sub PGetInOutPriceByTax(ByVal oGridRow As DataRow, ByVal oBillRow As DataRow, ByVal oRetPriceRow As DataRow, ByVal sTaxName As String, ByVal sName As String)
        If IsNothing(oRetPriceRow) = False Then
            If oBillRow.Table.Columns.Contains("JGridType") = True Then
                ' Grid type 3002 stores the chosen value unchanged in both JGridPrice (formatted
                ' with sPriceDecBit) and JTaxGridPrice.
                If oBillRow("JGridType") = 3002 Then
                    If ClientDataManage.ClientPara.bTaxVisible Then
                        oGridRow("JGridPrice") = Format(oRetPriceRow(sTaxName), ClientDataManage.ClientPara.sPriceDecBit)
                        oGridRow("JTaxGridPrice") = oRetPriceRow(sTaxName)
                    Else
                        oGridRow("JGridPrice") = Format(oRetPriceRow(sName), ClientDataManage.ClientPara.sPriceDecBit)
                        oGridRow("JTaxGridPrice") = oRetPriceRow(sName)
                    End If
                ElseIf oBillRow("JGridType") = 3003 Then
                    If ClientDataManage.ClientPara.bTaxVisible Then
                        oGridRow("JGridPrice") = Format(oRetPriceRow(sTaxName) / (1 + oGridRow("JTaxRate")), ClientDataManage.ClientPara.sPriceDecBit)
                        oGridRow("JTaxGridPrice") = oRetPriceRow(sTaxName)
                    Else
                        oGridRow("JGridPrice") = Format(oRetPriceRow(sName) / (1 + oGridRow("JTaxRate")), ClientDataManage.ClientPara.sPriceDecBit)
                        oGridRow("JTaxGridPrice") = oRetPriceRow(sName)
                    End If
                Else
                    ' Any other grid type, and bills without a JGridType column, set only
                    ' JGridPrice from the plain column and leave JTaxGridPrice untouched.
                    oGridRow("JGridPrice") = Format(oRetPriceRow(sName), ClientDataManage.ClientPara.sPriceDecBit)
                End If
            Else

                oGridRow("JGridPrice") = Format(oRetPriceRow(sName), ClientDataManage.ClientPara.sPriceDecBit)
            End If

        End If
    End Sub
    Protected Sub PGetInOutPriceByBill(ByVal oBillRow As DataRow, ByRef oGridRow As DataRow, ByVal iMyGoodsID As Integer)
        ' The whole pricing is delegated to objClientData, which receives the bill's entire
        ' DataSet, the grid row and the form's bUsePromoSale flag.
        objClientData.PGetInOutBillPriceForClient(oBillRow.Table.DataSet, oGridRow, bUsePromoSale)

    End Sub

    ''' <summary>
    ''' Sets a line price from the pricing code iInterInPriceID. sDetpID and sSecondDeptID are
    ''' column names in oBillRow, so the caller decides which bill columns supply the department and
    ''' the counterpart. Codes not listed below leave JGridPrice unchanged, and so does any lookup
    ''' that returns Nothing.
    ''' </summary>
    Private Sub PSetPriceBy1106(ByVal iInterInPriceID As Integer, ByVal oGridRow As DataRow, ByVal oBillRow As DataRow, ByVal iMyGoodsID As Integer, ByVal sDetpID As String, ByVal sSecondDeptID As String)

        Select Case iInterInPriceID
            Case 0 '单价为零
                oGridRow("JGridPrice") = 0
            Case 1 '取上期价（可看成成本价）
                ' The counterpart and department come from the named bill columns. bInner=True
                ' restricts the search to bill types 1106/1206.
                Dim oRowPrice As DataRow = PGetSupClientLastPrice(oBillRow(sSecondDeptID), iMyGoodsID, oBillRow(sDetpID), True)
                If oRowPrice IsNot Nothing Then
                    oGridRow("JGridPrice") = Format(oRowPrice("JLastPrice"), ClientDataManage.ClientPara.sPriceDecBit)
                End If
            Case 2, 3, 4, 5, 6, 7, 9, 10 '零售价-深加工价
                ' A single lookup with price type 1 serves all of these codes; the inner Select
                ' only decides which column pair is read. Code 2 reads JRefCostPrice without any
                ' tax handling.
                Dim oPriceRow As DataRow = PGetPriceFromTGoods(iMyGoodsID, oBillRow(sDetpID), 1)
                If oPriceRow IsNot Nothing Then
                    Select Case iInterInPriceID
                        Case 2
                            oGridRow("JGridPrice") = Format(oPriceRow("JRefCostPrice"), ClientDataManage.ClientPara.sPriceDecBit)
                        Case 3
                            PGetInOutPriceByTax(oGridRow, oBillRow, oPriceRow, "JTaxPointSalePrice", "JPointSalePrice")
                        Case 4
                            PGetInOutPriceByTax(oGridRow, oBillRow, oPriceRow, "JTaxWholesalePrice", "JWholesalePrice")
                        Case 5
                            PGetInOutPriceByTax(oGridRow, oBillRow, oPriceRow, "JTaxSale3Price", "JSale3Price")
                        Case 6
                            PGetInOutPriceByTax(oGridRow, oBillRow, oPriceRow, "JTaxSale4Price", "JSale4Price")
                        Case 7
                            PGetInOutPriceByTax(oGridRow, oBillRow, oPriceRow, "JTaxSale5Price", "JSale5Price")
                        Case 9
                            PGetInOutPriceByTax(oGridRow, oBillRow, oPriceRow, "JTaxSale6Price", "JSale6Price")
                        Case 10
                            PGetInOutPriceByTax(oGridRow, oBillRow, oPriceRow, "JTaxSale7Price", "JSale7Price")
                    End Select
                End If

            Case 8 '成本价
                ' Code 8 reads the same JRefCostPrice column as code 2, but from a lookup made
                ' with price type 2.
                Dim oPriceRow As DataRow = PGetPriceFromTGoods(iMyGoodsID, oBillRow(sDetpID), 2)
                If oPriceRow IsNot Nothing Then
                    oGridRow("JGridPrice") = Format(oPriceRow("JRefCostPrice"), ClientDataManage.ClientPara.sPriceDecBit)
                End If
        End Select

    End Sub

    '得零售业务发生部门的关联供应商销售价格
    Private Function PGetiOutPriceID(ByVal oBillDeptID As Integer, ByVal JParaID As Integer) As Integer
        ' Returns the jpara value stored for this department and parameter ID. When no row is
        ' found the Integer keeps its default of 0, so 0 also means "not set".
        Dim oGDS As DataSet
        Dim iTDeptParaID As Integer
        oGDS = objClientData.PSelectByFields("TDeptPara", "jpara", " where JDeptID=" + _
                                             oBillDeptID.ToString + "and jparaid =" + JParaID.ToString, True)
        If oGDS IsNot Nothing Then
            If oGDS.Tables.Count > 0 AndAlso oGDS.Tables(0).Rows.Count > 0 Then
                iTDeptParaID = oGDS.Tables(0).Rows(0)(0)
            End If
        End If
        Return iTDeptParaID
    End Function
    ''' <summary>
    ''' Prices a sale line by the price type stored on the bill's client in TSupClient. oRecRow
    ''' supplies the price columns and may be Nothing, in which case PGetInOutPriceByTax writes
    ''' nothing.
    ''' </summary>
    Private Sub PGetSalePriceByClientPriceType(ByVal oBillRow As DataRow, ByRef oGridRow As DataRow, ByVal oRecRow As DataRow)
        Dim oGDS As DataSet
        If oBillRow("JSupClientID") = 0 Then
            'BS-4204 单据无客户时不设置价格
            Return
        End If
        oGDS = objClientData.PSelectByFields("TSupClient", "JPriceType", (" Where JID =" & oBillRow("JSupClientID")), True)
        If oGDS IsNot Nothing AndAlso oGDS.Tables(0).Rows.Count > 0 Then
            ' These codes are shifted from PSetPriceBy1106: here 1 is the point-sale price and 2
            ' the wholesale price, where that routine uses 3 and 4. For example, JPriceType 2
            ' reads JTaxWholeSalePrice or JWholeSalePrice. Types above 7 leave the price
            ' unchanged.
            Select Case Convert.ToInt32(oGDS.Tables(0).Rows(0)("JPriceType"))
                Case 0
                    oGridRow("JGridPrice") = 0
                Case 1
                    PGetInOutPriceByTax(oGridRow, oBillRow, oRecRow, "JTaxPointSalePrice", "JPointSalePrice")
                Case 2
                    PGetInOutPriceByTax(oGridRow, oBillRow, oRecRow, "JTaxWholeSalePrice", "JWholeSalePrice")
                Case 3
                    PGetInOutPriceByTax(oGridRow, oBillRow, oRecRow, "JTaxSale3Price", "JSale3Price")
                Case 4
                    PGetInOutPriceByTax(oGridRow, oBillRow, oRecRow, "JTaxSale4Price", "JSale4Price")
                Case 5
                    PGetInOutPriceByTax(oGridRow, oBillRow, oRecRow, "JTaxSale5Price", "JSale5Price")
                Case 6
                    PGetInOutPriceByTax(oGridRow, oBillRow, oRecRow, "JTaxSale6Price", "JSale6Price")
                Case 7
                    PGetInOutPriceByTax(oGridRow, oBillRow, oRecRow, "JTaxSale7Price", "JSale7Price")
            End Select
        End If
    End Sub

    '变更DS中相关栏位指向的ID
    Protected Sub PChangeDSID(ByRef MyDS As DataSet, ByVal oColName As String, ByVal iOldID As Integer, ByVal iNewID As Integer)
        ' Rewrites every row in the first table whose oColName equals iOldID so that it holds
        ' iNewID. For example, old -1 and new 57 build the filter "JBillID =-1". oColName must be
        ' a valid DataTable.Select column expression, and nothing happens when MyDS is Nothing or
        ' no row matches.
        If MyDS IsNot Nothing Then
            Dim i As Integer
            Dim oDRS() As DataRow = MyDS.Tables(0).Select(oColName + " =" + iOldID.ToString)
            If oDRS IsNot Nothing AndAlso oDRS.Length > 0 Then
                For i = 0 To oDRS.Length - 1
                    oDRS(i)(oColName) = iNewID
                Next
            End If
        End If
    End Sub
    '取供应商部门类型
    Protected Function PGetDeptType(ByVal iTargetDeptID As Integer) As Integer
        Dim oGds As DataSet
        Dim iSupDeptType As Integer
        Dim sSql As String
        ' Returns 0 when the department ID is not found, which matches none of the types the
        ' callers test for.
        sSql = "select JDeptType from TDepartment where JID = " & iTargetDeptID
        oGds = objClientData.PRunSelectCmd(sSql, True)
        If IsNothing(oGds) = False Then
            If oGds.Tables(0).Rows.Count > 0 Then
                iSupDeptType = oGds.Tables(0).Rows(0)("JDeptType")
            End If
        End If
        Return iSupDeptType

    End Function
    '取允许订货部门auser商品条件
    Protected Function PGetInSupGoodsCon(ByVal iDepartmentType As Integer, ByVal iDepartmentID As Integer) As String
        ' Returns an SQL fragment that begins with " and", or an empty string. A condition is
        ' produced only when the effective department type is 30. A specific ID limits rows to
        ' that supplier; an ID of 0 or less takes its limit from PGetMaxDeptLimCondition instead.
        ' For example, type 30 with ID 12 gives " and JSupplyType = 1 and JSupClientID = 12".
        Dim sWhere As String = ""
        '不再拘泥于添加orderby，将结果集排序改在外面
        If iDepartmentType >= 0 Then   ' not maxpowerdept
            If iDepartmentID > 0 Then  'filter the supdept
                If iDepartmentType = 30 Then
                    sWhere = " and JSupplyType = 1 and JSupClientID = " + CStr(iDepartmentID)
                End If
            Else   'not filter the supdept
                If iDepartmentType = 30 Then
                    sWhere = " and JSupplyType = 1 " + PGetMaxDeptLimCondition("JSupClientID", iDepartmentType, 0)
                End If
            End If
        Else   'maxpower dept 
            '-----choose the supplydept when change Departmentid
            ''2010-09-26 [BS-3351]选择不能反写到物价审核或核定界面
            If iDepartmentID > 0 Then
                ' A negative type means the user's highest-power department. The real type is then
                ' resolved from the chosen department, or from the user's departments when none is
                ' chosen.
                iDepartmentType = PGetDeptType(iDepartmentID)
                If iDepartmentType = 30 Then
                    sWhere = " and JSupplyType = 1 and JSupClientID = " + CStr(iDepartmentID)
                End If
            Else
                iDepartmentType = PGetMaxPowerDeptType()
                If iDepartmentType = 30 Then
                    sWhere = " and JSupplyType = 1 " + PGetMaxDeptLimCondition("JSupClientID", iDepartmentType, 0)
                End If
            End If
        End If
        Return sWhere
    End Function

    '取最高权限的部门类型
    Private Function PGetMaxPowerDeptType() As Integer
        ' Picks one department type from the user's active department functions, using a fixed
        ' priority. Any type from 1 to 19 wins at once and ends the scan. Type 20 replaces only -1
        ' or 30. Type 30 is taken only while nothing has been found yet. For example, rows 30 then
        ' 20 yield 20, while rows 20 then 30 also yield 20. The result is -1 when there are no
        ' rows or no type in these ranges.
        Dim oGDS As DataSet
        Dim sSQLCmd As String
        Dim oRow As DataRow
        Dim iMaxPowerDeptType As Integer = -1  '仅用于被取最高权限部门类型
        sSQLCmd = "select JDeptType from VUserDeptFunc where JUserID = " + _
                  CStr(ClientDataManage.ClientPara.iUserID) + " and JNoUse=0"
        oGDS = objClientData.PRunSelectCmd(sSQLCmd, True)
        If oGDS IsNot Nothing Then
            For Each oRow In oGDS.Tables(0).Rows
                Select Case Convert.ToInt32(oRow("JDeptType"))
                    Case 1 To 19 '仓库
                        iMaxPowerDeptType = oRow("JDeptType")
                        Exit For
                    Case 20 '零售商
                        If iMaxPowerDeptType < 1 Or iMaxPowerDeptType > 20 Then
                            iMaxPowerDeptType = oRow("JDeptType")
                        End If
                    Case 30 '供应商
                        If iMaxPowerDeptType < 0 Then
                            iMaxPowerDeptType = oRow("JDeptType")
                        End If
                End Select
            Next
        End If
        Return iMaxPowerDeptType
    End Function

    '实现btnColor的事件单击
    Protected Sub PAddJColorIDButton(ByVal oGridCol As DataGridTextBoxColumn)
        ' Docks the form's single btnColor at the right edge of the column's cell TextBox so that
        ' it travels with the cell editor. BringToFront keeps it above the text. Because the form
        ' has only one button, calling this for another column moves it there, since a control can
        ' have only one parent.
        btnColor.Dock = DockStyle.Right
        btnColor.Size = New System.Drawing.Size(15, 18)
        btnColor.ImageList = imgSupport
        btnColor.ImageIndex = 26
        btnColor.Cursor = Cursors.Default
        btnColor.FlatStyle = FlatStyle.Standard
        oGridCol.TextBox.Controls.Add(btnColor)
        btnColor.BringToFront()
    End Sub
    Protected Sub PAddGridButton(ByVal oGridCol As DataGridTextBoxColumn)
        ' Same docking pattern for btnAdd, with the same size and the same image index 26.
        btnAdd.Dock = DockStyle.Right
        btnAdd.Size = New System.Drawing.Size(15, 18)
        btnAdd.ImageList = imgSupport
        btnAdd.ImageIndex = 26
        btnAdd.Cursor = Cursors.Default
        btnAdd.FlatStyle = FlatStyle.Standard
        oGridCol.TextBox.Controls.Add(btnAdd)
        btnAdd.BringToFront()
    End Sub

#Region "实现btnSecondept的事件单击"
    ''供应
    '单独使用按钮建立了按钮建立了东西方向的双层栏位，使用的过程中发现栏位显示上的不协调，现将栏位按钮上加入一个二级部门按钮，内放
    '一个图标，其余动态的功能无更变，需要动态添加树列表，安装于右上角 ***
    Protected Sub PAddJSecoudeptButton(ByVal oGridCol As DataGridTextBoxColumn)
        ' Same docking pattern for btnJSecondept.
        btnJSecondept.Dock = DockStyle.Right
        btnJSecondept.Size = New System.Drawing.Size(15, 18)
        btnJSecondept.ImageList = imgSupport
        btnJSecondept.ImageIndex = 26
        btnJSecondept.Cursor = Cursors.Default
        btnJSecondept.FlatStyle = FlatStyle.Standard
        oGridCol.TextBox.Controls.Add(btnJSecondept)
        btnJSecondept.BringToFront()
    End Sub
#End Region

#Region "实现btnUnit（不可见）的事件单击"
    Protected Sub PAddJUnitButton(ByVal oGridCol As DataGridTextBoxColumn)
        ' Same docking pattern for btnJUnit.
        btnJUnit.Dock = DockStyle.Right
        btnJUnit.Size = New System.Drawing.Size(15, 18)
        btnJUnit.ImageList = imgSupport
        btnJUnit.ImageIndex = 26
        btnJUnit.Cursor = Cursors.Default
        btnJUnit.FlatStyle = FlatStyle.Standard
        oGridCol.TextBox.Controls.Add(btnJUnit)
        btnJUnit.BringToFront()
    End Sub
#End Region
    '为单位栏位提供下拉框
    Protected Sub PAddJunitCombox(ByVal oGridCol As DataGridTextBoxColumn)
        ' The combo fills the whole cell editor, and DropDownList limits entry to the listed
        ' units.
        cmbJunit.Dock = DockStyle.Fill
        cmbJunit.Cursor = Cursors.Default
        cmbJunit.FlatStyle = FlatStyle.Standard
        cmbJunit.DropDownStyle = ComboBoxStyle.DropDownList
        oGridCol.TextBox.Controls.Add(cmbJunit)
        cmbJunit.BringToFront()
    End Sub
    '显示转入的照片
    Protected Sub PUseDisplayPhoto(ByVal iJID As Object, Optional ByVal sColName As String = "JID")

        '暂仅实现显示商品照片
        If (iJID IsNot Nothing) AndAlso Not IsDBNull(iJID) Then
            Dim oDS As DataSet
            Dim sWhere As String
            '生成一个新的窗口
            Dim oShowForm As New TmpForm
            ' A JID value is inserted into the filter unquoted. Any other column is quoted, with
            ' embedded single quotes doubled, so a value a'b becomes 'a''b'.
            If sColName = "JID" Then
                sWhere = " Where JID =" & iJID

            Else
                sWhere = " Where " + sColName + " ='" & Replace(CStr(iJID), "'", "''") & "'"
            End If

            oDS = objClientData.PSelectByFields("TGoods", " JPhoto ", sWhere, True)
            If oDS IsNot Nothing Then
                ' The dialog receives a copy of the result. If the query returns Nothing, objDs is
                ' left unset, but the dialog is still shown.
                oShowForm.objDs = oDS.Copy
            End If
            oShowForm.ShowDialog()
            ' Dispose is called explicitly because a form shown with ShowDialog is only hidden,
            ' not disposed, when it closes.
            oShowForm.Dispose()
        End If

    End Sub
    '单据相关按钮事件
    Protected Sub PSetPrintPara(ByVal iFuncID As Integer)
        '单据打印设置 ***
        If objClientData.PChkPower(iFunctionID, 35051) Then
            '打开单据打印设置窗体
            Dim oPrintParaForm As New TSParameterSetupForm
            ' The permission check above tests the form's iFunctionID against right 35051. iFuncID
            ' is used only here, as the ID handed to the settings dialog.
            oPrintParaForm.iBillOrReportJID = iFuncID   '传入单据基类ID
            oPrintParaForm.ShowDialog()
        Else
            ' When the right is missing, message 60091 is shown from the XML message source and no
            ' dialog opens.
            objMsg.PMsgIDFromXml(CStr(60091))
        End If
    End Sub

End Class
