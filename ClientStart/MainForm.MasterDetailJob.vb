Imports ClientShare
Imports C1.Win.C1FlexGrid

Partial Public Class MainForm

    ''' <summary>MasterDetail: the stock bills of the database, each opening its lines (relation "Bill_Grid").</summary>
    Private Function PBillMasterDetail() As Form
        ' Both queries fill one DataSet, with the bills as table 0 and their lines as table 1. The
        ' MasterDetail below links the two tables by bill JID to line JBillID.
        Dim ds = UISupportForm.objClientData.PGetDataToFillOneDSByCon(New String() {
            "select JID, JBillCode, JBillDate, JBillType from TStockIOBill order by JBillDate, JID",
            "select g.JBillID, t.JGoodsCode, t.JGoodsName, g.JGridQty, g.JGridPrice from TStockIOGrid g left outer join TGoods t on t.JID = g.JGoodsID"},
            New String() {"TStockIOBill", "TStockIOGrid"}, True)
        Dim f As New Form With {.Text = "单据与明细 (MasterDetail)", .Size = New Size(640, 480)}
        Dim gMaster As New C1FlexGrid With {.Dock = DockStyle.Fill}
        f.Controls.Add(gMaster)
        ' Only the master grid is placed on the form; the detail grid is created here and handed
        ' to MasterDetail without being added to any control.
        Dim o As New MasterDetail(gMaster, New C1FlexGrid) With {.MasterDataTable = ds.Tables(0), .DetailDataTable = ds.Tables(1),
            .ParentCol = ds.Tables(0).Columns("JID"), .ChildCol = ds.Tables(1).Columns("JBillID"), .iFunID = 1201}
        ' The grid is built only once the form is shown, and PRemoveEvent is called when the form
        ' closes.
        AddHandler f.Shown, Sub() o.PMasterDetailGird()
        AddHandler f.FormClosed, Sub() o.PRemoveEvent()
        Return f
    End Function

End Class
