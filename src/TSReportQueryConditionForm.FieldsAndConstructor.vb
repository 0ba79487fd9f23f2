' Holds the state and controls for a report query condition form built on the bill query condition
' form. It combines condition arrays and settings, helper objects, and WithEvents panels, buttons,
' text boxes and labels. Construction runs the base constructor and then InitializeComponent.
' Dispose releases the components container before handing off to the base class.
Partial Public Class TSReportQueryConditionForm
    Inherits TSBillQueryConditionForm

    Public iReportType As Integer = 0 '报表类型
    '----------------报表分析条件----------------------------
    '定义条件DataSet
    Public oReportConditDataSet As New DataSet
    '-----根据计算方式选择------
    '定义条件数组
    Public sSelectConditionNew(88) As String       '条件
    Public iJIDNew(88) As Integer                  '编号
    ''' <summary>
    ''' Starts at -1, which is outside the 0/1 range noted beside it.
    ''' </summary>
    Public iIsZeroStatus As Integer = -1 '0/1 是否含零
    Public iAccMutilColIDID As Integer = 1 '1/2 一级/二级科目
    Public sJMultiColName As String = "" '期初名称
    ''' <summary>
    ''' Bounds are upper bounds, so this is a 5 by 2 array with indices 0 to 4 and 0 to 1.
    ''' </summary>
    Public Prices(4, 1) As Integer '金额取值方式
    ''' <summary>
    ''' Upper bound 10 gives 11 entries.
    ''' </summary>
    Public sGroupByMore(10) As String  '更多汇总编号
    Public iYearCon As Integer '是否显示年条件
    Public sPosBillCon As String = ""
    ''' <summary>
    ''' Upper bound 9 gives 10 ladder entries, indices 0 to 9.
    ''' </summary>
    Public iLadderDays(9) As Integer '账龄段
    '-----------------------------

    Public oControlFix As New ControlFix
    Protected oTextLimit As New TextLimit

    Protected oDataAnalyse As New DataAnalyse              '数据分析类

    Protected oTreeRelation As New TreeRelation         '树表关联

    Public bCustomFile As Boolean = False

    ''' <summary>
    ''' Takes the first character of iVerID's text and converts it back to Integer, so an iVerID of
    ''' 31 gives 3. It is evaluated once per instance, because field initializers run during
    ''' construction.
    ''' </summary>
    Public iTradeVer As Integer = CInt(Strings.Left(CStr(SystemShare.SystemPara.iVerID), 1)) '从系统查询是零售还是批发业?版本类型

    Protected sCondition93 As String = ""
    Protected sCondition94 As String = ""
    Protected oArrayAccIDs As ArrayList = New ArrayList
#Region " 程序自动生成部分, 禁止任何修改 "

    ''' <summary>
    ''' MyBase.New runs first, so the base form is set up before InitializeComponent builds this
    ''' form's controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The components container is disposed only on an explicit dispose, not during finalization,
    ''' and only if it exists. The base call runs in both cases.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the partial class bind to these controls with Handles
    ''' clauses.
    ''' </summary>
    Protected WithEvents pnlStatPresent As System.Windows.Forms.Panel
    Protected WithEvents pnlJClassID As System.Windows.Forms.Panel
    Protected WithEvents btnJClassID As System.Windows.Forms.Button
    Protected WithEvents idxJClassID As System.Windows.Forms.TextBox
    Protected WithEvents lblJClassID As System.Windows.Forms.Label
    Protected WithEvents pnlJGoodsID As System.Windows.Forms.Panel
    Protected WithEvents btnJGoodsID As System.Windows.Forms.Button
    Protected WithEvents idxJGoodsID As System.Windows.Forms.TextBox
    Protected WithEvents lblJGoodsID As System.Windows.Forms.Label
    Protected WithEvents pnlJYearMonth1 As System.Windows.Forms.Panel
    Protected WithEvents lblJMonth1 As System.Windows.Forms.Label
    Protected WithEvents txtJMonth1 As System.Windows.Forms.TextBox
    Protected WithEvents lblJYear1 As System.Windows.Forms.Label
    Protected WithEvents txtJYear1 As System.Windows.Forms.TextBox
    Protected WithEvents lblJYearMonth1 As System.Windows.Forms.Label
    Protected WithEvents pnlJYearMonth2 As System.Windows.Forms.Panel
    Protected WithEvents lblJMonth2 As System.Windows.Forms.Label
    Protected WithEvents txtJMonth2 As System.Windows.Forms.TextBox
    Protected WithEvents lblJYear2 As System.Windows.Forms.Label
    Protected WithEvents txtJYear2 As System.Windows.Forms.TextBox
    Protected WithEvents lblJYearMonth2 As System.Windows.Forms.Label
    Protected WithEvents pnlOnlyZero As System.Windows.Forms.Panel
    Protected WithEvents pnlJInExID As System.Windows.Forms.Panel
    Protected WithEvents btnJInExID As System.Windows.Forms.Button
    Protected WithEvents idxJInExID As System.Windows.Forms.TextBox
    Protected WithEvents lblJInExID As System.Windows.Forms.Label
    Protected WithEvents lblJBankState As System.Windows.Forms.Label
    Protected WithEvents lblYear As System.Windows.Forms.Label
    Protected WithEvents lblStatus As System.Windows.Forms.Label
    Protected WithEvents pnlJCompetition As System.Windows.Forms.Panel
    Protected WithEvents lblJCompetition As System.Windows.Forms.Label
    Protected WithEvents pnlJCompetitionNumber As System.Windows.Forms.Panel
    Protected WithEvents txtJCompetitionNumber As System.Windows.Forms.TextBox
    Protected WithEvents lblJCompetitionNumber As System.Windows.Forms.Label
    Protected WithEvents pnlJCardClassID As System.Windows.Forms.Panel
    Protected WithEvents btnJCardClassID As System.Windows.Forms.Button
    Protected WithEvents idxJCardClassID As System.Windows.Forms.TextBox
    Protected WithEvents lblJCardClassID As System.Windows.Forms.Label
    Protected WithEvents pnlJCustomID As System.Windows.Forms.Panel
    Protected WithEvents txtJCustomID As System.Windows.Forms.TextBox
    Protected WithEvents lblJCustomID As System.Windows.Forms.Label

#End Region
End Class
