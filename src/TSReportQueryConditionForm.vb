' Declares the controls and public state of a report query-condition dialog, built on the
' inherited TSBillQueryConditionForm. The radio buttons, check boxes, combo boxes, text boxes,
' labels and panels are declared as Friend WithEvents fields, so event handlers in the class can
' bind to them with Handles clauses. The many public fields carry search conditions, either as
' text (dates, codes, names, condition fragments) or as integer IDs and flags. Any code holding a
' reference to the form can read or set these fields.
Imports UseControlLibrary

Partial Public Class TSReportQueryConditionForm
    Inherits TSBillQueryConditionForm

    ''' <summary>
    ''' A container for non-visual components. It stays Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Each control field is WithEvents, so assigning a new instance moves any Handles-bound
    ''' handlers from the old control to the new one. Each starts as Nothing until a control is
    ''' created and assigned.
    ''' </summary>
    Friend WithEvents rdbAtDetail As System.Windows.Forms.RadioButton
    Friend WithEvents pnlEmpName As System.Windows.Forms.Panel
    Friend WithEvents txtEmpName As System.Windows.Forms.TextBox
    Friend WithEvents lblEmpName As System.Windows.Forms.Label
    Friend WithEvents rdbJAuxAttID2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbJAuxAttID1 As System.Windows.Forms.RadioButton
    Friend WithEvents chkStatPresent As System.Windows.Forms.CheckBox
    Friend WithEvents lblStatPresent As System.Windows.Forms.Label
    Friend WithEvents pnlJEndQty As System.Windows.Forms.Panel
    Friend WithEvents cmbJEndQty As System.Windows.Forms.ComboBox
    Friend WithEvents lblJEndQty As System.Windows.Forms.Label
    Friend WithEvents lblShow As System.Windows.Forms.Label
    Friend WithEvents txtJEndQty As System.Windows.Forms.TextBox
    Friend WithEvents rdbJSeasonID As System.Windows.Forms.RadioButton
    Friend WithEvents grbGroupBy As System.Windows.Forms.GroupBox
    Friend WithEvents rdbJGoodsID As System.Windows.Forms.RadioButton
    Friend WithEvents rdbJSupClientID As System.Windows.Forms.RadioButton
    Friend WithEvents rdbJHandleID As System.Windows.Forms.RadioButton
    Friend WithEvents rdbJDeptID As System.Windows.Forms.RadioButton
    Friend WithEvents rdbJClassID As System.Windows.Forms.RadioButton
    Friend WithEvents rdbJMonth As System.Windows.Forms.RadioButton
    Friend WithEvents rdbJSettlementID As System.Windows.Forms.RadioButton
    Friend WithEvents rdbJStockID As System.Windows.Forms.RadioButton
    Friend WithEvents rdbJAreaID As System.Windows.Forms.RadioButton
    Friend WithEvents rdbJBillDate As System.Windows.Forms.RadioButton
    Friend WithEvents rdbJCustomID As System.Windows.Forms.RadioButton
    Friend WithEvents chkOnlyZero As System.Windows.Forms.CheckBox
    Friend WithEvents lblOnlyZero As System.Windows.Forms.Label
    Friend WithEvents rdbJInExID As System.Windows.Forms.RadioButton
    Friend WithEvents pnlJBankState As System.Windows.Forms.Panel
    Friend WithEvents pnlYear As System.Windows.Forms.Panel
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbJBankState As System.Windows.Forms.ComboBox
    Friend WithEvents pnlStatus As System.Windows.Forms.Panel
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents cmbJCompetition As System.Windows.Forms.ComboBox

    Public iReportJID As Integer 'JID. Modify QryDetailFrm

    'Report search condition variables.

    Public sJBillDate1 As String
    ''' <summary>
    ''' Dates and year/month parts are held as strings. Any comparison or range check on them
    ''' therefore depends on the text format whoever sets them uses.
    ''' </summary>
    Public sJBillDate2 As String
    Public sJYear1 As String
    Public sJMonth1 As String
    Public sJYear2 As String
    Public sJMonth2 As String

    Public sJBillCode As String
    ''' <summary>
    ''' In VB.NET the As clause applies to every name in the list, so sDay1 and sDay2 are both
    ''' String. Like the other String fields here, they are Nothing until assigned. VB's = operator
    ''' treats Nothing as equal to an empty string, but calling a member such as Length on it
    ''' throws.
    ''' </summary>
    Public sDay1, sDay2 As String

    Public sJDeptID As String
    Public sJStockID As String
    Public sJHandleID As String
    Public sJSupClientID As String
    Public sJClassID As String

    Public sJGoodsID As String
    Public sJGoodsName As String
    Public sJModel As String
    Public sJUnit As String

    Public sJBankID As String 'Such as, Search 1-6C Sheets form.
    Public sJSecondDeptID As String 'Such as, Search 1-22-2 Pay-Sheets form.
    Public iYear As Integer 'Such as, search 36C Staff Distribute form. & 29C Salary Form.
    Public iCompetition As Integer 'Such as, Search 30C Staff's Information form.
    Public sCompetitionNumber As String 'Such as, Search 30C Staff's Information form.
    Public sMaxDeptCon As String
    Public sJAccID As String
    Public sMaxClassCon As String
    Public sMemberCardCode As String
    Public sJMoveInStockID As String
    Public sInSupGoodsCon As String
    Public sJInputrID As String
    Public sBatchCode As String
    ''' <summary>
    ''' Integer fields such as these default to 0. A value of 0 therefore cannot be told apart from
    ''' "not set" unless callers never use 0 as a real ID.
    ''' </summary>
    Public iAccClassID As Integer
    Public iAccID As Integer
    Public iAccLevelID As Integer
    Public bIncludeNoMarkBill As Boolean
    Public iAccMutilColID As Integer 'Account ID In Mutil Column. Such as, At Fixed Assets form, name has value 折旧.

    Public sDeptScopeCon As String
    Public sJSaveCardID As String

    Public sJMachineID As String
    ''' <summary>
    ''' 仅ABJF中用到到清仓类型
    ''' </summary>
    ''' <remarks></remarks>
    Public iClearType As Integer

    Public sJSaleTypeName As String

    Public sColorName As String
    Public iColorID As Integer

    '员工费用统计详细报表中，权限类型。

    Public iPersonAuxDisStyle As Integer
    ''' <summary>
    ''' Boolean fields default to False until set, so a flag left unassigned reads as off.
    ''' </summary>
    Public bJNomoney As Boolean
    Public iUserID As Integer
    Public iPurchSaleAim As Integer
    Public iMinLevel As Integer
    Public iMaxLevel As Integer

    Public iCurrentYear As Integer 'Current Year.
    Public iCurrentMonth As Integer 'Current Month.


    Public sGroupByName As String
    Public sGroupByID As String
    Public sGroupByCode As String

    ''' <summary>
    ''' These are integer counterparts to several of the string condition fields. Nothing in this
    ''' class keeps a string and its integer twin in step, so whoever sets one must set the other if
    ''' both are read.
    ''' </summary>
    Public iJDeptID As Integer
    Public iJStockID As Integer
    Public iJBankID As Integer
    Public iJAccID As Integer
    Public iJClassID As Integer
    Public iJGoodsID As Integer
    Public iJSupClientID As Integer
    Public iJCardClassID As Integer
    Public iJHandleID As Integer
    Public iJBrandID As Integer

    Public iFixAssetID As Integer

    Public sPosDate As String
    ''' <summary>
    ''' This is the only private data field besides components, so outside code cannot reach it
    ''' directly. It holds Nothing until a DataSet is assigned.
    ''' </summary>
    Private objTmpDS As DataSet
    Public iSaleRatio As Integer

    '------ User custom file --------
    Public iStockCostMethod As Integer '库存商品核算方式,解析初始化对话框。

    '------------------------------------
    '------ Adjust open form search condition -----
    Public sOpenSelectCondition As String
    '20, 进货价 Such as, 1-4库存商品明细账 (All..)
    Public sSeleCon3 As String

    '------ user custom file parameters.

    '------ For HZRYFYTJ,HZRQYFYTJ 气调冷柜, WIP.

    Public iFirstYM As Integer
    ''' <summary>
    ''' These three are plain integers with no range enforced here. A count derived from two values
    ''' must be computed and stored by the code that sets them.
    ''' </summary>
    Public iLastYM As Integer
    Public iCurYM As Integer '两个日期的之间的月数
    Friend WithEvents pnlMemberStatus As System.Windows.Forms.Panel
    Friend WithEvents cmbMemberStatus As System.Windows.Forms.ComboBox
    Friend WithEvents rdbJSupClientJGoodsID As System.Windows.Forms.RadioButton
    Friend WithEvents pnlGoodsFreeze As System.Windows.Forms.Panel
    Friend WithEvents txtGoodsFreeze As System.Windows.Forms.TextBox
    Friend WithEvents lblGoodsFreeze As System.Windows.Forms.Label
    Friend WithEvents lblCredenceType As System.Windows.Forms.Label
    Friend WithEvents pnlMemSort As System.Windows.Forms.Panel
    Friend WithEvents cmbMemSort As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents rdbJTeamCode As System.Windows.Forms.RadioButton
    Friend WithEvents chkNotIncludeGain As System.Windows.Forms.CheckBox
    Friend WithEvents pnlJMultiColName As System.Windows.Forms.Panel
    Friend WithEvents cmbJMultiColName As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A NumericUpDown's Value is a Decimal clamped between its Minimum and Maximum. Code reading
    ''' it as a whole number has to convert it.
    ''' </summary>
    Friend WithEvents nudServiceDate As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblJAux1 As System.Windows.Forms.Label
    Friend WithEvents rdbAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCredit As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDebit As System.Windows.Forms.RadioButton
    Friend WithEvents lblOrientation As System.Windows.Forms.Label
    Friend WithEvents lblMemberStatus As System.Windows.Forms.Label
End Class
