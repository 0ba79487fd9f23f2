Partial Public Class TSReportQueryConditionForm
    Inherits ClientShare.TSBillQueryConditionForm

    Friend WithEvents pnlJColor As System.Windows.Forms.Panel
    Friend WithEvents idxJColor As UseControlLibrary.uscTextBox
    Friend WithEvents lblJColor As System.Windows.Forms.Label
    Protected WithEvents pnlJGoodsAttribute As System.Windows.Forms.Panel
    Protected WithEvents txtJGoodsAttribute As System.Windows.Forms.TextBox
    Protected WithEvents lblJGoodsAttribute As System.Windows.Forms.Label
    Friend WithEvents rdbJMultiUnit As System.Windows.Forms.RadioButton
    Friend WithEvents rdbJPriceRange As System.Windows.Forms.RadioButton
    Friend WithEvents rdbJProductGoodsID As System.Windows.Forms.RadioButton
    Friend WithEvents PnlJBarCode As System.Windows.Forms.Panel
    Friend WithEvents txtJBarCode As System.Windows.Forms.TextBox
    Friend WithEvents lblJBarCode As System.Windows.Forms.Label
    Friend WithEvents pnlJClearType As System.Windows.Forms.Panel
    Friend WithEvents cmbJClearType As System.Windows.Forms.ComboBox
    Protected WithEvents lbllJClearType As System.Windows.Forms.Label
    Friend WithEvents rdbJClassID3 As System.Windows.Forms.RadioButton
End Class
