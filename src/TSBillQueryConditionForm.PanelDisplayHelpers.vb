' Shows chosen query-condition panels on the bill query form, sets their label captions, then lays
' out the visible panels in a two-column grid inside a group box. Each display helper makes its
' panel visible through PSingleDisplay and writes the label text. The transfer helper labels two
' department panels with opposite in/out wording. PAutoDispose places visible controls in
' collection order using the x, y, ixRemove and iyRemove fields, so visibility should be settled
' before it runs.
Imports SystemShare.SystemConfig
Imports ClientShare.UIControls
Partial Public Class TSBillQueryConditionForm
    Inherits UISupportForm

#Region "窗体加载参数"  '0

#End Region '0

#Region "有选择的显示查询控件"

#Region "有选择的显示查询控件涉及的函数"  '1

    ''' <summary>
    ''' 根据参数来确定控件是否显示
    ''' </summary>
    ''' <param name="oControl">显示控件</param>
    ''' <param name="bIsDisplay">是否显示</param>
    ''' <remarks></remarks>
    Sub PSingleDisplay(ByVal oControl As Control, ByVal bIsDisplay As Boolean)

        If (bIsDisplay) Then
            oControl.Visible = True

        ElseIf (Not bIsDisplay) Then
            oControl.Visible = False
        End If

    End Sub

#Region "客户"  '2

    ''' <summary>
    ''' 客户
    ''' </summary>
    ''' <remarks>不单独设布尔值确定是否显示</remarks>
    Protected Sub PClientDisplay()

        '查询控件显示
        PSingleDisplay(Me.pnlJSupClientID, True)

        '文字显示
        '客户_显示
        Me.lblJSupClientID.Text = "客    户："

    End Sub

#End Region '2

#Region "销货-销售方式"  '2

    ''' <summary>
    ''' 销售方式
    ''' </summary>
    ''' <remarks>不单独设布尔值确定是否显示</remarks>
    Protected Sub PSaleMethodDisplay()

        '查询控件显示
        PSingleDisplay(Me.pnlJPurchSaleMethod, True)

        '文字显示
        '销售方式_显示
        Me.lblJPurchSaleMethod.Text = "销售方式："

    End Sub

#End Region '2

#Region "调拨-调入调出机构"  '2

    ''' <summary>
    ''' 第一机构
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub PFirstDeptDisplay(ByVal iInOut As Integer)

        '查询控件显示
        PSingleDisplay(Me.pnlJDeptID, True)

        '文字显示
        '第一机构-调入
        If (iInOut = 1) Then
            ' iInOut 1 makes the first department the inbound one; 2 makes it outbound; any other
            ' value leaves the caption unchanged.
            Me.lblJDeptID.Text = "调入机构："
            '第一机构-调出
        ElseIf (iInOut = 2) Then
            Me.lblJDeptID.Text = "调出机构："
        End If

    End Sub

    ''' <summary>
    ''' 第二机构
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub PSecondDeptDisplay(ByVal iInOut As Integer)

        '查询控件显示
        PSingleDisplay(Me.pnlJSecondDeptID, True)

        '文字显示
        '第二机构-调出
        If (iInOut = 1) Then
            Me.lblJSecondDeptID.Text = "调出机构："

            '第二机构-调入
        ElseIf (iInOut = 2) Then
            Me.lblJSecondDeptID.Text = "调入机构："
        End If

    End Sub

    ''' <summary>
    ''' 调拨
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub PMoveDeptDisplay(ByVal iInOut As Integer)

        ' Both helpers get the same iInOut, so the two captions always come out opposite, e.g. 1
        ' gives first inbound and second outbound.
        PFirstDeptDisplay(iInOut)
        PSecondDeptDisplay(iInOut)

    End Sub

#End Region '2

#End Region '1

#Region "查询条件处理"  '1

    ''' <summary>
    ''' 根据序号确定控件位置
    ''' </summary>
    ''' <param name="oControl">显示控件</param>
    ''' <param name="iControlNum">序号</param>
    ''' <remarks></remarks>
    Sub PSingleDispose(ByVal oControl As Control, ByVal iControlNum As Integer)

        ' The serial is 1-based, with odd serials in the left column. Serial 1 goes to (x, y), 2
        ' to (x + ixRemove, y), and 3 to (x, y + iyRemove), because Int((3-1)/2) = 1.
        oControl.Location = New System.Drawing.Point(Me.x + ((iControlNum - 1) Mod 2) * Me.ixRemove, (Me.y + Int((iControlNum - 1) / 2) * Me.iyRemove))

    End Sub

    ''' <summary>
    ''' 根据隐藏情况自动处理查询条件位置
    ''' </summary>
    ''' <param name="oContainer">容器</param>
    ''' <remarks></remarks>
    Sub PAutoDispose(ByVal oContainer As GroupBox)

        ' Starts at 1 to match the 1-based numbering in PSingleDispose.
        Dim iDisplaySerial As Integer = 1

        For i As Integer = 0 To oContainer.Controls.Count - 1

            '1.过滤不要处理的控件
            If (Not oContainer.Controls(i).Visible) Then

                Continue For

            End If

            '2.处理查询条件位置
            PSingleDispose(oContainer.Controls(i), iDisplaySerial)

            '判断时间类是否要按照两列的格式，是,序号加两;否,序号加一
            iDisplaySerial += IIf(oContainer.Controls(i).Name = "pnlJBillDateTime", 2, 1)

        Next i

    End Sub

#End Region '1

#End Region


End Class
