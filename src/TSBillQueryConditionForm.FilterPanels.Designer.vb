Partial Class TSBillQueryConditionForm
    Inherits UISupportForm

    Protected WithEvents pnlJHandleID As System.Windows.Forms.Panel

    Protected WithEvents pnlJStockID As System.Windows.Forms.Panel

    Protected WithEvents pnlJMemo As System.Windows.Forms.Panel

    Protected WithEvents pnlJSupClientID As System.Windows.Forms.Panel

    Protected WithEvents pnlJAskType As System.Windows.Forms.Panel

    Protected WithEvents pnlJGridType As System.Windows.Forms.Panel

    Protected WithEvents pnlJOperType As System.Windows.Forms.Panel

    Protected WithEvents pnlJSecondDeptID As System.Windows.Forms.Panel

    Protected WithEvents pnlJSettlementID As System.Windows.Forms.Panel

    Protected WithEvents pnlJSheetNumber As System.Windows.Forms.Panel

    Protected WithEvents pnlOkAndCancel As System.Windows.Forms.Panel

    Protected WithEvents pnlJBillAmt As System.Windows.Forms.Panel

    Protected WithEvents pnlJBillDate1 As System.Windows.Forms.Panel

    Protected WithEvents pnlJBillDate2 As System.Windows.Forms.Panel

    Protected WithEvents pnlJPurchSaleMethod As System.Windows.Forms.Panel

    Protected WithEvents lblJPurchSaleMethod As System.Windows.Forms.Label

    Protected WithEvents txtJBillCode As System.Windows.Forms.TextBox

    Protected WithEvents txtJSheetNumber As System.Windows.Forms.TextBox

    Protected WithEvents txtJbillAmt As System.Windows.Forms.TextBox

    Protected WithEvents txtJMemo As System.Windows.Forms.TextBox

    Protected WithEvents dtpJBillDate1 As System.Windows.Forms.DateTimePicker

    Protected WithEvents dtpJBillDate2 As System.Windows.Forms.DateTimePicker

    Friend WithEvents lblInCludeCanBill As System.Windows.Forms.Label

    Friend WithEvents chkInCludeCanBill As System.Windows.Forms.CheckBox

    Protected WithEvents pnlInCludeCanBill As System.Windows.Forms.Panel

    Protected WithEvents pnlJInputrID As System.Windows.Forms.Panel

    Protected WithEvents btnJInputrID As System.Windows.Forms.Button

    Protected WithEvents idxJInputrID As System.Windows.Forms.TextBox

    Protected WithEvents lblJInputrID As System.Windows.Forms.Label

    Protected WithEvents pnlJChkrID As System.Windows.Forms.Panel

    Protected WithEvents btnJChkrID As System.Windows.Forms.Button

    Protected WithEvents idxJChkrID As System.Windows.Forms.TextBox

    Protected WithEvents lblJChkrID As System.Windows.Forms.Label

    Protected WithEvents pnlJProductCode As System.Windows.Forms.Panel

    Protected WithEvents txtJProductCode As System.Windows.Forms.TextBox

    Protected WithEvents lblJProductCode As System.Windows.Forms.Label

    Protected WithEvents pnlJBillType As System.Windows.Forms.Panel

    Protected WithEvents btnJBillType As System.Windows.Forms.Button

    Protected WithEvents idxJBillType As System.Windows.Forms.TextBox

    Friend WithEvents lblJBillType As System.Windows.Forms.Label

    Friend WithEvents pnlJOperationType As System.Windows.Forms.Panel

    Protected WithEvents lblJOperationType As System.Windows.Forms.Label

    Protected WithEvents pnlJBankID As System.Windows.Forms.Panel

    Protected WithEvents btnJBankID As System.Windows.Forms.Button

    Protected WithEvents idxJBankID As System.Windows.Forms.TextBox

    Protected WithEvents lblJBankID As System.Windows.Forms.Label

    Protected WithEvents lblJBillName As System.Windows.Forms.Label

    Protected WithEvents lblJChkState As System.Windows.Forms.Label

    Friend WithEvents cmbJOperationType As System.Windows.Forms.ComboBox

    Protected WithEvents pnlJAccID As System.Windows.Forms.Panel

    Protected WithEvents btnJAccID As System.Windows.Forms.Button

    Protected WithEvents lblJAccID As System.Windows.Forms.Label

    Protected WithEvents idxJAccID As System.Windows.Forms.TextBox

    Protected WithEvents pnlJMoveInStockID As System.Windows.Forms.Panel

    Protected WithEvents btnJMoveInStockID As System.Windows.Forms.Button

    Protected WithEvents idxJMoveInStockID As System.Windows.Forms.TextBox

    Protected WithEvents lblJMoveInStockID As System.Windows.Forms.Label

    Protected WithEvents lblJDeptType As System.Windows.Forms.Label

    Protected WithEvents pnlJDeptType As System.Windows.Forms.Panel

    Protected WithEvents cmbJDeptType As System.Windows.Forms.ComboBox

    Protected WithEvents pnlJSupClientType As System.Windows.Forms.Panel

    Protected WithEvents cmbJSupClientType As System.Windows.Forms.ComboBox

    Protected WithEvents lblJSupClientType As System.Windows.Forms.Label

    Protected WithEvents pnlJBillName As System.Windows.Forms.Panel

    Protected WithEvents cmbJBillName As System.Windows.Forms.ComboBox

    Protected WithEvents pnlJSupplierID As System.Windows.Forms.Panel

    Protected WithEvents btnJSupplierID As System.Windows.Forms.Button

    Protected WithEvents idxJSupplierID As System.Windows.Forms.TextBox

    Protected WithEvents lblJSupplierID As System.Windows.Forms.Label

    Protected WithEvents pnlJRedkey As System.Windows.Forms.Panel

    Protected WithEvents chkJRedkey As System.Windows.Forms.CheckBox

    Protected WithEvents lblJRedkey As System.Windows.Forms.Label

    Protected WithEvents pnlJPayBankID As System.Windows.Forms.Panel

    Protected WithEvents btnJPayBankID As System.Windows.Forms.Button

    Protected WithEvents idxJPayBankID As System.Windows.Forms.TextBox

    Protected WithEvents Label1 As System.Windows.Forms.Label

    Protected WithEvents pnlJCollectBankID As System.Windows.Forms.Panel
End Class
