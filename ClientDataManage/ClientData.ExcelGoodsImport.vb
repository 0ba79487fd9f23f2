''' <summary>ClientData: goods lines of a bill imported from Excel.</summary>
Partial Public Class ClientData

    ''' <summary>
    ''' Adds to the bill's lines (oGridDS table 0) one line per Excel row (JGoodsCode or JBarCode, JGridQty,
    ''' JGridPrice when sColumnsName holds it, else the goods' price). bIsCover empties the lines first; bQtyAdd adds
    ''' the quantity to a line of the same goods; bAutoGoods makes a goods item of a code not found; bDeftJunit
    ''' takes the goods' unit; bNegative stores the quantity negative. Gives the rows imported; sRetValue the report.
    ''' </summary>
    Public Function PImportGoodsByExcel(ByVal oBillRow As DataRow, ByVal oGridDS As DataSet, ByVal oExcelDS As DataSet, ByVal oProdDS As DataSet,
            ByRef sRetValue As String, ByVal sColumnsName() As String, ByVal bQtyAdd As Boolean, ByVal bIsCover As Boolean, ByVal bDeftJunit As Boolean,
            ByVal bAutoGoods As Boolean, ByVal bNegative As Boolean) As Integer
        Dim oGrid = oGridDS.Tables(0), oExcel = oExcelDS.Tables(0)
        Dim bPrice = sColumnsName IsNot Nothing AndAlso sColumnsName.Contains("JGridPrice")
        Dim bOut = oBillRow IsNot Nothing AndAlso oBillRow.Table.Columns.Contains("JBillType") AndAlso CInt(oBillRow("JBillType")) \ 100 = 12
        Dim n = 0, oMissing As New List(Of String)
        If bIsCover Then
            For Each r In oGrid.Rows.Cast(Of DataRow).Where(Function(x) x.RowState <> DataRowState.Deleted).ToList : r.Delete() : Next
        End If
        For Each x As DataRow In oExcel.Rows
            Dim sCode = If(oExcel.Columns.Contains("JGoodsCode"), x("JGoodsCode").ToString.Trim, "")
            Dim sBar = If(oExcel.Columns.Contains("JBarCode"), x("JBarCode").ToString.Trim, "")
            If sCode = "" AndAlso sBar = "" Then Continue For
            Dim ds = PQuery("select * from TGoods where (JGoodsCode=@p0 and @p0<>'') or (JBarCode=@p1 and @p1<>'') limit 1", sCode, sBar)
            If ds.Tables(0).Rows.Count = 0 AndAlso bAutoGoods AndAlso sCode <> "" Then
                PExec("insert into TGoods (JGoodsCode,JGoodsName,JBarCode) values (@p0,@p1,@p2)", sCode,
                      If(oExcel.Columns.Contains("JGoodsName"), x("JGoodsName").ToString, sCode), sBar)
                ds = PQuery("select * from TGoods where JGoodsCode=@p0", sCode)
            End If
            If ds.Tables(0).Rows.Count = 0 Then oMissing.Add(If(sCode = "", sBar, sCode)) : Continue For
            Dim g = ds.Tables(0).Rows(0)
            Dim dQty As Decimal = If(oExcel.Columns.Contains("JGridQty") AndAlso IsNumeric(x("JGridQty")), CDec(x("JGridQty")), 1D)
            If bNegative Then dQty = -Math.Abs(dQty)
            Dim oOld = oGrid.Rows.Cast(Of DataRow).FirstOrDefault(Function(r) r.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(r("JGoodsID")) AndAlso CInt(r("JGoodsID")) = CInt(g("JID")))
            If bQtyAdd AndAlso oOld IsNot Nothing Then
                oOld("JGridQty") = CDec(If(IsDBNull(oOld("JGridQty")), 0, oOld("JGridQty"))) + dQty
            Else
                Dim r = oGrid.NewRow
                For Each c In {"JGoodsID", "JGoodsCode", "JGoodsName", "JModel", "JBarCode"}
                    If oGrid.Columns.Contains(c) Then r(c) = g(If(c = "JGoodsID", "JID", c))
                Next
                If bDeftJunit AndAlso oGrid.Columns.Contains("JUnit") Then r("JUnit") = g("JUnit")
                r("JGridQty") = dQty
                If oGrid.Columns.Contains("JGridPrice") Then r("JGridPrice") = If(bPrice AndAlso IsNumeric(x("JGridPrice")), x("JGridPrice"), g(If(bOut, "JSalePrice", "JBuyPrice")))
                oGrid.Rows.Add(r)
            End If
            n += 1
        Next
        sRetValue = "导入 " & n & " 条" & If(oMissing.Count > 0, vbCrLf & "没有此货品: " & String.Join(",", oMissing), "")
        Return n
    End Function
End Class
