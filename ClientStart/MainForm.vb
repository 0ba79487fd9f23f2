Imports ClientShare

''' <summary>The main window: one line for each job; a double-click or Enter opens it.</summary>
Public Class MainForm
    Inherits Form

    Private WithEvents lstJobs As New ListBox()
    Private oJobs As New List(Of KeyValuePair(Of String, Func(Of Form)))

    Public Sub New()
        Text = "ClientShare - " & ClientDataManage.ClientPara.sUserName
        Size = New Size(480, 600)
        lstJobs.Dock = DockStyle.Fill
        Controls.Add(lstJobs)
        PAddJob("B1 货品分类选择 (30600)", Function() New BasicDataListForm With {.iFunctionID = 30600})
        PAddJob("B4 报表类型与名称", Function() New InputInfo())
        PAddJob("B5 价格区间", Function() New PriceRange())
        ' 7 基础窗体
        ' 8 浏览窗体
        ' 8 科目、提醒、日志
        ' 9 货品
        ' 10 选择框
        ' 11 查询条件
        ' the host runs the query on OK (here it shows the where clause) and hands a report's last conditions on
        Dim oReports As New Dictionary(Of Integer, TSReportQueryConditionForm)
        Dim oQuery = Function(f As TSBillQueryConditionForm) As Form
                         AddHandler f.FormClosed, Sub() If f.bIsCarryOut Then MessageBox.Show(f.sSelectCondition(0), f.Text)
                         Return f
                     End Function
        Dim oReport = Function(iID As Integer) As Form
                          Dim f As New TSReportQueryConditionForm With {.iReportJID = iID, .iCurrentYear = ClientDataManage.ClientPara.iCurYear, .iCurrentMonth = ClientDataManage.ClientPara.iCurMonth}
                          Dim o As TSReportQueryConditionForm = Nothing
                          If oReports.TryGetValue(iID, o) Then f.oReportConditDataSet = o.oReportConditDataSet : f.iJIDNew = o.iJID : f.sSelectConditionNew = o.sSelectCondition : f.Prices = o.Prices
                          oReports(iID) = f
                          Return oQuery(f)
                      End Function
        PAddJob("C1 采购入库单查询 (1101)", Function() oQuery(New TSBillQueryConditionForm With {.iBillFunctionID = 1101}))
        PAddJob("C1 成本调价单查询 (1401)", Function() oQuery(New TSBillQueryConditionForm With {.iBillFunctionID = 1401}))
        PAddJob("C1 付款单查询 (1501)", Function() oQuery(New TSBillQueryConditionForm With {.iBillFunctionID = 1501}))
        PAddJob("C2 品牌销售情况表 (61205)", Function() oReport(61205))
        PAddJob("C2 库存月报表 (61802)", Function() oReport(61802))
        PAddJob("D5 会员积分清零 (30631)", Function() oQuery(New TSBillQueryConditionForm With {.iBillFunctionID = 30631}))
        ' 12 批量操作
        ' 13 标签打印
        ' 14 打印
        ' 15 POS
        ' 16 消息与邮件
        ' 17 辅助类
        For Each oJob In oJobs
            lstJobs.Items.Add(oJob.Key)
        Next
    End Sub

    Private Sub PAddJob(ByVal sName As String, ByVal oCreate As Func(Of Form))
        oJobs.Add(New KeyValuePair(Of String, Func(Of Form))(sName, oCreate))
    End Sub

    Private Sub PRunJob() Handles lstJobs.DoubleClick
        If lstJobs.SelectedIndex >= 0 Then oJobs(lstJobs.SelectedIndex).Value.Invoke().Show()
    End Sub

    Private Sub lstJobs_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lstJobs.KeyDown
        If e.KeyCode = Keys.Enter Then PRunJob()
    End Sub

End Class
