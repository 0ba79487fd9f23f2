Imports ClientDataManage
Imports ClientShare

''' <summary>
''' The POS host's part (the POS form itself is not in this library), for the latest POS sale in the database:
''' caches the POS's basic data (ClientPara.oPosDataDS), sets the fields a POS form sets on POSOperate, builds the
''' receipt (the custom template when one is set, else the header, line and end builders), prints it by
''' ClientPara.iPOSPrnID, cuts, opens the drawer, shows the total and the change on the customer display, and
''' prints the day's sale, shift, salesperson and collection reports. The window shows the receipt built.
''' </summary>
Public Class PosHostForm
    Inherits Form

    ''' <summary>
    ''' Everything runs in the constructor, so printing, cutting, the drawer, the display and the
    ''' four reports all happen once each time the window is created, before it is shown.
    ''' </summary>
    Public Sub New()
        Text = "POS 小票、钱箱、客显、报表"
        Size = New Size(520, 640)
        Dim txtOut As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Font = New Font(FontFamily.GenericMonospace, 9)}
        Controls.Add(txtOut)
        Dim cd = UISupportForm.objClientData
        Dim sTables() As String = {"TEmployee", "VMemberCard", "VPosClient", "TPosSettlement", "VSaveCard"}
        ' Each of the five tables is loaded with select * into ClientPara.oPosDataDS under its own
        ' name, and PName below looks names up in that cache.
        ClientPara.oPosDataDS = cd.PGetDataToFillOneDSByCon(sTables.Select(Function(s) "select * from " & s).ToArray, sTables)
        ' The latest sale is the TPosBill row with JGridType 3001 and the highest JID. When there
        ' is none, the window shows a message and nothing is printed.
        Dim dtBill = cd.PRunSelectCmd("select top 1 * from TPosBill where JGridType = 3001 order by JID desc").Tables(0)
        If dtBill.Rows.Count = 0 Then txtOut.Text = "没有 POS 销售单" : Return
        Dim rBill = dtBill.Rows(0), iBillID As Integer = rBill("JID"), dBillAmt As Decimal = rBill("JBillAmt")
        Dim dtGrid = cd.PRunSelectCmd("select g.*, t.JGoodsCode, t.JGoodsName, t.JBarCode, t.JUnit, t.JModel from TPosGrid g join TGoods t on t.JID = g.JGoodsID where g.JBillID = " & iBillID & " order by g.JID").Tables(0)
        ' Payments are read from the current and history collect tables together through union
        ' all, so a bill's lines are found whichever table holds them.
        Dim dtCollect = cd.PRunSelectCmd("select JSettlementID, JSaveCardID, JAmt as JGridAmt, JCreditCardNo from (select * from tposcollectgrid union all select * from tposcollectgridhist) c where JBillID = " & iBillID & " order by JID").Tables(0)
        ' Change is the total paid less the bill amount, rounded to 2 places: paying 100 on a bill
        ' of 86.5 gives 13.50.
        Dim dCollect As Decimal = dtCollect.Compute("sum(JGridAmt)", ""), dChange As Decimal = Math.Round(dCollect - dBillAmt, 2)

        Dim oPos As New POSOperate
        ' PName returns one column of the cached row with the given JID as text, or an empty
        ' string when no row matches.
        Dim PName = Function(sTable As String, sCol As String, iID As Integer) String.Join("", ClientPara.oPosDataDS.Tables(sTable).Select("JID = " & iID).Select(Function(r) r(sCol).ToString))
        ' One balance is shown for each stored-value card used in payment, formatted to two
        ' decimals and separated by spaces; Val turns an empty lookup into 0.
        oPos.sCardBalanceTxt = String.Join(" ", dtCollect.Select("JSaveCardID > 0").Select(Function(r) Format(CDec(Val(PName("VSaveCard", "JBalance", r("JSaveCardID")))), "0.00")))
        oPos.sCurClientName = PName("VPosClient", "JSupClientName", rBill("JClientID"))
        ' The "0.##" format keeps at most two decimals, so an integral of 12.5 shows as 12.5 and
        ' 12 shows as 12.
        oPos.sMemCardIntegral = Format(Val(PName("VMemberCard", "JEndQty", rBill("JCustomID"))), "0.##")
        ' FirstOrDefault leaves sStock as Nothing when no stock row matches ClientPara.iStockID.
        oPos.sStock = cd.PRunSelectCmd("select JClassName from TStock where JID = " & ClientPara.iStockID).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).FirstOrDefault
        ' The client's balance is its total POS bills less its total payments, with isnull turning
        ' an empty sum into 0. For example, bills of 500 and payments of 320 give 180.
        oPos.dClientBlancAmt = cd.PRunSelectCmd("select (select isnull(sum(JBillAmt),0) from TPosBill where JSupClientID = " & rBill("JClientID") & ") - (select isnull(sum(JAmt),0) from TPayCollectBill where JSupClientID = " & rBill("JClientID") & ")").Tables(0).Rows(0)(0)
        oPos.oDSProduct = New DataSet
        oPos.oDSProduct.Tables.Add("TProduct").Columns.AddRange({New DataColumn("JGoodsID", GetType(Integer)), New DataColumn("JProductCode")})

        Dim sText As String
        ' A non-empty ClientPara.sCustomPrnTxt1 selects the template builder. Otherwise the
        ' receipt joins the header, one line per goods row in JID order, and the end block.
        If ClientPara.sCustomPrnTxt1 <> "" Then
            sText = oPos.PSetPrintTextByCustom(dtGrid, dtBill, dtCollect, rBill("JBillCode"), dCollect, rBill("JCustomBillCode"), dChange)
        Else
            sText = oPos.PSetPrintHeaderTxt(rBill("JMachineID"), rBill("JHandleID"), rBill("JBillDate").ToString, rBill("JBillCode"), ClientPara.iBillFormatID)
            For Each r As DataRow In dtGrid.Rows
                sText &= oPos.PSetPrintEachRowTxt(r, ClientPara.iBillFormatID)
            Next
            ' The third end value is the list-price total, the sum of quantity times
            ' JPointSalePrice: 2 × 10 plus 1 × 5 gives 25.
            sText &= oPos.PSetPrintEndTxt(dBillAmt, dCollect, dtGrid.Rows.Cast(Of DataRow).Sum(Function(r) CDec(r("JGridQty") * r("JPointSalePrice"))), dChange, dtCollect)
        End If
        ' The receipt is printed before the cut and the drawer, and the display rate is set before
        ' the total and change are shown.
        oPos.PPOSPrint(ClientPara.iPOSPrnID, sText)
        oPos.PCutPaper()
        oPos.POpenCashBox()
        oPos.PSetDispRate()
        oPos.PDispTotalAmt(dBillAmt)
        oPos.PDispClredAmt(dChange)
        txtOut.Text = sText : txtOut.Select(0, 0)

        '当日报表: 零售统计, 交班清款, 营业员日报, 收款统计
        Dim sDay As String = CDate(rBill("JBillDate")).ToString("yyyy-MM-dd"), sNext As String = CDate(rBill("JBillDate")).AddDays(1).ToString("yyyy-MM-dd")
        ' what each payment line kept: the change handed back (paid less the bill) comes off the bill's last cash line (JMarkID 0)
        Dim sCollect As String = "(select * from tposcollectgrid union all select * from tposcollectgridhist)"
        ' Worked case: a bill of 86.5 paid with card 50 and cash 40 has change 3.5. Its
        ' highest-JID cash line keeps 36.5 and the card line keeps 50, so kept amounts add up to
        ' the bill.
        Dim sKept As String = "(select c.JID, c.JBillID, c.JSettlementID, c.JAmt - case when c.JID = k.JCashID then k.JChange else 0 end as JAmt from " & sCollect & " c join (select x.JBillID," &
            " max(case when xs.JMarkID = 0 then x.JID end) as JCashID, sum(x.JAmt) - max(xb.JBillAmt) as JChange from " & sCollect & " x join TPosSettlement xs on xs.JID = x.JSettlementID" &
            " join TPosBill xb on xb.JID = x.JBillID group by x.JBillID) k on k.JBillID = c.JBillID)"
        ' sOfDay joins each bill of the day, from its date to the next midnight, to its kept
        ' payment lines and their settlement type; both collection reports reuse it.
        Dim sOfDay As String = " from TPosBill b join " & sKept & " c on c.JBillID = b.JID join TPosSettlement s on s.JID = c.JSettlementID where b.JBillDate >= '" & sDay & "' and b.JBillDate < '" & sNext & "'"
        ' For each goods item the sale report gives line count, quantity, quantity-weighted
        ' average price, list amount, and discount as list amount less line amount. Two units
        ' listed at 10 and sold for 18 give JPreAmt 20 and JDiscAmt 2.
        oPos.PPrintSaleReport(cd.PRunSelectCmd("select t.JGoodsCode, t.JGoodsName, t.JUnit, t.JModel, t.JBarCode, count(*) as JLines, sum(g.JGridQty) as JGridQty, sum(g.JGridPrice * g.JGridQty) / sum(g.JGridQty) as JGridPrice," &
            " sum(g.JPointSalePrice * g.JGridQty) as JPreAmt, sum(g.JPointSalePrice * g.JGridQty - g.JGridAmt) as JDiscAmt, sum(g.JGridAmt) as JGridAmt from TPosGrid g join TGoods t on t.JID = g.JGoodsID" &
            " join TPosBill b on b.JID = g.JBillID where b.JBillDate >= '" & sDay & "' and b.JBillDate < '" & sNext & "' group by t.JGoodsCode, t.JGoodsName, t.JUnit, t.JModel, t.JBarCode").Tables(0), "日期:" & sDay)
        ' The shift report sums the kept payment amounts for each settlement class.
        oPos.PPrnReliefsReport(cd.PRunSelectCmd("select s.JClassName, sum(c.JAmt) as JBillAmt" & sOfDay & " group by s.JClassName").Tables(0), sDay, ClientPara.sUserCode)
        ' The salesperson report counts bills and sums the receivable amount for each handling
        ' employee, with the day given as a constant JSaleDate.
        oPos.PPrintHandleDailyReport(cd.PRunSelectCmd("select '" & sDay & "' as JSaleDate, e.JID, e.JEmpCode, e.JEmpName as JHandleName, count(*) as JBills, sum(b.JReceivableAmt) as JReceivableAmt" &
            " from TPosBill b join TEmployee e on e.JID = b.JHandleID where b.JBillDate >= '" & sDay & "' and b.JBillDate < '" & sNext & "' group by e.JID, e.JEmpCode, e.JEmpName").Tables(0))
        ' Replace inserts the employee join just before the where clause of sOfDay, so each kept
        ' payment line carries the handler's name; JAmt is returned a second time as JSumAmt.
        oPos.PPrintLocalCollectedData(cd.PRunSelectCmd("select b.JBillDate, e.JEmpName, c.JAmt, s.JClassName, c.JAmt as JSumAmt" & Replace(sOfDay, " where", " join TEmployee e on e.JID = b.JHandleID where") & " order by c.JID").Tables(0), 61904)
    End Sub

End Class
