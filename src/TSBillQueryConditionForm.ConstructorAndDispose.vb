' Holds the constructor, disposal and control fields of a Windows Forms dialog that gathers bill
' query conditions. The constructor first builds the controls through InitializeComponent and then
' sets a culture-based date format on four date pickers. Dispose releases the designer's component
' container before the base form cleans up. Two public arrays of 105 entries each and a DataSet
' field hold state that the rest of the class can read and fill.
Imports ClientShare.ClientDataManage

Partial Public Class TSBillQueryConditionForm
    Inherits ClientShare.UISupportForm

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events with Handles clauses. The names come
    ''' in sets per query condition: a pnl panel, a lbl label, an input (txt/idx text box, cmb combo
    ''' box or dtp date picker) and, for some, a btn button.
    ''' </summary>
    Protected WithEvents lblJAccJID As System.Windows.Forms.Label
    Protected WithEvents pnlJMemParentID As System.Windows.Forms.Panel
    Protected WithEvents btnJMemParentID As System.Windows.Forms.Button
    Protected WithEvents txtJMemParentID As System.Windows.Forms.TextBox
    Protected WithEvents lblJMemParentID As System.Windows.Forms.Label
    Protected WithEvents pnlJMoveType As System.Windows.Forms.Panel
    Protected WithEvents btnJMoveType As System.Windows.Forms.Button
    Protected WithEvents idxJMoveType As System.Windows.Forms.TextBox
    Protected WithEvents lblJMoveType As System.Windows.Forms.Label
    Protected WithEvents pnlJAuxDeptID As System.Windows.Forms.Panel
    Protected WithEvents btnJAuxDeptID As System.Windows.Forms.Button
    Protected WithEvents idxJAuxDeptID As System.Windows.Forms.TextBox
    Protected WithEvents lblJAuxDeptID As System.Windows.Forms.Label
    Protected WithEvents pnlChkLevel As System.Windows.Forms.Panel
    Protected WithEvents cmbChkLevel As System.Windows.Forms.ComboBox
    Protected WithEvents lblChkLevel As System.Windows.Forms.Label
    Protected WithEvents pnlJReceipt As System.Windows.Forms.Panel
    Protected WithEvents cmbJReceipt As System.Windows.Forms.ComboBox
    Protected WithEvents lblJReceipt As System.Windows.Forms.Label
    Protected WithEvents pnlJPayDate As System.Windows.Forms.Panel
    Protected WithEvents dtpJPayDate As System.Windows.Forms.DateTimePicker
    Protected WithEvents lblJPayDate As System.Windows.Forms.Label
    Protected WithEvents pnlJPayDate1 As System.Windows.Forms.Panel
    Protected WithEvents dtpJPayDate1 As System.Windows.Forms.DateTimePicker
    Protected WithEvents lblJPayDate1 As System.Windows.Forms.Label

    ''' <summary>
    ''' The controls are only created inside InitializeComponent, so the date-format loop must
    ''' follow that call or it would act on fields that are still Nothing.
    ''' </summary>
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        ' Format Custom with no CustomFormat: Windows shows the short date, Mono no text at all.
        For Each dtp As DateTimePicker In {dtpJBillDate1, dtpJBillDate2, dtpJPayDate, dtpJPayDate1}
            ' The pattern is read once, at construction, so later culture changes do not reformat
            ' these pickers; under en-US, for example, all four get "M/d/yyyy".
            dtp.CustomFormat = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        Next

    End Sub

    'Form 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True when called through Dispose() and False from finalization; managed
        ' components are released only in the first case. components can be Nothing if the
        ' designer created none.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on every path so the base form still frees its own handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Same WithEvents control sets as above, for the remaining query conditions.
    ''' </summary>
    Protected WithEvents pnlJInOutTypeName As System.Windows.Forms.Panel
    Protected WithEvents cmbJInOutType As System.Windows.Forms.ComboBox
    Protected WithEvents lblJInOutType As System.Windows.Forms.Label
    Protected WithEvents pnlJOutMethod As System.Windows.Forms.Panel
    Protected WithEvents cmbJOutMethod As System.Windows.Forms.ComboBox
    Protected WithEvents lblJOutMethod As System.Windows.Forms.Label
    Protected WithEvents pnlJCardCode As System.Windows.Forms.Panel
    Protected WithEvents txtJCardCode As System.Windows.Forms.TextBox
    Protected WithEvents lblJCardCode As System.Windows.Forms.Label
    Protected WithEvents lblJBillCode As System.Windows.Forms.Label
    Protected WithEvents btnJDeptID As System.Windows.Forms.Button
    Protected WithEvents idxJDeptID As System.Windows.Forms.TextBox
    Protected WithEvents lblJDeptID As System.Windows.Forms.Label
    Protected WithEvents btnJHandleID As System.Windows.Forms.Button
    Protected WithEvents idxJHandleID As System.Windows.Forms.TextBox
    Protected WithEvents lblJHandleID As System.Windows.Forms.Label
    Protected WithEvents btnJSupClientID As System.Windows.Forms.Button
    Protected WithEvents idxJSupClientID As System.Windows.Forms.TextBox
    Protected WithEvents lblJSupClientID As System.Windows.Forms.Label
    Protected WithEvents btnJStockID As System.Windows.Forms.Button
    Protected WithEvents idxJStockID As System.Windows.Forms.TextBox
    Protected WithEvents lblJStockID As System.Windows.Forms.Label
    Protected WithEvents lblJbillAmt As System.Windows.Forms.Label
    Protected WithEvents lblJMemo As System.Windows.Forms.Label
    Protected WithEvents btnJAskType As System.Windows.Forms.Button
    Protected WithEvents idxJAskType As System.Windows.Forms.TextBox
    Protected WithEvents lblJAskType As System.Windows.Forms.Label
    Protected WithEvents btnJGridType As System.Windows.Forms.Button
    Protected WithEvents idxJGridType As System.Windows.Forms.TextBox
    Protected WithEvents lblJGridType As System.Windows.Forms.Label
    Protected WithEvents btnJOperType As System.Windows.Forms.Button
    Protected WithEvents idxJOperType As System.Windows.Forms.TextBox
    Protected WithEvents lblJOperType As System.Windows.Forms.Label
    Protected WithEvents btnJSecondDeptID As System.Windows.Forms.Button
    Protected WithEvents idxJSecondDeptID As System.Windows.Forms.TextBox
    Protected WithEvents lblJSecondDeptID As System.Windows.Forms.Label
    Protected WithEvents btnJSettlementID As System.Windows.Forms.Button
    Protected WithEvents idxJSettlementID As System.Windows.Forms.TextBox
    Protected WithEvents lblJSettlementID As System.Windows.Forms.Label
    Protected WithEvents lblJSheetNumber As System.Windows.Forms.Label
    ''' <summary>
    ''' The OK and Cancel buttons end the dialog, and the group box frames the bill query inputs.
    ''' </summary>
    Protected WithEvents btnPOk As System.Windows.Forms.Button
    Protected WithEvents btnPCancel As System.Windows.Forms.Button
    Protected WithEvents grbBillQuery As System.Windows.Forms.GroupBox
    Protected WithEvents lblJBillDate1 As System.Windows.Forms.Label
    Protected WithEvents lblJBillDate2 As System.Windows.Forms.Label
    Protected WithEvents btnJPurchSaleMethod As System.Windows.Forms.Button
    Protected WithEvents idxJPurchSaleMethod As System.Windows.Forms.TextBox
    Protected WithEvents pnlJBillCode As System.Windows.Forms.Panel
    Protected WithEvents pnlJDeptID As System.Windows.Forms.Panel

#Region "私有变量"
    ''' <summary>
    ''' Declared with upper bound 104, so valid indices run from 0 to 104, giving 105 slots that
    ''' start at 0.
    ''' </summary>
    Public iJID(104) As Integer
    ''' <summary>
    ''' Same 0 to 104 bounds as iJID. Every slot starts as Nothing until code assigns a condition
    ''' string.
    ''' </summary>
    Public sSelectCondition(104) As String
    ''' <summary>
    ''' Stays Nothing until something assigns a DataSet, so code that reads it must handle the
    ''' Nothing case.
    ''' </summary>
    Public oAccDS As DataSet = Nothing
#End Region
End Class
