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
        PAddJob("B2 会员卡选择 (30680)", Function() New DBGridForm With {.iChID = 30680})
        ' 11 查询条件
        ' 12 批量操作
        PAddJob("D1 客户批量设置使用机构 (30700)", Function() New BatchSetSupplyDept With {.iFunctionID = 30700, .iFuncClass = 30400})
        PAddJob("D2 会员卡积分清零", Function() New ClearCardIntegral())
        PAddJob("D3 导入储值卡", Function() New ImportCard())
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
