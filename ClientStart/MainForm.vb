Imports ClientShare

''' <summary>The main window: one line for each job; a double-click or Enter opens it.</summary>
Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Item i of this list is job i of oJobs, because the constructor adds the names in
    ''' registration order; PRunJob relies on that match to find the factory.
    ''' </summary>
    Private WithEvents lstJobs As New ListBox()
    ''' <summary>
    ''' Each entry pairs the displayed name with a factory that builds the job's form. A factory
    ''' returns Nothing when it has already shown its own modal dialog through PDialog.
    ''' </summary>
    Private oJobs As New List(Of KeyValuePair(Of String, Func(Of Form)))

    Public Sub New()
        Text = "ClientShare - " & ClientDataManage.ClientPara.sUserName
        Size = New Size(480, 820)
        lstJobs.Dock = DockStyle.Fill
        Controls.Add(lstJobs)
        ' Jobs that hand back a chosen value go through PDialog, which shows the form modally and
        ' reports the value in a message box. These factories therefore yield Nothing and nothing
        ' more is shown.
        PAddJob("货品分类选择 (30600)", Function() PDialog(New BasicDataListForm With {.iFunctionID = 30600}, Function(f) PRow(f.oReturnRow)))
        PAddJob("报表类型与名称", Function() PDialog(New InputInfo(), Function(f) f.DialogResult.ToString & " " & f.iReportType & " " & f.sReportName))
        ' PriceRange's Prices are read as five rows of lower and upper bound and joined as
        ' "low-high" pairs separated by spaces, after the dialog result.
        PAddJob("价格区间", Function() PDialog(New PriceRange(), Function(f) f.DialogResult.ToString & " " & String.Join(" ", Enumerable.Range(0, 5).Select(Function(i) f.Prices(i, 0) & "-" & f.Prices(i, 1)))))
        ' 7 基础窗体
        PAddJob("选择框：部门 (30100)", Function() PDialog(New ChooseForm With {.iChooseID = 30100}, Function(f) PRow(f.oReturnRow)))
        ' 8 浏览窗体
        PAddJob("供应商资料 (30800)", Function() New SupClientBrowseForm With {.iFunctionID = 30800})
        ' One SupClientBrowseForm class serves the supplier, client, carrier and prospect jobs,
        ' told apart only by iFunctionID.
        PAddJob("客户资料 (30700)", Function() New SupClientBrowseForm With {.iFunctionID = 30700})
        PAddJob("货运公司资料 (30701)", Function() New SupClientBrowseForm With {.iFunctionID = 30701})
        PAddJob("潜在客户资料 (30750)", Function() New SupClientBrowseForm With {.iFunctionID = 30750})
        ' This chooser opens modelessly, so its chosen row can only be read after the form closes.
        ' The FormClosed handler shows the row's code and name when a row was returned, and
        ' nothing otherwise.
        PAddJob("客户选择 (30700 选择方式 1)", Function()
                                                   Dim f As New SupClientBrowseForm With {.iFunctionID = 30700, .iChooseID = 1, .iDoubleClickID = 1}
                                                   AddHandler f.FormClosed, Sub() If f.oReturnRow IsNot Nothing Then MessageBox.Show(f.oReturnRow("JSupClientCode") & " " & f.oReturnRow("JSupClientName"), "oReturnRow")
                                                   Return f
                                               End Function)
        PAddJob("银行账户 (30710)", Function() New BankBrowseForm())
        PAddJob("固定资产 (30720)", Function() New InOneAccItemBrowseForm With {.iFunctionID = 30720})
        PAddJob("待摊费用 (30730)", Function() New InOneAccItemBrowseForm With {.iFunctionID = 30730})
        ' ConstructionBrowForm serves both goods structure and goods links, chosen by iFunctionID.
        PAddJob("货品结构 (31220)", Function() New ConstructionBrowForm With {.iFunctionID = 31220})
        PAddJob("货品关联 (30909)", Function() New ConstructionBrowForm With {.iFunctionID = 30909})
        PAddJob("销售促销计划 (31202)", Function() New PromoSaleBrowseForm With {.iFunctionID = 31202})
        PAddJob("客户促销计划 (31206)", Function() New PromoSaleBrowseForm With {.iFunctionID = 31206})
        ' 8 科目、提醒、日志
        PAddJob("会计科目 (30770)", Function() New AccBrowse With {.iDeptID = ClientDataManage.ClientPara.iDeptID})
        ' The same account browser with iAccChooseID = 1 is shown through PDialog, so its
        ' oReturnRow is reported, or "Nothing" when no row came back.
        PAddJob("选择末级科目", Function() PDialog(New AccBrowse With {.iDeptID = ClientDataManage.ClientPara.iDeptID, .iAccChooseID = 1}, Function(f) PRow(f.oReturnRow)))
        PAddJob("客户生日提醒 (30700, 30天)", Function() New RemindBrowse With {.iFunctionID = 30700, .DayForNotice = 30})
        PAddJob("操作日志 (80010)", Function() New DailyBookForm With {.iFunctionID = 80010})
        ' 9 货品
        PAddJob("货品浏览与选择 (30600)", Function() PDialog(New GoodsBrowseForm With {.iFunctionID = 30600, .iChooseID = 2, .iDoubleClickID = 1}, Function(f) PRow(f.oReturnRow)))
        PAddJob("货品查询：价格、图片、库存 (30601)", Function() New GoodsInfo())
        ' 10 选择框
        PAddJob("会员卡选择 (30680)", Function() PDialog(New DBGridForm With {.iChID = 30680}, Function(f) PRow(f.oReturnRow)))
        ' 11 查询条件
        ' the host runs the query on OK (here it shows the where clause) and hands a report's last conditions on
        Dim oReports As New Dictionary(Of Integer, TSReportQueryConditionForm)
        ' oQuery adds a FormClosed handler that shows the first where clause only when the user
        ' carried the query out (bIsCarryOut). It then returns the form for PRunJob to show.
        Dim oQuery = Function(f As TSBillQueryConditionForm) As Form
                         AddHandler f.FormClosed, Sub() If f.bIsCarryOut Then MessageBox.Show(f.sSelectCondition(0), f.Text)
                         Return f
                     End Function
        ' oReport builds a fresh condition form for a report ID with the current year and month.
        ' When an earlier form for that ID is on record, its condition data set, JID, selection
        ' and prices are copied into the new form's ...New fields and Prices.
        Dim oReport = Function(iID As Integer) As Form
                          Dim f As New TSReportQueryConditionForm With {.iReportJID = iID, .iCurrentYear = ClientDataManage.ClientPara.iCurYear, .iCurrentMonth = ClientDataManage.ClientPara.iCurMonth}
                          Dim o As TSReportQueryConditionForm = Nothing
                          ' Worked case: the first open of 61205 finds nothing and only records
                          ' its form. The second open finds that first form and copies the values
                          ' left on it into the new one.
                          If oReports.TryGetValue(iID, o) Then f.oReportConditDataSet = o.oReportConditDataSet : f.iJIDNew = o.iJID : f.sSelectConditionNew = o.sSelectCondition : f.Prices = o.Prices
                          ' Recording the new form means the next open of this report reads from
                          ' it rather than from an older one.
                          oReports(iID) = f
                          Return oQuery(f)
                      End Function
        ' Bill queries go straight through oQuery, so each open starts from a new condition form
        ' and nothing is kept between opens, unlike the reports.
        PAddJob("采购入库单查询 (1101)", Function() oQuery(New TSBillQueryConditionForm With {.iBillFunctionID = 1101}))
        PAddJob("成本调价单查询 (1401)", Function() oQuery(New TSBillQueryConditionForm With {.iBillFunctionID = 1401}))
        PAddJob("付款单查询 (1501)", Function() oQuery(New TSBillQueryConditionForm With {.iBillFunctionID = 1501}))
        PAddJob("品牌销售情况表 (61205)", Function() oReport(61205))
        PAddJob("库存月报表 (61802)", Function() oReport(61802))
        PAddJob("会员积分清零 (30631)", Function() oQuery(New TSBillQueryConditionForm With {.iBillFunctionID = 30631}))
        ' 12 批量操作
        PAddJob("客户批量设置使用机构 (30700)", Function() New BatchSetSupplyDept With {.iFunctionID = 30700, .iFuncClass = 30400})
        PAddJob("会员卡积分清零", Function() New ClearCardIntegral())
        PAddJob("导入储值卡", Function() New ImportCard())
        ' 13 标签打印
        PAddJob("标签打印（货品）", Function() New TagPrint())
        ' The bill label job passes, as objDataSet2, the lines of the stock bill with the highest
        ' JID together with each line's goods fields and quantity.
        PAddJob("标签打印（单据：最近一张出入库单）", Function() New TagPrint With {.iFunctionID = 1101, .objDataSet2 = UISupportForm.objClientData.PRunSelectCmd(
            "select g.JID,g.JGoodsCode,g.JGoodsName,g.JBarCode,g.JModel,g.JUnit,g.JPointSalePrice,d.JGridQty from TStockIOGrid d join TGoods g on g.JID=d.JGoodsID " &
            "where d.JBillID=(select max(JID) from TStockIOBill)", True)})
        ' iMyVerID comes from SystemPara.iVerID, which Main sets from JVerID before the main
        ' window exists. Only goods with a bar code are sent, each with 1 in JAuxQty.
        PAddJob("条码打印机设置与打印（货品）", Function() New GodexPrintSettingForm With {.iMyVerID = SystemShare.SystemPara.iVerID,
            .oGoodsDS = UISupportForm.objClientData.PRunSelectCmd("select JGoodsName,JPointSalePrice,JBarCode,1 as JAuxQty from TGoods where JBarCode<>''", True)})
        ' 14 打印
        PAddJob("报表页面设置 (61406)", Function() New PageSetupForm With {.iReportJID = 61406})
        PAddJob("单据自定义名称 (1201)", Function() New CustomSetForm With {.iFunctionID = 1201})
        PAddJob("会计科目表打印预览 (30770)", Function()
                                              ' Document is set to the object's own oPrintDocument
                                              ' after the initializer has filled the data and
                                              ' options; the contract, sale bill and price report
                                              ' previews follow the same order.
                                              Dim o As New AccPreView With {.oPrintDS = UISupportForm.objClientData.PSelect("TAccount", " order by JAccCode"), .sAccPara = "全部", .iFunctionID = 30770}
                                              o.Document = o.oPrintDocument
                                              Return o
                                          End Function)
        PAddJob("采购合同打印预览 (1305)", Function()
                                            ' The contract fields come in label and value pairs,
                                            ' such as sClientID with sClient. The validity date is
                                            ' one year from today, and each goods line has
                                            ' quantity 1 with the buying price as both price and
                                            ' amount.
                                            Dim o As New FlowPrintPreview With {.iBillID = 1305, .sTitle = "采购合同", .sClientID = "甲方：", .sClient = ClientDataManage.ClientPara.sUnitName,
                                                .sSupplierID = "乙方：", .sSupplier = "", .sPayPeriodID = "付款期限：", .sPayPeriod = "30天", .sValidyDateID = "有效期：", .sValidyDate = Format(Today.AddYears(1), "yyyy-MM-dd"),
                                                .sContractCodeID = "合同编号：", .sContractCode = "HT0001", .sContractTypeID = "类型：", .sContractType = "购销", .sSignAddressID = "地点：", .sSignAddress = "",
                                                .sSignTimeID = "签订：", .sSignTime = Format(Today, "yyyy-MM-dd"), .sSupplierInfo = "乙方（盖章）", .sClientInfo = "甲方（盖章）",
                                                .sQtyFormat = "0", .sPriceFormat = "0.00", .sAmtFormat = "0.00", .sPercentFormat = "0.00", .sDiscRate = "0", .sTaxRate = "0", .sFreightAmt = "0",
                                                .oGoodsDT = UISupportForm.objClientData.PRunSelectCmd("select JGoodsName, 1.0 as JGridQty, JBuyPrice as JGridPrice, JBuyPrice as JGridAmt from TGoods order by JGoodsCode", True).Tables(0)}
                                            o.sArticle = {"一、甲方向乙方购买下列货物：", "二、货到验收后付款。", "", ""}
                                            o.Document = o.oPrintDocument
                                            Return o
                                        End Function)
        ' oBill is kept in a variable because two jobs build the same sale-bill preview. The
        ' print-setup job also needs the PrintPreview type to reach its page and printer settings.
        Dim oBill As Func(Of PrintPreview) = Function()
                                          Dim o As New PrintPreview With {.iBillJID = 1201, .sBillCode = "XS0001", .sBillDate = Format(Today, "yyyy-MM-dd"), .sDeptID = "总部",
                                              .sSupClientID = "零售客户", .sInputrID = ClientDataManage.ClientPara.sUserName, .sQtyFormat = "0", .sPriceFormat = "0.00", .sAmtFormat = "0.00",
                                              .VBillDataView = UISupportForm.objClientData.PRunSelectCmd("select JGoodsCode, JGoodsName, 1.0 as JGridQty, JSalePrice as JGridPrice, JSalePrice as JGridAmt from TGoods order by JGoodsCode", True).Tables(0).DefaultView}
                                          o.Document = o.oPrintDocument
                                          Return o
                                      End Function
        PAddJob("销售单打印预览 (1201)", oBill)
        ' The setup dialog runs first and modally, and the bill preview is built after it closes.
        ' Only when the setup is carried out are its page method, first and last page, and printer
        ' copied onto the preview and the bill printed at once. The preview is returned and shown
        ' either way.
        PAddJob("打印设置，打印销售单 (1201)", Function()
                                               Dim oSet As New frmPrintSetup With {.iFuncID = 1201}
                                               oSet.ShowDialog()
                                               Dim o As PrintPreview = oBill()
                                               If oSet.bIsCarryOut Then
                                                   o.iPageBoundMethod = oSet.iPageBoundMethod : o.iBeginPageNum = oSet.iBeginPageNum : o.iEndPageNum = oSet.iEndPageNum
                                                   o.oPrintDocument.PrinterSettings.PrinterName = oSet.sPrinterName
                                                   o.oPrintDocument.Print()
                                               End If
                                               ' The setup dialog is disposed only after its values
                                               ' have been copied.
                                               oSet.Dispose()
                                               Return o
                                           End Function)
        PAddJob("货品价格报表打印预览 (1704)", Function()
                                              Dim o As New PrintPreview With {.sReportTitle = "货品价格表", .sReportDaten = Format(Today, "yyyy-MM-dd"), .iReportID = 1704}
                                              Dim dt As DataTable = UISupportForm.objClientData.PRunSelectCmd("select JGoodsCode, JGoodsName, JBuyPrice, JSalePrice from TGoods order by JGoodsCode", True).Tables(0)
                                              ' Grid column 0 and row 0 hold no data, so data
                                              ' column c-1 goes to grid column c, data row r-1 to
                                              ' grid row r, and row 0 holds the headings. With 4
                                              ' columns and 10 goods the grid gets 5 columns and
                                              ' 11 rows.
                                              o.thisGrid.Cols.Count = dt.Columns.Count + 1
                                              o.thisGrid.Rows.Count = dt.Rows.Count + 1
                                              For c As Integer = 1 To dt.Columns.Count
                                                  o.thisGrid.Cols(c).Name = dt.Columns(c - 1).ColumnName
                                                  o.thisGrid.Cols(c).Width = 110
                                                  ' The four headings are picked by position and match
                                                  ' the four columns of the select above, so a change
                                                  ' to the select needs matching headings here.
                                                  o.thisGrid(0, c) = {"编码", "品名", "进价", "售价"}(c - 1)
                                                  For r As Integer = 1 To dt.Rows.Count
                                                      o.thisGrid(r, c) = dt.Rows(r - 1)(c - 1)
                                                  Next
                                              Next
                                              ' This report preview takes oReportPrintDocument,
                                              ' not the bill's oPrintDocument.
                                              o.Document = o.oReportPrintDocument
                                              Return o
                                          End Function)
        ' 15 POS
        PAddJob("POS 小票、钱箱、客显、报表 (最近一张销售单)", Function() New PosHostForm())
        ' 16 消息与邮件
        PAddJob("消息", Function()
                               ' The message window is one shared instance: it is loaded again on
                               ' every open, and that same instance is returned to be shown.
                               MsgExchangeForm.getMyInstance().PLoad()
                               Return MsgExchangeForm.getMyInstance()
                           End Function)
        PAddJob("群发邮件", Function() New GroupMailForm())
        ' 17 辅助类
        PAddJob("单据与明细 (MasterDetail)", AddressOf PBillMasterDetail)
        ' Names are added only after every job is registered, which keeps list indexes and oJobs
        ' indexes equal.
        For Each oJob In oJobs
            lstJobs.Items.Add(oJob.Key)
        Next
    End Sub

    ''' <summary>
    ''' Registration order is display order, and it is also the index PRunJob uses.
    ''' </summary>
    Private Sub PAddJob(ByVal sName As String, ByVal oCreate As Func(Of Form))
        oJobs.Add(New KeyValuePair(Of String, Func(Of Form))(sName, oCreate))
    End Sub

    ''' <summary>A job that hands back a value: shown modal, as its callers show it, then what it returned.</summary>
    Private Function PDialog(Of T As Form)(ByVal f As T, ByVal oResult As Func(Of T, String)) As Form
        ' The generic T lets the result function read fields of the concrete form after the modal
        ' dialog closes. Nothing is returned so PRunJob shows nothing more.
        f.ShowDialog()
        MessageBox.Show(oResult(f), f.Text)
        ' The form is disposed only after its result has been read and shown.
        f.Dispose()
        Return Nothing
    End Function

    Private Shared Function PRow(ByVal oRow As DataRow) As String
        ' A row shows as its values joined by " | ", so a row ("01", "Dept") gives "01 | Dept",
        ' and a missing row gives "Nothing".
        Return If(oRow Is Nothing, "Nothing", String.Join(" | ", oRow.ItemArray))
    End Function

    Private Sub PRunJob() Handles lstJobs.DoubleClick
        ' With no selection the index is -1 and nothing runs. The null-conditional Show skips
        ' factories that returned Nothing after their own dialog.
        If lstJobs.SelectedIndex >= 0 Then oJobs(lstJobs.SelectedIndex).Value.Invoke()?.Show()
    End Sub

    Private Sub lstJobs_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lstJobs.KeyDown
        ' Enter runs the selected job the same way as a double-click.
        If e.KeyCode = Keys.Enter Then PRunJob()
    End Sub

End Class
