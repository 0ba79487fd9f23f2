' PGetAmt sums the grid's JGridAmt amounts and fills the shared subtotal, tax and total fields
' plus the uppercase and formatted total texts, while PPrintAmtRow draws one label-and-amount row.
Imports System.Drawing.Printing
Imports ClientShare.Transition
Imports System.Data.SqlClient

Partial Public Class PrintPreview
    Inherits PrintPreviewDialog

#Region "公共打印函数"
    Private Sub PPrintAmtRow(ByVal e As PrintPageEventArgs, ByVal sSubTotalData As String, ByVal sAmtData As String, _
  ByVal fFont As System.Drawing.Font, ByVal iTotalWidth As Integer, ByVal iSubTotalWidth As Integer, ByVal iHeight As Integer, _
  ByVal ixLocation As Integer, ByRef iyLocation As Integer)
        '打印金额小计行
        oPrint.PDrawStringCenter(e, sSubTotalData, fFont, iSubTotalWidth, iHeight, ixLocation, iyLocation, bIsDrawRectangle)
        oPrint.PDrawStringRight(e, sAmtData, fFont, iTotalWidth - iSubTotalWidth, iHeight, ixLocation + iSubTotalWidth, iyLocation, bIsDrawRectangle)
        ' Advancing the ByRef y lets the caller stack successive rows without tracking heights
        ' itself.
        iyLocation = iyLocation + iHeight
    End Sub

    Private Sub PGetAmt()
        Dim vDataRowView As DataRow
        For Each vDataRowView In VBillDataView.Table.Rows '遍历每一行
            dSubTotalAmt += vDataRowView("JGridAmt")
            '合计小计
        Next
        If bPrintDiscSubTotalCol = True Then '折扣
            ' Discount, freight and tax apply in that order, e.g. 100 with rate 0.1, freight 5 and
            ' tax rate 0.13 gives 90, 95, tax 12.35, total 107.35.
            dSubTotalAmt1 = dSubTotalAmt * CDec(1 - CDbl(sDiscRate))
        Else
            dSubTotalAmt1 = dSubTotalAmt
        End If
        If bPrintFreightCol = True Then  '运费
            dSubTotalAmt2 = dSubTotalAmt1 + CDec(sFreightAmt)
        Else
            dSubTotalAmt2 = dSubTotalAmt1
        End If
        ' Tax is always computed and rounded, but reaches the total only when its column prints.
        dTaxAmt = Math.Round(dSubTotalAmt2 * CDec(sTaxRate), 2)
        If bPrintTaxCol = True Then
            dTotalAmt = dSubTotalAmt2 + dTaxAmt '合计
        Else
            dTotalAmt = dSubTotalAmt2
        End If
        sUpTotalAmt = "　合计（大写）：" & oTransition.PTransDecimalToChn(dTotalAmt) '大写合计
        iAmtSumText = Format(dTotalAmt, sAmtFormat) '小写合计
    End Sub
#End Region

End Class
