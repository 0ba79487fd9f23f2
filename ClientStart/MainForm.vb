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
        PAddJob("A1 供应商资料 (30800)", Function() New SupClientBrowseForm With {.iFunctionID = 30800})
        PAddJob("A1 客户资料 (30700)", Function() New SupClientBrowseForm With {.iFunctionID = 30700})
        PAddJob("A1 货运公司资料 (30701)", Function() New SupClientBrowseForm With {.iFunctionID = 30701})
        PAddJob("A1 潜在客户资料 (30750)", Function() New SupClientBrowseForm With {.iFunctionID = 30750})
        PAddJob("A1 客户选择 (30700 选择方式 1)", Function()
                                                   Dim f As New SupClientBrowseForm With {.iFunctionID = 30700, .iChooseID = 1, .iDoubleClickID = 1}
                                                   AddHandler f.FormClosed, Sub() If f.oReturnRow IsNot Nothing Then MessageBox.Show(f.oReturnRow("JSupClientCode") & " " & f.oReturnRow("JSupClientName"), "oReturnRow")
                                                   Return f
                                               End Function)
        PAddJob("A3 银行账户 (30710)", Function() New BankBrowseForm())
        PAddJob("A4 固定资产 (30720)", Function() New InOneAccItemBrowseForm With {.iFunctionID = 30720})
        PAddJob("A4 待摊费用 (30730)", Function() New InOneAccItemBrowseForm With {.iFunctionID = 30730})
        PAddJob("A5 货品结构 (31220)", Function() New ConstructionBrowForm With {.iFunctionID = 31220})
        PAddJob("A5 货品关联 (30909)", Function() New ConstructionBrowForm With {.iFunctionID = 30909})
        PAddJob("A6 销售促销计划 (31202)", Function() New PromoSaleBrowseForm With {.iFunctionID = 31202})
        PAddJob("A6 客户促销计划 (31206)", Function() New PromoSaleBrowseForm With {.iFunctionID = 31206})
        ' 8 科目、提醒、日志
        ' 9 货品
        ' 10 选择框
        ' 11 查询条件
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
