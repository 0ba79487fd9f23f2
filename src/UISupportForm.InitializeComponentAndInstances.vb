Imports SystemShare

Partial Public Class UISupportForm
    Inherits ImeForm '窗体支持，用于弹出窗体的检查

    '数据模块接口
    '信息显示模块接口
    '客户端配置参数

    '窗体相应的功能编号，常量，不能修改
    '窗体对应的主表名，常量，不能修改

    '窗体实例标识

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '窗体组件初始化、界面处理与事件处理、数据有效性检查
    '注：除UISupportForm外，所有UI窗体均为本窗体派生
    ' Required by the Windows Form Designer

    '注意：以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UISupportForm))
        Me.tipUISupport = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlbUISupport = New System.Windows.Forms.ToolBar
        Me.tbbPDeleteLine = New System.Windows.Forms.ToolBarButton
        Me.tbbPAdding = New System.Windows.Forms.ToolBarButton
        Me.tbbPModify = New System.Windows.Forms.ToolBarButton
        Me.tbbPCopy = New System.Windows.Forms.ToolBarButton
        Me.tbbPAdj = New System.Windows.Forms.ToolBarButton
        Me.tbbPSave = New System.Windows.Forms.ToolBarButton
        Me.tbbPDelete = New System.Windows.Forms.ToolBarButton
        Me.tbbPClear = New System.Windows.Forms.ToolBarButton
        Me.tbbPChkBill = New System.Windows.Forms.ToolBarButton
        Me.tbbPUnChkBill = New System.Windows.Forms.ToolBarButton
        Me.tbbPSignBill = New System.Windows.Forms.ToolBarButton
        Me.tbbPUnSignBill = New System.Windows.Forms.ToolBarButton
        Me.tbbPCancel = New System.Windows.Forms.ToolBarButton
        Me.tbbPAutoGen = New System.Windows.Forms.ToolBarButton
        Me.tbbPSeparator1 = New System.Windows.Forms.ToolBarButton
        Me.tbbPPrint = New System.Windows.Forms.ToolBarButton
        Me.tbbPPreview = New System.Windows.Forms.ToolBarButton
        Me.tbbPSet = New System.Windows.Forms.ToolBarButton
        Me.tbbPExcel = New System.Windows.Forms.ToolBarButton
        Me.tbbPSparator2 = New System.Windows.Forms.ToolBarButton
        Me.tbbPSeleStock = New System.Windows.Forms.ToolBarButton
        Me.tbbPExpense = New System.Windows.Forms.ToolBarButton
        Me.tbbPBarCode = New System.Windows.Forms.ToolBarButton
        Me.tbbPProduct = New System.Windows.Forms.ToolBarButton
        Me.tbbPBalance = New System.Windows.Forms.ToolBarButton
        Me.tbbPSurplus = New System.Windows.Forms.ToolBarButton
        Me.tbbPShortage = New System.Windows.Forms.ToolBarButton
        Me.tbbPSeparator3 = New System.Windows.Forms.ToolBarButton
        Me.tbbPSeleBill = New System.Windows.Forms.ToolBarButton
        Me.tbbPBill = New System.Windows.Forms.ToolBarButton
        Me.tbbPUnCheckBill = New System.Windows.Forms.ToolBarButton
        Me.tbbPSeek = New System.Windows.Forms.ToolBarButton
        Me.tbbEmail = New System.Windows.Forms.ToolBarButton
        Me.tbbPSeleAll = New System.Windows.Forms.ToolBarButton
        Me.tbbPSeparator4 = New System.Windows.Forms.ToolBarButton
        Me.tbbPFirst = New System.Windows.Forms.ToolBarButton
        Me.tbbPPrevious = New System.Windows.Forms.ToolBarButton
        Me.tbbPNext = New System.Windows.Forms.ToolBarButton
        Me.tbbPLast = New System.Windows.Forms.ToolBarButton
        Me.tbbPCalculator = New System.Windows.Forms.ToolBarButton
        Me.tbbPHelp = New System.Windows.Forms.ToolBarButton
        Me.tbbPQuickKeyExplain = New System.Windows.Forms.ToolBarButton
        Me.tbbPExit = New System.Windows.Forms.ToolBarButton
        Me.imgSupport = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'tipUISupport
        '
        Me.tipUISupport.AutoPopDelay = 10000
        Me.tipUISupport.InitialDelay = 100
        Me.tipUISupport.ReshowDelay = 100
        Me.tipUISupport.ShowAlways = True
        '
        'tlbUISupport
        '
        Me.tlbUISupport.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tlbUISupport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlbUISupport.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbPDeleteLine, Me.tbbPAdding, Me.tbbPModify, Me.tbbPCopy, Me.tbbPAdj, Me.tbbPSave, Me.tbbPDelete, Me.tbbPClear, Me.tbbPChkBill, Me.tbbPUnChkBill, Me.tbbPSignBill, Me.tbbPUnSignBill, Me.tbbPCancel, Me.tbbPAutoGen, Me.tbbPSeparator1, Me.tbbPPrint, Me.tbbPPreview, Me.tbbPSet, Me.tbbPExcel, Me.tbbPSparator2, Me.tbbPSeleStock, Me.tbbPExpense, Me.tbbPBarCode, Me.tbbPProduct, Me.tbbPBalance, Me.tbbPSurplus, Me.tbbPShortage, Me.tbbPSeparator3, Me.tbbPSeleBill, Me.tbbPBill, Me.tbbPUnCheckBill, Me.tbbPSeek, Me.tbbEmail, Me.tbbPSeleAll, Me.tbbPSeparator4, Me.tbbPFirst, Me.tbbPPrevious, Me.tbbPNext, Me.tbbPLast, Me.tbbPCalculator, Me.tbbPHelp, Me.tbbPQuickKeyExplain, Me.tbbPExit})
        Me.tlbUISupport.Divider = False
        Me.tlbUISupport.DropDownArrows = True
        Me.tlbUISupport.ImageList = Me.imgSupport
        Me.tlbUISupport.Location = New System.Drawing.Point(0, 0)
        Me.tlbUISupport.Name = "tlbUISupport"
        Me.tlbUISupport.ShowToolTips = True
        Me.tlbUISupport.Size = New System.Drawing.Size(981, 48)
        Me.tlbUISupport.TabIndex = 2
        Me.tlbUISupport.Wrappable = False
        '
        'tbbPDeleteLine
        '
        Me.tbbPDeleteLine.ImageIndex = 0
        Me.tbbPDeleteLine.Name = "tbbPDeleteLine"
        Me.tbbPDeleteLine.Tag = "PDeleteLine"
        Me.tbbPDeleteLine.Text = "删行"
        Me.tbbPDeleteLine.ToolTipText = "Ctrl+G"
        '
        'tbbPAdding
        '
        Me.tbbPAdding.ImageIndex = 1
        Me.tbbPAdding.Name = "tbbPAdding"
        Me.tbbPAdding.Tag = "PAdding"
        Me.tbbPAdding.Text = "新增"
        Me.tbbPAdding.ToolTipText = "Ctrl+A"
        '
        'tbbPModify
        '
        Me.tbbPModify.ImageIndex = 2
        Me.tbbPModify.Name = "tbbPModify"
        Me.tbbPModify.Tag = "PModify"
        Me.tbbPModify.Text = "修改"
        Me.tbbPModify.ToolTipText = "Ctrl+M"
        '
        'tbbPCopy
        '
        Me.tbbPCopy.ImageIndex = 34
        Me.tbbPCopy.Name = "tbbPCopy"
        Me.tbbPCopy.Tag = "PCopy"
        Me.tbbPCopy.Text = "复制"
        Me.tbbPCopy.ToolTipText = "复制  Ctrl+C"
        Me.tbbPCopy.Visible = False
        '
        'tbbPAdj
        '
        Me.tbbPAdj.ImageIndex = 36
        Me.tbbPAdj.Name = "tbbPAdj"
        Me.tbbPAdj.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.tbbPAdj.Tag = "PAdj"
        Me.tbbPAdj.Text = "附件"
        Me.tbbPAdj.Visible = False
        '
        'tbbPSave
        '
        Me.tbbPSave.ImageIndex = 3
        Me.tbbPSave.Name = "tbbPSave"
        Me.tbbPSave.Tag = "PSave"
        Me.tbbPSave.Text = "保存"
        Me.tbbPSave.ToolTipText = "Ctrl+S"
        '
        'tbbPDelete
        '
        Me.tbbPDelete.ImageIndex = 4
        Me.tbbPDelete.Name = "tbbPDelete"
        Me.tbbPDelete.Tag = "PDelete"
        Me.tbbPDelete.Text = "删除"
        Me.tbbPDelete.ToolTipText = "Ctrl+D"
        '
        'tbbPClear
        '
        Me.tbbPClear.ImageIndex = 5
        Me.tbbPClear.Name = "tbbPClear"
        Me.tbbPClear.Tag = "PClear"
        Me.tbbPClear.Text = "清空"
        Me.tbbPClear.ToolTipText = "Ctrl+N"
        '
        'tbbPChkBill
        '
        Me.tbbPChkBill.ImageIndex = 6
        Me.tbbPChkBill.Name = "tbbPChkBill"
        Me.tbbPChkBill.Tag = "PChkBill"
        Me.tbbPChkBill.Text = "审核"
        Me.tbbPChkBill.ToolTipText = "Ctrl+H"
        '
        'tbbPUnChkBill
        '
        Me.tbbPUnChkBill.ImageIndex = 27
        Me.tbbPUnChkBill.Name = "tbbPUnChkBill"
        Me.tbbPUnChkBill.Tag = "PUnChkBill"
        Me.tbbPUnChkBill.Text = "反审核"
        Me.tbbPUnChkBill.ToolTipText = "反审核"
        Me.tbbPUnChkBill.Visible = False
        '
        'tbbPSignBill
        '
        Me.tbbPSignBill.ImageIndex = 32
        Me.tbbPSignBill.Name = "tbbPSignBill"
        Me.tbbPSignBill.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.tbbPSignBill.Tag = "PSignBill"
        Me.tbbPSignBill.Text = "签字"
        Me.tbbPSignBill.ToolTipText = "签字"
        Me.tbbPSignBill.Visible = False
        '
        'tbbPUnSignBill
        '
        Me.tbbPUnSignBill.ImageIndex = 33
        Me.tbbPUnSignBill.Name = "tbbPUnSignBill"
        Me.tbbPUnSignBill.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.tbbPUnSignBill.Tag = "PUnSignBill"
        Me.tbbPUnSignBill.Text = "取消"
        Me.tbbPUnSignBill.ToolTipText = "取消签字"
        Me.tbbPUnSignBill.Visible = False
        '
        'tbbPCancel
        '
        Me.tbbPCancel.ImageIndex = 7
        Me.tbbPCancel.Name = "tbbPCancel"
        Me.tbbPCancel.Tag = "PCancel"
        Me.tbbPCancel.Text = "作废"
        Me.tbbPCancel.ToolTipText = "Ctrl+N"
        '
        'tbbPAutoGen
        '
        Me.tbbPAutoGen.ImageIndex = 8
        Me.tbbPAutoGen.Name = "tbbPAutoGen"
        Me.tbbPAutoGen.Tag = "PAutoGen"
        Me.tbbPAutoGen.Text = "运算"
        Me.tbbPAutoGen.ToolTipText = "Ctrl+B"
        '
        'tbbPSeparator1
        '
        Me.tbbPSeparator1.Name = "tbbPSeparator1"
        Me.tbbPSeparator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbPPrint
        '
        Me.tbbPPrint.ImageIndex = 9
        Me.tbbPPrint.Name = "tbbPPrint"
        Me.tbbPPrint.Tag = "PPrint"
        Me.tbbPPrint.Text = "打印"
        Me.tbbPPrint.ToolTipText = "Ctrl+P"
        '
        'tbbPPreview
        '
        Me.tbbPPreview.ImageIndex = 10
        Me.tbbPPreview.Name = "tbbPPreview"
        Me.tbbPPreview.Tag = "PPreview"
        Me.tbbPPreview.Text = "预览"
        Me.tbbPPreview.ToolTipText = "Ctrl+W"
        '
        'tbbPSet
        '
        Me.tbbPSet.ImageIndex = 11
        Me.tbbPSet.Name = "tbbPSet"
        Me.tbbPSet.Tag = "PSet"
        Me.tbbPSet.Text = "设置"
        Me.tbbPSet.ToolTipText = "打印参数设置(Ctrl+R)"
        '
        'tbbPExcel
        '
        Me.tbbPExcel.ImageIndex = 12
        Me.tbbPExcel.Name = "tbbPExcel"
        Me.tbbPExcel.Tag = "PExcel"
        Me.tbbPExcel.Text = "导出"
        Me.tbbPExcel.ToolTipText = "导出到Excel(Ctrl+O)"
        '
        'tbbPSparator2
        '
        Me.tbbPSparator2.Name = "tbbPSparator2"
        Me.tbbPSparator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbPSeleStock
        '
        Me.tbbPSeleStock.ImageIndex = 13
        Me.tbbPSeleStock.Name = "tbbPSeleStock"
        Me.tbbPSeleStock.Tag = "PSeleStock"
        Me.tbbPSeleStock.Text = "导入"
        Me.tbbPSeleStock.ToolTipText = "导入选定库账面数(Ctrl+I)"
        '
        'tbbPExpense
        '
        Me.tbbPExpense.ImageIndex = 14
        Me.tbbPExpense.Name = "tbbPExpense"
        Me.tbbPExpense.Tag = "PExpense"
        Me.tbbPExpense.Text = "费用"
        Me.tbbPExpense.ToolTipText = "Ctrl+E"
        Me.tbbPExpense.Visible = False
        '
        'tbbPBarCode
        '
        Me.tbbPBarCode.ImageIndex = 35
        Me.tbbPBarCode.Name = "tbbPBarCode"
        Me.tbbPBarCode.Tag = "PBarCode"
        Me.tbbPBarCode.Text = "条码"
        Me.tbbPBarCode.ToolTipText = "F9"
        Me.tbbPBarCode.Visible = False
        '
        'tbbPProduct
        '
        Me.tbbPProduct.ImageIndex = 15
        Me.tbbPProduct.Name = "tbbPProduct"
        Me.tbbPProduct.Tag = "PProduct"
        Me.tbbPProduct.Text = "序列号"
        Me.tbbPProduct.ToolTipText = "Ctrl+T"
        '
        'tbbPBalance
        '
        Me.tbbPBalance.ImageIndex = 16
        Me.tbbPBalance.Name = "tbbPBalance"
        Me.tbbPBalance.Tag = "PBalance"
        Me.tbbPBalance.Text = "余额"
        Me.tbbPBalance.ToolTipText = "Ctrl+B"
        Me.tbbPBalance.Visible = False
        '
        'tbbPSurplus
        '
        Me.tbbPSurplus.ImageIndex = 17
        Me.tbbPSurplus.Name = "tbbPSurplus"
        Me.tbbPSurplus.Tag = "PSurplus"
        Me.tbbPSurplus.Text = "盘盈"
        Me.tbbPSurplus.ToolTipText = "Ctrl+F"
        '
        'tbbPShortage
        '
        Me.tbbPShortage.ImageIndex = 18
        Me.tbbPShortage.Name = "tbbPShortage"
        Me.tbbPShortage.Tag = "PShortage"
        Me.tbbPShortage.Text = "盘亏"
        Me.tbbPShortage.ToolTipText = "Ctrl+H"
        '
        'tbbPSeparator3
        '
        Me.tbbPSeparator3.Name = "tbbPSeparator3"
        Me.tbbPSeparator3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbPSeleBill
        '
        Me.tbbPSeleBill.ImageIndex = 19
        Me.tbbPSeleBill.Name = "tbbPSeleBill"
        Me.tbbPSeleBill.Tag = "PSeleBill"
        Me.tbbPSeleBill.Text = "选单"
        Me.tbbPSeleBill.ToolTipText = "Ctrl+L"
        '
        'tbbPBill
        '
        Me.tbbPBill.ImageIndex = 20
        Me.tbbPBill.Name = "tbbPBill"
        Me.tbbPBill.Tag = "PBill"
        Me.tbbPBill.Text = "单据"
        Me.tbbPBill.ToolTipText = "Ctrl+L"
        '
        'tbbPUnCheckBill
        '
        Me.tbbPUnCheckBill.ImageIndex = 27
        Me.tbbPUnCheckBill.Name = "tbbPUnCheckBill"
        Me.tbbPUnCheckBill.Tag = "PUnCheckBill"
        Me.tbbPUnCheckBill.Text = "反核销"
        Me.tbbPUnCheckBill.Visible = False
        '
        'tbbPSeek
        '
        Me.tbbPSeek.ImageIndex = 21
        Me.tbbPSeek.Name = "tbbPSeek"
        Me.tbbPSeek.Tag = "PSeek"
        Me.tbbPSeek.Text = "查询"
        Me.tbbPSeek.ToolTipText = "Ctrl+Q"
        '
        'tbbEmail
        '
        Me.tbbEmail.ImageIndex = 22
        Me.tbbEmail.Name = "tbbEmail"
        Me.tbbEmail.Tag = "PEmail"
        Me.tbbEmail.Text = "邮件"
        '
        'tbbPSeleAll
        '
        Me.tbbPSeleAll.ImageIndex = 19
        Me.tbbPSeleAll.Name = "tbbPSeleAll"
        Me.tbbPSeleAll.Tag = "PSeleAll"
        Me.tbbPSeleAll.Text = "全选"
        Me.tbbPSeleAll.Visible = False
        '
        'tbbPSeparator4
        '
        Me.tbbPSeparator4.Name = "tbbPSeparator4"
        Me.tbbPSeparator4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbPFirst
        '
        Me.tbbPFirst.ImageIndex = 28
        Me.tbbPFirst.Name = "tbbPFirst"
        Me.tbbPFirst.Tag = "PFirst"
        Me.tbbPFirst.Text = "首张"
        Me.tbbPFirst.ToolTipText = "首张 按单据中的机构和月份查找"
        Me.tbbPFirst.Visible = False
        '
        'tbbPPrevious
        '
        Me.tbbPPrevious.ImageIndex = 29
        Me.tbbPPrevious.Name = "tbbPPrevious"
        Me.tbbPPrevious.Tag = "PPrevious"
        Me.tbbPPrevious.Text = "上张"
        Me.tbbPPrevious.ToolTipText = "上张 按单据中的机构和月份查找"
        Me.tbbPPrevious.Visible = False
        '
        'tbbPNext
        '
        Me.tbbPNext.ImageIndex = 30
        Me.tbbPNext.Name = "tbbPNext"
        Me.tbbPNext.Tag = "PNext"
        Me.tbbPNext.Text = "下张"
        Me.tbbPNext.ToolTipText = "下张 按单据中的机构和月份查找"
        Me.tbbPNext.Visible = False
        '
        'tbbPLast
        '
        Me.tbbPLast.ImageIndex = 31
        Me.tbbPLast.Name = "tbbPLast"
        Me.tbbPLast.Tag = "PLast"
        Me.tbbPLast.Text = "末张"
        Me.tbbPLast.ToolTipText = "末张 按单据中的机构和月份查找"
        Me.tbbPLast.Visible = False
        '
        'tbbPCalculator
        '
        Me.tbbPCalculator.ImageIndex = 23
        Me.tbbPCalculator.Name = "tbbPCalculator"
        Me.tbbPCalculator.Tag = "PCalculator"
        Me.tbbPCalculator.Text = "计算器"
        Me.tbbPCalculator.ToolTipText = "Ctrl+U"
        '
        'tbbPHelp
        '
        Me.tbbPHelp.ImageIndex = 24
        Me.tbbPHelp.Name = "tbbPHelp"
        Me.tbbPHelp.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.tbbPHelp.Tag = "PHelp"
        Me.tbbPHelp.Text = "帮助"
        Me.tbbPHelp.ToolTipText = "F1"
        Me.tbbPHelp.Visible = False
        '
        'tbbPQuickKeyExplain
        '
        Me.tbbPQuickKeyExplain.ImageIndex = 22
        Me.tbbPQuickKeyExplain.Name = "tbbPQuickKeyExplain"
        Me.tbbPQuickKeyExplain.Tag = "PQuickKeyExplain"
        Me.tbbPQuickKeyExplain.Text = "快捷键"
        Me.tbbPQuickKeyExplain.ToolTipText = "F2"
        Me.tbbPQuickKeyExplain.Visible = False
        '
        'tbbPExit
        '
        Me.tbbPExit.ImageIndex = 25
        Me.tbbPExit.Name = "tbbPExit"
        Me.tbbPExit.Tag = "PExit"
        Me.tbbPExit.Text = "退出"
        Me.tbbPExit.ToolTipText = "Esc"
        '
        'imgSupport
        '
        Me.imgSupport.ImageStream = CType(resources.GetObject("imgSupport.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgSupport.TransparentColor = System.Drawing.Color.Transparent
        Me.imgSupport.Images.SetKeyName(0, "")
        Me.imgSupport.Images.SetKeyName(1, "new.png")
        Me.imgSupport.Images.SetKeyName(2, "Edit.png")
        Me.imgSupport.Images.SetKeyName(3, "save.png")
        Me.imgSupport.Images.SetKeyName(4, "delete.png")
        Me.imgSupport.Images.SetKeyName(5, "")
        Me.imgSupport.Images.SetKeyName(6, "")
        Me.imgSupport.Images.SetKeyName(7, "")
        Me.imgSupport.Images.SetKeyName(8, "")
        Me.imgSupport.Images.SetKeyName(9, "Print.png")
        Me.imgSupport.Images.SetKeyName(10, "Preview.png")
        Me.imgSupport.Images.SetKeyName(11, "Properties.png")
        Me.imgSupport.Images.SetKeyName(12, "export.png")
        Me.imgSupport.Images.SetKeyName(13, "import.png")
        Me.imgSupport.Images.SetKeyName(14, "")
        Me.imgSupport.Images.SetKeyName(15, "")
        Me.imgSupport.Images.SetKeyName(16, "")
        Me.imgSupport.Images.SetKeyName(17, "")
        Me.imgSupport.Images.SetKeyName(18, "")
        Me.imgSupport.Images.SetKeyName(19, "choose.png")
        Me.imgSupport.Images.SetKeyName(20, "")
        Me.imgSupport.Images.SetKeyName(21, "search.png")
        Me.imgSupport.Images.SetKeyName(22, "")
        Me.imgSupport.Images.SetKeyName(23, "calc.png")
        Me.imgSupport.Images.SetKeyName(24, "")
        Me.imgSupport.Images.SetKeyName(25, "ClosePreviewHS.png")
        Me.imgSupport.Images.SetKeyName(26, "ZoomHS.png")
        Me.imgSupport.Images.SetKeyName(27, "")
        Me.imgSupport.Images.SetKeyName(28, "DataContainer_MoveFirstHS.png")
        Me.imgSupport.Images.SetKeyName(29, "DataContainer_MovePreviousHS.png")
        Me.imgSupport.Images.SetKeyName(30, "DataContainer_MoveNextHS.png")
        Me.imgSupport.Images.SetKeyName(31, "DataContainer_MoveLastHS.png")
        Me.imgSupport.Images.SetKeyName(32, "")
        Me.imgSupport.Images.SetKeyName(33, "")
        Me.imgSupport.Images.SetKeyName(34, "")
        Me.imgSupport.Images.SetKeyName(35, "")
        Me.imgSupport.Images.SetKeyName(36, "fujian.jpg")
        '
        'UISupportForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(981, 413)
        Me.Controls.Add(Me.tlbUISupport)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "UISupportForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private Sub UISupportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If iFunctionID = 0 Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Every element is blanked in place, and the same array is returned. Passing Nothing throws.
    ''' </summary>
    Protected Function PSetStrArrayToNullStr(ByVal sMyArray() As String) As String()
        ' The loop bound is Length - 1, so an empty array skips the loop and comes back unchanged.
        For i As Integer = 0 To sMyArray.Length - 1
            sMyArray(i) = ""
        Next
        PSetStrArrayToNullStr = sMyArray
    End Function

    '使用编码在指定表中查找信息(可能需要修改)
    Protected Function PCodetoIDName(ByVal sSeleCondition As String, ByVal sVTableName As String, ByVal sVNameCol As String, ByVal sVNameID As String _
                                ) As IDName
        '检查是否选择了客户,如有,按客户查限制
        If sVTableName = "TSupClient" Or sVTableName = "VSupClient" Then
            ' The condition is appended with "and", so sSeleCondition must already hold a
            ' condition. This limits the lookup to the records linked to the current user in
            ' TUserSupClient.
            If ClientDataManage.ClientPara.bLimitSupClient Then
                sSeleCondition = sSeleCondition & " and JID in (Select JSupClientID from TUserSupClient where JUserID = " & ClientDataManage.ClientPara.iUserID & ") "
            End If
        End If
        '获取记录
        Dim dsSeleSet As DataSet = objClientData.PSelect(sVTableName, sSeleCondition, False)

        If dsSeleSet Is Nothing Then
            objMsg.PMsgIDFromXml(60001)
            PCodetoIDName = Nothing
            Exit Function
        End If

        ' A missing DataSet and an empty result both show message 60001 and return Nothing, so
        ' callers must check for Nothing before reading iID or sName.
        If dsSeleSet.Tables(0).Rows.Count = 0 Then
            objMsg.PMsgIDFromXml((60001))
            PCodetoIDName = Nothing
            Exit Function '查询不到表示没有明细
        End If

        ' When several rows match the code, the first row wins.
        PCodetoIDName = New IDName
        PCodetoIDName.sName = dsSeleSet.Tables(0).Rows(0).Item(sVNameCol)
        ' sVNameCol and sVNameID are column names in the first table of the result; a name that
        ' table does not have makes Item throw instead of returning Nothing.
        PCodetoIDName.iID = dsSeleSet.Tables(0).Rows(0).Item(sVNameID)

    End Function


    '添加实例
    '输入：myInstanceID 实例标识
    '输出：True成功False失败
    Public Shared Function GetInstance(ByVal myInstanceID As Integer) As Boolean
        ' iInstanceID is Shared, so one array records the open instances of every form deriving
        ' from UISupportForm, and PAddIntToArray's result is passed back unchanged.
        GetInstance = PAddIntToArray(myInstanceID, iInstanceID)
    End Function

    '退出实例
    '输入：myInstanceID 实例标识
    '输出：True成功False失败
    '联动问题，如果是取消，为了能够将领料单联动具体退出，所以需要执行如下代码。
    Public Shared Function DelInstance(ByVal myInstanceID As Integer) As Boolean
        ' Closing 1303 also releases one 1314 entry, so the linked window counted under 1314 is
        ' freed along with it.
        If myInstanceID = 1303 Then
            ' The result of this extra removal is discarded; DelInstance reports only whether
            ' myInstanceID itself was removed.
            SystemShare.SystemLogic.PDelIntFromArray(1314, iInstanceID)
        End If

        '为了方便查找，不在数组中排序，所以只要前面所有的用完，指向确认是全部都用完的了
        DelInstance = PDelIntFromArray(myInstanceID, iInstanceID)
    End Function
    '添加实例
    '这个函数主要解决出入库单据互相联动新增的时候不能增加多个的问题
    Public Shared Function GetInstance2(ByVal myInstanceID As Integer) As Boolean
        ' Only id 61764 is handled here; for any other id the function returns False and records
        ' nothing. At most two copies may be open: with zero or one already in iInstanceID it
        ' returns True and writes 61764 into the first free slot, where a free slot is 0.
        If myInstanceID = 61764 Then
            Dim sl = 0
            ' The whole array is scanned because entries are not kept in order, so copies of 61764
            ' can sit anywhere among other ids and zeros.
            For ik = 0 To iInstanceID.Length - 1
                If iInstanceID(ik) = 61764 Then
                    sl = sl + 1
                End If
            Next
            ' For example, {61764, 0, 5, 61764} gives sl = 2, so the result is False and nothing
            ' is written; {61764, 0, 5, 0} gives sl = 1, so the result is True and index 1 becomes
            ' 61764.
            GetInstance2 = sl < 2
            If GetInstance2 = True Then '增加
                ' If no element is 0, the loop finds no slot and writes nothing, but the function
                ' has already been set to True.
                For sk = 0 To iInstanceID.Length - 1
                    If iInstanceID(sk) = 0 Then
                        iInstanceID(sk) = 61764
                        Exit For
                    End If
                Next
            End If
        End If
    End Function
    '查找实例
    '输入：None
    '输出：实例数
    '注意：为False时，不打开功能窗体
    Public Shared Function PFindInstance() As Integer
        '为了方便查找，不在数组中排序，所以只要前面所有的用完，指向确认是全部都用完的了
        PFindInstance = PTotalIntInArray(iInstanceID)
    End Function

    ''' <summary>
    ''' This format has no grouping, so 1234.5 shows as "1234.50". DBNull is shown as "0.00".
    ''' Binding only runs this when the target type is String.
    ''' </summary>
    Private Sub PDecToStr(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)
        Dim dec1 As Decimal

        If Not cevent.DesiredType Is GetType(String) Then
            Exit Sub
        Else
            ' DBNull is swapped for 0 first because CType from DBNull.Value to Decimal throws an
            ' InvalidCastException.
            If cevent.Value Is DBNull.Value Then
                cevent.Value = 0
            End If
            dec1 = CType(cevent.Value, Decimal)
            ' The custom format rounds to two places and always shows them, so 2.346 becomes
            ' "2.35" and 7 becomes "7.00".
            cevent.Value = dec1.ToString("0.00")

        End If
    End Sub
    ''' <summary>
    ''' This format groups thousands, so 1234.5 shows as "1,234.50". DBNull shows as "0.00", and any
    ''' conversion error also falls back to "0.00" instead of throwing.
    ''' </summary>
    Private Sub PDecToStr2(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)
        Try

            If Not cevent.DesiredType Is GetType(String) Then
                Exit Sub
            Else
                If cevent.Value Is DBNull.Value Then
                    cevent.Value = 0
                End If
                ' Format applies the current culture's group and decimal separators, so in a
                ' culture using comma and point, 1234567.891 becomes "1,234,567.89".
                cevent.Value = Format(CType(cevent.Value, Decimal), "##,##0.00")

            End If

        Catch ex As Exception
            cevent.Value = "0.00"
        End Try
    End Sub
    ''' <summary>
    ''' NumberStyles.Currency accepts group separators and a currency symbol, so text that
    ''' PDecToStr2 produced parses back, for example "1,234.50" to 1234.5. Passing Nothing as the
    ''' provider uses the current culture. Empty or non-numeric text makes Decimal.Parse throw.
    ''' </summary>
    Private Sub PStrToDec(ByVal sender As Object, ByVal cevent As System.Windows.Forms.ConvertEventArgs)
        ' The value is only parsed when it is being written back to a Decimal target; values
        ' headed for any other type pass through untouched.
        If Not cevent.DesiredType Is GetType(Decimal) Then
            Exit Sub
        Else
            ' Value is turned into text before parsing, so a value that is already numeric is
            ' printed and then read back in the current culture.
            cevent.Value = Decimal.Parse(cevent.Value.ToString, Globalization.NumberStyles.Currency, Nothing)
        End If
    End Sub
End Class
