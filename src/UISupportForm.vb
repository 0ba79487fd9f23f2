' Declares the shared state for a base form that inherits ImeForm and that other forms build on:
' data sets and rows, record IDs, value-passing strings, helper-form references and a full set of
' toolbar buttons. The constructor calls InitializeComponent once the ImeForm base has been built.
' Dispose releases the components container before handing off to ImeForm. objClientData and
' iInstanceID are Shared, so every instance of this class and of its derived forms reads and
' writes the same values. All other fields belong to one form instance.
Imports System.Data
Imports SystemShare           '//系统大部分共用宣告位置
Imports ClientDataManage      '//公用类库位置

Partial Public Class UISupportForm
    Inherits ImeForm


#Region "核心代码"
    ' 区别要加的子窗体然后查找最大的
    Protected Shared iInstanceID(32) As Integer    '3 建立起从子窗体到UISupportForm 起始编号的互动（保证内部子窗体做多是这么多个）

    ''' <summary>
    ''' The field initializers below run after MyBase.New() and before InitializeComponent, so
    ''' sAmtFormating and the New'd helper objects and buttons already exist when designer setup
    ''' runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '该调用是Windows Form设计器所必需的。
        InitializeComponent()

    End Sub

    'Form 重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, so the components container is
        ' released there and never from a finalizer pass.
        If disposing Then
            ' components stays Nothing when the designer added no components, and this check
            ' avoids a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call comes last, so ImeForm releases its own resources only after this class
        ' has finished its cleanup.
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 设计器所必需的
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Protected Friend lets both derived forms and other code in the same assembly set tooltips
    ''' through this one ToolTip instance.
    ''' </summary>
    Protected Friend WithEvents tipUISupport As System.Windows.Forms.ToolTip

#End Region

#Region "全客户端的共用宣告位置"
    '<CLSCompliant(False)>共用类定义引用申明
    '定义共用类
    '2010-11-02 修改ObjectClientData类名为ClientData 记得改动其中声明类的地方
    '全系统共用类类名定义
    <CLSCompliant(False)> _
    Public Shared objClientData As ClientData    '客户化参数类
    ''' <summary>
    ''' Unlike the Shared objClientData, these three are created with New for each form, so every
    ''' open form has its own ClientLogic, MsgShow and SystemLogic.
    ''' </summary>
    Public objClientLogic As New ClientLogic    '业务层
    Protected objMsg As New MsgShow    '类业务层
    Protected objSystemLogic As New SystemLogic    '系统层

    '<CLSCompliant(False)>共用类定义引用申明
    '定义共用类
    '2010-11-02 修改ObjectClientData类名为ClientData 记得改动其中声明类的地方
    '全系统共用类类名定义
    <CLSCompliant(False)> _
    Protected ClientPara As ClientPara    '客户端全局静态类---用于不同的客户端
    ''' <summary>
    ''' oSystempara and oIDName start as Nothing; derived code must assign them before it uses them.
    ''' </summary>
    Protected oSystempara As SystemPara    '作为页面参数
    Protected oIDName As IDName

    '数据表名定义
    Public objDataSet As DataSet
    Public objDataSet2 As DataSet    '表体
    Public listDataset As DataSet    '导出数据表
    Public ProdCodeDS As DataSet
    Public GridAuxDS As DataSet
    ''' <summary>
    ''' Holds a client ID for temporary use inside the form.
    ''' </summary>
    Protected iTmpClientID As Integer
    '行名定义
    Public objRow As DataRow
    Public listRow As DataRow
    Public oReturnRow As DataRow
    Protected oRecRow As DataRow    '接收数据
    ''' <summary>
    ''' An array of rows, so a find can return several matches at once; it is Nothing until a search
    ''' assigns it.
    ''' </summary>
    Public oFindFormRow As DataRow()    '主要查找窗体的时候

    Public bUsePromoSale As Boolean    '促销价格

    '设置注释名定义
    Public iDoubleClickID As Integer = 0    '行列双击的ID
    ''' <summary>
    ''' These IDs default to 0 because Integer fields need no initializer; code reading them cannot
    ''' tell "unset" from a real ID of 0.
    ''' </summary>
    Public iOperationID As Integer    '操作员id
    Public iFunctionID As Integer
    Public iJVID As Integer
    Public iMOdifyID As Integer
    Public iDeleID As Integer
    Public iUseTypeID As Integer    '用途
    Public isupclienttype As Integer

    '定义接受文本框控件对象的变量
    Protected iRecDeptID As Integer    '记录部门id.内部使用
    Protected iRecStockID As Integer    '记录仓库id.内部使用
    Protected iRecSupCliID As Integer    '记录供应商客户id.内部使用
    Protected iRecClassID As Integer    '记录商品类id.内部使用
    Protected iRecAreaID As Integer    '记录地区ID
    Protected iRecStockOverZeroID As Integer    '保留库存大于0的仓库ID当时
    Protected iDeptType As Integer    '记录部门类型

    ''' <summary>
    ''' Both start as Nothing rather than any text, so a comparison on them has to allow for Nothing
    ''' before the first change is recorded.
    ''' </summary>
    Protected sIdxTxChange As String = Nothing    '部门
    Protected sIdpTxChange As String = Nothing    '商品

    '作为值传递的定义
    Public sVSelectCondition As String    '选择的条件
    Public sVTableName As String    '更改主表名
    Public sVTableName2 As String    '更改副表明

    '金额格式化定义
    Protected sTlbArray() As String
    ''' <summary>
    ''' The value is copied once when the instance is created, so a later change to sAmtDecbit does
    ''' not reach a form that is already open.
    ''' </summary>
    Public sAmtFormating As String = ClientPara.sAmtDecbit

    '标记快捷键自动保存
    Public bPressQuickKey As Boolean

    '定义是否需要校验
    Public bChkBill As Boolean

    Protected bFisrtEnter As Boolean

    '2008-07-17

    Protected btnColor As New System.Windows.Forms.Button    '颜色按钮
    ''' <summary>
    ''' These buttons and cmbJunit are created for each instance as field initializers. They are not
    ''' declared WithEvents, so their handlers must be attached with AddHandler rather than Handles.
    ''' </summary>
    Protected btnAdd As New System.Windows.Forms.Button    '添加按钮
    Protected btnJSecondept As New System.Windows.Forms.Button    '班组按钮
    Protected btnJUnit As New System.Windows.Forms.Button    '单位按钮
    Protected cmbJunit As New System.Windows.Forms.ComboBox

    '2007-7-6 添加 ToolBar 窗体通用类
    Protected oBillQueryConditionForm As TSBillQueryConditionForm    '票据条件选择
    ''' <summary>
    ''' Each helper form reference starts as Nothing and is assigned only when derived code opens
    ''' that form.
    ''' </summary>
    Protected oChooseForm As ChooseForm    '作为窗体
    Protected oGridChooseForm As DBGridForm    '多窗体
    Protected oDBGridForm As DBGridForm    '作为窗体
    Protected oSupClientBrowseForm As SupClientBrowseForm    '供应商和客户浏览窗体
    Protected oBasicDataSeekForm As BasicDataSeekForm    '基础数据查找窗体
    Protected oBasicDataListForm As BasicDataListForm    '基础数据列表窗体
    Protected oPrint As Print    '打印设置表

    '2008-05-19
    Protected sFieldStr As String
    Protected sOrderStr As String

    '2009-11-04
    Protected WithEvents tbbPBarCode As System.Windows.Forms.ToolBarButton
    '2009-12-16
    Protected WithEvents tbbPAdj As System.Windows.Forms.ToolBarButton

    ''' <summary>
    ''' Private, so derived forms cannot reach this view and data set directly; only code in
    ''' UISupportForm can fill them during a refresh.
    ''' </summary>
    Private oNewGridDV As DataView    ' 新增的DataView用于刷新的时候填充
    Private oNewDataSet As DataSet    '新增的用于填充DataSet

    'add 20090110 主要用于重新定义打印的内容，只有当写了值，下面的程序才能运行
    Protected sOtherPrintTxt(30) As String
#End Region


#Region "20091227 工具栏上面控件增加，由于工具栏继续使用过时的myToolbar，故生成一副新的"
    '7.窗体工具栏
    'UISupportForm 工具栏控件
    Protected WithEvents tbbPDeleteLine As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Because these are WithEvents, assigning a new ToolBarButton to a field moves any
    ''' Handles-clause handler over to the new button automatically.
    ''' </summary>
    Protected WithEvents tbbPSave As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPClear As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPSeparator1 As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPPrint As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPPreview As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPSet As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPSparator2 As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPSeleStock As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPExpense As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPBalance As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPSurplus As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPShortage As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPSeleBill As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPSeparator3 As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPCalculator As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPHelp As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPExit As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPAdding As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPModify As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPDelete As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPCancel As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPExcel As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPBill As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPSeek As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPAutoGen As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbEmail As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPChkBill As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPSeparator4 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Protected Friend, like tlbUISupport, so code in the same assembly can also swap the toolbar
    ''' images.
    ''' </summary>
    Protected Friend WithEvents imgSupport As System.Windows.Forms.ImageList
    Protected WithEvents tbbPSeleAll As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbPUnChkBill As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Public, unlike the other buttons, so code outside the form hierarchy can reach the product
    ''' button directly.
    ''' </summary>
    Public WithEvents tbbPProduct As System.Windows.Forms.ToolBarButton
    '2010-08-26添加 基类工具栏
    Protected Friend WithEvents tlbUISupport As System.Windows.Forms.ToolBar
    '2010-09-19添加
    Protected WithEvents tbbPQuickKeyExplain As System.Windows.Forms.ToolBarButton    ' 快捷键说明 tbbPQuickKeyExplain
    ''' <summary>
    ''' The sign and unsign buttons come as a pair, as do tbbPChkBill and tbbPUnChkBill; derived
    ''' forms decide which one of each pair is enabled.
    ''' </summary>
    Protected WithEvents tbbPSignBill As System.Windows.Forms.ToolBarButton    ' 签核按钮 tbbPSignBill
    Protected WithEvents tbbPUnSignBill As System.Windows.Forms.ToolBarButton    '反签
    ''' <summary>
    ''' Four record-navigation buttons that move to the first, previous, next and last record.
    ''' </summary>
    Protected WithEvents tbbPFirst As System.Windows.Forms.ToolBarButton    '首位
    Protected WithEvents tbbPPrevious As System.Windows.Forms.ToolBarButton    '前翻
    Protected WithEvents tbbPNext As System.Windows.Forms.ToolBarButton    '后翻
    Protected WithEvents tbbPLast As System.Windows.Forms.ToolBarButton    '尾位
    Protected WithEvents tbbPCopy As System.Windows.Forms.ToolBarButton    '复制
    Protected WithEvents tbbPUnCheckBill As System.Windows.Forms.ToolBarButton

#End Region

End Class
