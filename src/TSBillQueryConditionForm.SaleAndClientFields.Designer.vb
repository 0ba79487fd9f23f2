Partial Class TSBillQueryConditionForm
    Inherits ClientShare.UISupportForm

    Protected WithEvents lblJAgency As System.Windows.Forms.Label
    Protected WithEvents pnlJDescribe As System.Windows.Forms.Panel
    Protected WithEvents txtJDescribe As System.Windows.Forms.TextBox
    Protected WithEvents lblJDescribe As System.Windows.Forms.Label
    Protected WithEvents pnlJGridType2 As System.Windows.Forms.Panel
    Protected WithEvents cmbJGridType As System.Windows.Forms.ComboBox
    Protected WithEvents lblJGridType2 As System.Windows.Forms.Label
    Protected WithEvents pnlPreDay As System.Windows.Forms.Panel
    Protected WithEvents txtPreDay As System.Windows.Forms.TextBox
    Protected WithEvents lblPreDay As System.Windows.Forms.Label
    Protected WithEvents txtJGoodsName As System.Windows.Forms.TextBox
    Protected WithEvents lblJGoodsName As System.Windows.Forms.Label
    Protected WithEvents pnlJGoodsName As System.Windows.Forms.Panel
    Friend WithEvents pnlJMachineID As System.Windows.Forms.Panel
    Friend WithEvents cmbJMachineID As System.Windows.Forms.ComboBox
    Protected WithEvents lblMachine As System.Windows.Forms.Label
    Protected WithEvents pnlJClientID As System.Windows.Forms.Panel
    Protected WithEvents btnJClientID As System.Windows.Forms.Button
    Protected WithEvents idxJClientID As System.Windows.Forms.TextBox
    Protected WithEvents lblJClientID As System.Windows.Forms.Label
    Protected WithEvents pnlJCardType As System.Windows.Forms.Panel
    Protected WithEvents cmbJCardType As System.Windows.Forms.ComboBox
    Protected WithEvents lblJCardType As System.Windows.Forms.Label
    Protected WithEvents pnlJSaleType As System.Windows.Forms.Panel
    Protected WithEvents cmbJSaleType As System.Windows.Forms.ComboBox
    Protected WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlClientName As System.Windows.Forms.Panel
    Friend WithEvents txtClientName As System.Windows.Forms.TextBox
    Friend WithEvents lblClientName As System.Windows.Forms.Label
End Class
