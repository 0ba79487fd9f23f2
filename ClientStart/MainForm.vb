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
        PAddJob("H1 选择框：部门 (30100)", Function() New ChooseForm With {.iChooseID = 30100})
        ' 8 浏览窗体
        ' 8 科目、提醒、日志
        ' 9 货品
        PAddJob("A8 货品浏览与选择 (30600)", Function() New GoodsBrowseForm With {.iFunctionID = 30600, .iChooseID = 2, .iDoubleClickID = 1})
        PAddJob("A9 货品查询：价格、图片、库存 (30601)", Function() New GoodsInfo())
        ' 10 选择框
        ' 11 查询条件
        ' 12 批量操作
        ' 13 标签打印
        PAddJob("E1 标签打印（货品）", Function() New TagPrint())
        PAddJob("E1 标签打印（单据：最近一张出入库单）", Function() New TagPrint With {.iFunctionID = 1101, .objDataSet2 = UISupportForm.objClientData.PRunSelectCmd(
            "select g.JID,g.JGoodsCode,g.JGoodsName,g.JBarCode,g.JModel,g.JUnit,g.JPointSalePrice,d.JGridQty from TStockIOGrid d join TGoods g on g.JID=d.JGoodsID " &
            "where d.JBillID=(select max(JID) from TStockIOBill)", True)})
        PAddJob("E2 条码打印机设置与打印（货品）", Function() New GodexPrintSettingForm With {.iMyVerID = SystemShare.SystemPara.iVerID,
            .oGoodsDS = UISupportForm.objClientData.PRunSelectCmd("select JGoodsName,JPointSalePrice,JBarCode,1 as JAuxQty from TGoods where JBarCode<>''", True)})
        ' 14 打印
        ' 15 POS
        PAddJob("F1-F3 POS 小票、钱箱、客显、报表 (最近一张销售单)", Function() New PosHostForm())
        ' 16 消息与邮件
        PAddJob("G1 消息", Function()
                               MsgExchangeForm.getMyInstance().PLoad()
                               Return MsgExchangeForm.getMyInstance()
                           End Function)
        PAddJob("G2 群发邮件", Function() New GroupMailForm())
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
