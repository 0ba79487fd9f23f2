Partial Class BasicDataSeekForm
    Inherits ClientShare.UISupportForm

    Friend WithEvents lblJUseState As System.Windows.Forms.Label
    Protected WithEvents cmbJUseState As System.Windows.Forms.ComboBox
    Friend WithEvents pnlJClassName2 As System.Windows.Forms.Panel
    Friend WithEvents btnJClassName2 As System.Windows.Forms.Button
    Public WithEvents idxJClassName2 As System.Windows.Forms.TextBox
    Friend WithEvents lblJClassName2 As System.Windows.Forms.Label
    Friend WithEvents pnlJClassName3 As System.Windows.Forms.Panel
    Friend WithEvents btnJClassName3 As System.Windows.Forms.Button
    Friend WithEvents pnlJGoodsCode As System.Windows.Forms.Panel
    Friend WithEvents txtJGoodsCode As System.Windows.Forms.TextBox
    Friend WithEvents pnlJGoodsName As System.Windows.Forms.Panel
    Friend WithEvents txtJGoodsName As System.Windows.Forms.TextBox
    Friend WithEvents lblJGoodsName As System.Windows.Forms.Label
    Public WithEvents idxJClassName3 As System.Windows.Forms.TextBox
    Friend WithEvents lblJClassName3 As System.Windows.Forms.Label
    Friend WithEvents btnJClassCode As System.Windows.Forms.Button
    Public WithEvents idxJClassCode As System.Windows.Forms.TextBox
    Friend WithEvents lblJClassCode As System.Windows.Forms.Label
    Friend WithEvents pnlJClassCode As System.Windows.Forms.Panel
    Friend WithEvents lblJGoodsCode As System.Windows.Forms.Label
    Friend WithEvents pnlJServiceCode As System.Windows.Forms.Panel
    Friend WithEvents txtJServiceCode As System.Windows.Forms.TextBox
    Friend WithEvents lblJServiceCode As System.Windows.Forms.Label
    Friend WithEvents pnlJServiceName As System.Windows.Forms.Panel
    Friend WithEvents txtJServiceName As System.Windows.Forms.TextBox
    Friend WithEvents lblJServiceName As System.Windows.Forms.Label
    Friend WithEvents pnlJMemCardCode As System.Windows.Forms.Panel
    Friend WithEvents txtJMemCardCode As System.Windows.Forms.TextBox
    Friend WithEvents lblJMemCardCode As System.Windows.Forms.Label
End Class
