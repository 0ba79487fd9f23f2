' Declares the state and controls for a data search form. Integer fields hold selected record IDs
' and flags, and string fields hold typed text criteria. Public fields such as bSure, sDeptName
' and sSupClientName can be set and read by any code holding the form instance. The controls are
' declared Friend WithEvents and follow a naming pattern: a pnlJ panel, an lblJ label, and an
' input named by its control type (txt TextBox, cmb ComboBox, idx uscTextBox, dtp or dpt
' DateTimePicker).
Imports UseControlLibrary
Imports SystemShare.InfoSearch
Imports SystemShare
Imports C1.Win.C1TrueDBGrid
Imports SystemShare.Common

Partial Public Class BasicDataSeekForm
    Inherits UISupportForm
    ''' <summary>
    ''' These public ID fields are plain Integers, so each starts at 0 until code assigns it.
    ''' </summary>
    Public iSeekDeptID As Integer   '部门
    Public iSeekSecondDeptID As Integer   '二级部门
    Public iSeekStockID As Integer   '仓库
    Public iSeekSupCliID As Integer   '客户/供应商
    Public iNoUseID As Integer  '员工离职标识
    Public iReportID As Integer
    ''' <summary>
    ''' Private criteria fields can be changed only inside the class. Any value a caller needs must
    ''' be copied into one of the public fields.
    ''' </summary>
    Private iSeekAreaID As Integer
    Private iSeekStockOverZeroID As Integer
    Private iGoodsClassID As Integer  '货品分类
    Private iBrandID As Integer  '货品品牌
    Private iSeasonID As Integer   '季度
    Private iSexID As Integer   '性别
    Private iGoodsState As Integer   '状态
    Private iMainProductsMark As Integer   '是否主卖品
    ''' <summary>
    ''' String criteria start as Nothing, not an empty string, so code that reads them before
    ''' assigning must allow for Nothing.
    ''' </summary>
    Private sSeekCode As String  '编码
    Private sSeekName As String  '名称
    Private sSeekModel As String   '型号
    Private sSeekBarCode As String  '条形码
    ''' <summary>
    ''' Public flag that starts as False. A caller can read it after the form is shown to learn the
    ''' outcome set by the form's own code.
    ''' </summary>
    Public bSure As Boolean
    Public sDeptName As String
    Public sSupClientName As String
    ''' <summary>
    ''' Holds a ControlFix instance from the imported shared library. It stays Nothing until
    ''' assigned.
    ''' </summary>
    Private oControlFix As ControlFix
    Private iDispCount As Integer
    Public sConText As String  '控件需要输入的内容
    ''' <summary>
    ''' Public, so callers can pass a function identifier alongside iReportID before the form runs.
    ''' </summary>
    Public iFunctionID2 As Integer
    Private iJItemClassName1 As Integer
    Private iJItemClassName2 As Integer
    Private sClassCode As String '类别编码
    Public iPoolGoods As Integer '是否只显示公共商品

    ''' <summary>
    ''' Card code and add-type text criteria, kept as strings like the other typed criteria.
    ''' </summary>
    Private sSeekCardCode As String   '会员卡卡号
    Private sSeekAddType As String   '增加方式 主副卡
    ''' <summary>
    ''' Integer IDs for fixed-asset class, depreciation account, use state and depreciation method.
    ''' They start at 0 like the other IDs.
    ''' </summary>
    Private iSeekFixClassID As Integer
    Private iSeekDepreciationAccID As Integer
    Private iSeekUseStateID As Integer
    Private iSeekDepreciationMethod As Integer


    Private iDataType As Integer    '员工性质 0、实职 1、兼职
    ''' <summary>
    ''' DataSet reference that stays Nothing until assigned. Code must set it before reading its
    ''' tables.
    ''' </summary>
    Private objNameDS As DataSet
    ''' <summary>
    ''' Leading-underscore private field holding a code string. It is Nothing until assigned.
    ''' </summary>
    Private _strGroupCode As String   '员工组编码
    Private iSeekClassID As Integer

#Region "自定义控件"
    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses. Assigning
    ''' a new control to the field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents pnlImportCon As System.Windows.Forms.Panel
    Friend WithEvents cmbImportCon As System.Windows.Forms.ComboBox
    Friend WithEvents lblImportCon As System.Windows.Forms.Label
#End Region
#Region "固定资产"
    ''' <summary>
    ''' Fixed-asset criteria use three kinds of input: plain TextBox for free text, ComboBox for
    ''' fixed choices, and uscTextBox for ID lookups.
    ''' </summary>
    Friend WithEvents pnlJAddType As System.Windows.Forms.Panel
    Friend WithEvents cmbJAddType As System.Windows.Forms.ComboBox
    Friend WithEvents lblJAddType As System.Windows.Forms.Label
    Friend WithEvents pnlJDepreciationMethod As System.Windows.Forms.Panel
    Friend WithEvents lblJDepreciationMethod As System.Windows.Forms.Label
    Friend WithEvents pnlJUseStateID As System.Windows.Forms.Panel
    Friend WithEvents idxJUseStateID As UseControlLibrary.uscTextBox
    Friend WithEvents lblJUseStateID As System.Windows.Forms.Label
    Friend WithEvents pnlJFixClassID As System.Windows.Forms.Panel
    Friend WithEvents idxJFixClassID As UseControlLibrary.uscTextBox
    Friend WithEvents lblJFixClassID As System.Windows.Forms.Label
    Friend WithEvents pnlJAssetName As System.Windows.Forms.Panel
    Friend WithEvents txtJAssetName As System.Windows.Forms.TextBox
    Friend WithEvents lblJAssetName As System.Windows.Forms.Label
    Friend WithEvents pnlJAssetCode As System.Windows.Forms.Panel
    Friend WithEvents txtJAssetCode As System.Windows.Forms.TextBox
    Friend WithEvents lblJAssetCode As System.Windows.Forms.Label
    Friend WithEvents pnlJCardCode As System.Windows.Forms.Panel
    Friend WithEvents txtJCardCode As System.Windows.Forms.TextBox
    Friend WithEvents lblJCardCode As System.Windows.Forms.Label
    Friend WithEvents cmbJDepreciationMethod As System.Windows.Forms.ComboBox
    Friend WithEvents pnlJUseDeptID As System.Windows.Forms.Panel
    Friend WithEvents lblJUseDeptID As System.Windows.Forms.Label
    Friend WithEvents pnlJProductPlace As System.Windows.Forms.Panel
    Friend WithEvents lblJProductPlace As System.Windows.Forms.Label
    Friend WithEvents txtJProductPlace As System.Windows.Forms.TextBox
    Friend WithEvents idxJUseDeptID As UseControlLibrary.uscTextBox
    ''' <summary>
    ''' Bill dates are entered with two DateTimePicker controls numbered 1 and 2, each with its own
    ''' label.
    ''' </summary>
    Friend WithEvents dtpJBillDate2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblJBillDate2 As System.Windows.Forms.Label
    Friend WithEvents pnlJBillDate1 As System.Windows.Forms.Panel
    Friend WithEvents dtpJBillDate1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblJBillDate1 As System.Windows.Forms.Label
#End Region
#Region "员工"
    ''' <summary>
    ''' A FlowLayoutPanel places its child controls one after another. It reflows them when a
    ''' child's Visible or size changes, so no child needs fixed coordinates.
    ''' </summary>
    Friend WithEvents pnlCondition As System.Windows.Forms.FlowLayoutPanel
#End Region
    ''' <summary>
    ''' Employee-related criteria follow the same panel, label and input triple as the fixed-asset
    ''' ones.
    ''' </summary>
    Friend WithEvents pnlJDataType As System.Windows.Forms.Panel
    Friend WithEvents cmbJDataType As System.Windows.Forms.ComboBox
    Friend WithEvents lblJDataType As System.Windows.Forms.Label
    Friend WithEvents pnlJIdentityCode As System.Windows.Forms.Panel
    Friend WithEvents txtJIdentityCode As System.Windows.Forms.TextBox
    Friend WithEvents lblJIdentityCode As System.Windows.Forms.Label
    Friend WithEvents pnlJTele As System.Windows.Forms.Panel
    Friend WithEvents txtJTele As System.Windows.Forms.TextBox
    Friend WithEvents lblJTele As System.Windows.Forms.Label
    Friend WithEvents pnlJMobileNumber As System.Windows.Forms.Panel
    Friend WithEvents txtJMobileNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblJMobileNumber As System.Windows.Forms.Label
    Friend WithEvents pnlJQQNumber As System.Windows.Forms.Panel
    Friend WithEvents txtJQQNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblJQQNumber As System.Windows.Forms.Label
    Friend WithEvents pnlJBankAccount As System.Windows.Forms.Panel
    Friend WithEvents txtJBankAccount As System.Windows.Forms.TextBox
    Friend WithEvents lblJBankAccount As System.Windows.Forms.Label
    Friend WithEvents pnlJTaxCode As System.Windows.Forms.Panel
    Friend WithEvents txtJTaxCode As System.Windows.Forms.TextBox
    Friend WithEvents lblJTaxCode As System.Windows.Forms.Label
    Friend WithEvents pnlJArtPerson As System.Windows.Forms.Panel
    Friend WithEvents txtJArtPerson As System.Windows.Forms.TextBox
    Friend WithEvents lblJArtPerson As System.Windows.Forms.Label
    Friend WithEvents pnlJContact As System.Windows.Forms.Panel
    Friend WithEvents txtJContact As System.Windows.Forms.TextBox
    Friend WithEvents lblJContact As System.Windows.Forms.Label
    Friend WithEvents pnlJGroupCode As System.Windows.Forms.Panel
    Friend WithEvents txtJGroupCode As System.Windows.Forms.TextBox
    Friend WithEvents lblJGroupCode As System.Windows.Forms.Label
    Friend WithEvents pnlJSpeciality As System.Windows.Forms.Panel
    Friend WithEvents txtJSpeciality As System.Windows.Forms.TextBox
    Friend WithEvents lblJSpeciality As System.Windows.Forms.Label
    Friend WithEvents pnlJPublicist As System.Windows.Forms.Panel
    Friend WithEvents txtJPublicist As System.Windows.Forms.TextBox
    Friend WithEvents lblJPublicist As System.Windows.Forms.Label
    Friend WithEvents pnlJAcademy As System.Windows.Forms.Panel
    Friend WithEvents txtJAcademy As System.Windows.Forms.TextBox
    Friend WithEvents lblJAcademy As System.Windows.Forms.Label
    Friend WithEvents pnlJBirthDayPlace As System.Windows.Forms.Panel
    Friend WithEvents txtJBirthDayPlace As System.Windows.Forms.TextBox
    Friend WithEvents lbllblJBirthDayPlace As System.Windows.Forms.Label
    Friend WithEvents pnlJEnterDaten As System.Windows.Forms.Panel
    ''' <summary>
    ''' The entry-date criterion pairs two pickers, dptJEnterDaten1 and dptJEnterDaten2, with Label1
    ''' declared between them.
    ''' </summary>
    Friend WithEvents dptJEnterDaten2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dptJEnterDaten1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblJEnterDaten As System.Windows.Forms.Label

    ''' <summary>
    ''' Public integer that a caller can set before showing the form.
    ''' </summary>
    Public iSeleType As Integer

    ''' <summary>
    ''' Typed as IContainer so non-visual components can be registered in one container and disposed
    ''' together.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The department and class criteria are declared with a Button and a Label, not a text input
    ''' like the code and name criteria.
    ''' </summary>
    Friend WithEvents btnJDeptID As System.Windows.Forms.Button
    Friend WithEvents lblJDeptID As System.Windows.Forms.Label
    Friend WithEvents lblJClassID As System.Windows.Forms.Label
    Friend WithEvents txtJCode As System.Windows.Forms.TextBox
    Friend WithEvents lblJCode As System.Windows.Forms.Label
    Friend WithEvents txtJName As System.Windows.Forms.TextBox
    Friend WithEvents lblJName As System.Windows.Forms.Label
    Friend WithEvents pnlJCode As System.Windows.Forms.Panel
    Friend WithEvents pnlJName As System.Windows.Forms.Panel
    Friend WithEvents pnlJDeptID As System.Windows.Forms.Panel
    Friend WithEvents btnJClassID As System.Windows.Forms.Button
    Friend WithEvents pnlJModel As System.Windows.Forms.Panel
End Class
