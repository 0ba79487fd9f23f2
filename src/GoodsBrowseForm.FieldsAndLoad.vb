Imports ClientDataManage

''' <summary>
''' GoodsBrowseForm 的控件声明、构造、载入和调用者交换的成员。调用者在 ShowDialog 之前设 iChooseID、iDoubleClickID、
''' sRecSeleCon、iJVID（部门）、iStockID，录入单据时还有 oBillEditForm、iSuitID、bNeedTax；关闭后读 oReturnRow、bSelectedGoods。
''' </summary>
Partial Public Class GoodsBrowseForm
    Inherits UIBrowseForm

    Friend WithEvents lblBillName As System.Windows.Forms.Label
    Friend WithEvents cmuBarCode As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuBarCodePrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBarCodeExcel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportBarCode As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportDressCode As System.Windows.Forms.MenuItem
    Friend WithEvents trvGoodsClass As System.Windows.Forms.TreeView
    Friend WithEvents flgDetail As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlJMainProductsMark As System.Windows.Forms.Panel
    Friend WithEvents lblJMainProductsMark As System.Windows.Forms.Label
    Friend WithEvents pnlJClassID As System.Windows.Forms.Panel
    Friend WithEvents btnJClassID As System.Windows.Forms.Button
    Friend WithEvents lblJClassID As System.Windows.Forms.Label
    Friend WithEvents lblJModel As System.Windows.Forms.Label

    Public sRecSeleCon As String = ""       '调用者附加的条件（以 and 开头）
    Public oBillEditForm As Object          '接收所选货品的单据窗体（后期绑定，按其 name 选择写入方式）
    Public oGoodsEditForm As Object         '双击编辑货品时打开的编辑窗体（iDoubleClickID 0）
    Public iSuitID As Integer               '套装/成品：交给 PGoodsRowToRow，1417 单据中 1 表示写入明细
    Public bNeedTax As Boolean              '1301、1302 单据的行取默认税率
    Public bSelectDisply As Boolean         '双击后窗体保持打开
    Public bSelectedGoods As Boolean        '已有货品写入单据
    Public bService As Boolean              '服务单：双击把货品交给 oGoodsDt
    Public oGoodsDt As DataTable            '服务单的货品表
    Public oDoubleClickInsDS As DataSet, oDoubleClickInsRow As DataRow   'PUseGoodsBrowseForm 交来的数据
    Private iFuncID As Integer              '编辑权限所查的功能编号

    ''' <summary>ClientPara.iDeptGoods 的取值：1 按部门登记货品（TDeptGoods）。</summary>
    Private Enum UDeptGoods
        客户新模式 = 1
    End Enum

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 指定了仓库（iStockID）时浏览该仓库的库存列表 VGoodsStockQty，否则浏览 VGoods。列表按空的筛选条件载入，
    ''' 加上调用者的条件、用户货品限制和部门货品。
    ''' </summary>
    Private Sub GoodsBrowseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' iFuncID is set before the list is loaded, because PColByBodyCol reads TBodyCol for this
        ' function number when PShowList runs at the end of this handler.
        iFuncID = iFunctionID
        ' Only a positive iStockID picks the stock view; zero or a negative value browses VGoods.
        sVTableName = If(iStockID > 0, "VGoodsStockQty", "VGoods")
        iSeekStockID = iStockID
        ' The combo box must hold at least one item, or setting index 0 throws.
        cmbJMainProductsMark.SelectedIndex = 0
        pnlCondition.Visible = True
        ' The version number is divided by 10 and truncated, so 61 gives 6 and shows the
        ' dress-code import, while 70 gives 7 and does not.
        If Int(SystemShare.SystemPara.iVerID / 10) = 6 Then   '服装版：费用下拉中的“导入服装条码”
            tbbPExpense.Visible = True
            mnuImportDressCode.Visible = True
        End If
        ' This is cleared on each load so that a caller reading oReturnRow after closing does not
        ' get a row from an earlier showing.
        oReturnRow = Nothing
        ' sRecSeleCon is appended as raw text, so it must start with " and" or be empty.
        sVSelectCondition = PSeekCondition("JGoodsCode", "JGoodsName") & sRecSeleCon
        If ClientPara.bLimitGoods = True Then
            sVSelectCondition = sVSelectCondition & " and JID in (select JGoodsID from tusergoods where juserid=" & ClientPara.iUserID & ") "
        End If
        If ClientPara.iDeptGoods = UDeptGoods.客户新模式 Then
            ' Goods with JShareUse=0 are shown to every department. Other goods are shown only
            ' when TDeptGoods links them to the department in iJVID.
            sVSelectCondition = sVSelectCondition & "  and (JShareUse=0 or JID in( select JGoodsID from TDeptGoods  where JDeptID =" & Me.iJVID & "))"
        End If
        ' "JIsSelected=0" adds a selection column whose value is 0 on every row. The order by is
        ' appended after all conditions, so none of them may carry its own ordering.
        listDataset = objClientData.PSelectByFields(sVTableName, " JIsSelected=0,* ", sVSelectCondition & " order by JGoodsCode", True)
        PShowList()
    End Sub

    ''' <summary>查询所得的 listDataset 绑定到列表，按 TBodyCol 设列，显示记录数。</summary>
    Private Sub PShowList()
        If Not listDataset Is Nothing Then
            ' The view has no filter or sort and holds the current rows. It supplies the record
            ' count and is the view used for row lookups.
            Me.oGoodsBrowDataView = New DataView(listDataset.Tables(0), Nothing, Nothing, DataViewRowState.CurrentRows)
            ' The binding uses sVTableName as the data member, so the query result's table must
            ' carry that name.
            Me.flgGoodsBrowse.SetDataBinding(listDataset, sVTableName)
            PColByBodyCol()
            Me.lblTotal.Text = "共 " & Me.oGoodsBrowDataView.Count & " 条记录"
        End If
    End Sub

    ''' <summary>
    ''' 列表的列：TBodyCol 中本功能 JIsPrint=1 的行给出显示的列、标题和宽度（没有设置时显示全部列），JID 隐藏；
    ''' 只有勾选列 JIsSelected 可编辑。自定义标题（TCustomFieldsName）最后覆盖。
    ''' </summary>
    Private Sub PColByBodyCol()
        Dim oBodyDS As DataSet = objClientData.PSelectByFields("TBodyCol", "JFieldName,JSystemName,JColumnWidth", " where JIsPrint=1 and JFunctionID=" & iFuncID, True)
        ' When TBodyCol has no rows for this function, bBody is False and every column keeps its
        ' default visibility.
        Dim bBody As Boolean = Not oBodyDS Is Nothing AndAlso oBodyDS.Tables(0).Rows.Count > 0
        Dim oRows() As DataRow
        For Each oCol As C1.Win.C1FlexGrid.Column In flgGoodsBrowse.Cols
            ' Unnamed columns, such as the fixed row-header column, are left untouched.
            If oCol.Name = "" Then Continue For
            oCol.AllowEditing = (oCol.Name = "JIsSelected")
            If oCol.Name = "JIsSelected" Then
                oCol.Caption = "选择"
            ElseIf oCol.Name = "JID" Then
                oCol.Visible = False
            ElseIf bBody Then
                oRows = oBodyDS.Tables(0).Select("JFieldName = '" & oCol.Name & "'")
                oCol.Visible = oRows.Length > 0
                If oRows.Length > 0 Then
                    oCol.Caption = oRows(0)("JSystemName")
                    oCol.Width = oRows(0)("JColumnWidth")
                End If
            End If
            ' Decimal columns get the price format whether or not they are visible.
            If oCol.DataType Is GetType(Decimal) Then oCol.Format = ClientPara.sPriceDecBit
        Next
        ' This runs last so that custom titles override the TBodyCol captions.
        PTitleName()
    End Sub

    ''' <summary>列表当前行对应的数据行：按当前行 sColID 列的值在 myDataView 的表中查找；没有当前行时为 Nothing。</summary>
    Private Function PGetdoubleflgRow(ByVal myDataView As DataView, ByVal sColID As String) As DataRow
        ' A current row below Rows.Fixed means the cursor is on a header or there is no row, so
        ' there is nothing to look up.
        If myDataView.Count = 0 Or flgGoodsBrowse.Row < flgGoodsBrowse.Rows.Fixed Then Return Nothing
        Dim oValue As Object = flgGoodsBrowse.Item(flgGoodsBrowse.Row, sColID)
        Dim dr() As DataRow
        If myDataView.Table.Columns(sColID).DataType Is GetType(String) Then
            ' Single quotes in string values are doubled for the Select filter, so O'Neil becomes
            ' 'O''Neil'.
            dr = myDataView.Table.Select(sColID & " = '" & Replace(oValue, "'", "''") & "'")
        Else
            ' Non-string values are inserted into the filter unquoted.
            dr = myDataView.Table.Select(sColID & " = " & oValue)
        End If
        If dr.Length > 0 Then Return dr(0)
        Return Nothing
    End Function

    ''' <summary>
    ''' 部门货品模式下，登记了部门（TDeptGoods）的货品只能由这些部门编辑：当前部门不在其中时返回 False，
    ''' sDeptID 给出登记部门的名称。没有登记部门的货品都可编辑。
    ''' </summary>
    Private Function PGetEditDeptID(ByRef sDeptID As String) As Boolean
        Dim oDeptDS As DataSet = objClientData.PRunSelectCmd("select a.JDeptID,b.JClassName from TDeptGoods a left outer join TDepartment b on b.JID=a.JDeptID where a.JGoodsID=" & iMOdifyID, True)
        ' If no department is registered for the goods in iMOdifyID, editing is allowed.
        If oDeptDS Is Nothing OrElse oDeptDS.Tables(0).Rows.Count = 0 Then Return True
        ' Editing is allowed when the user's department ClientPara.iDeptID is one of the
        ' registered departments.
        If oDeptDS.Tables(0).Select("JDeptID = " & ClientPara.iDeptID).Length > 0 Then Return True
        ' Names are joined with commas, and a missing department name becomes an empty entry. For
        ' example, departments "A" and one with no name give "A,".
        sDeptID = String.Join(",", oDeptDS.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r("JClassName") & ""))
        Return False
    End Function

End Class
