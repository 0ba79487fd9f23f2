' Prints goods label tags with FastReport, either from goods the user searches for and picks or
' from a bill's rows passed in when iFunctionID is above zero. In pick mode, btnSeek fills
' listDataset (grid flgGoods1) through the derived-table SQL in sVTableName, and the add and
' remove buttons move rows by the key JID + JMultiunitID + JAuxCode into oSelectedDS (grid
' flgGoods2), each with a print count in JPrintQty. btnPrint expands every selected row into
' JPrintQty copies and parks the unexpanded set in objTmpDS. PNewVersionFastReportPrintOrPreview
' then registers a copy of oSelectedDS as data source "TGoods", rebuilds the report parameters
' from sParameters, and restores oSelectedDS from objTmpDS in its Finally block. Loading the form
' in pick mode also writes missing hash codes into three goods tables.
Imports C1.Win.C1FlexGrid
Imports ClientDataManage
Imports SystemShare
Imports System.IO
Partial Public Class TagPrint

    ''' <summary>
    ''' 存放选中的数据集
    ''' </summary>
    ''' <remarks></remarks>
    Private oSelectedDS As DataSet

    ''' <summary>
    ''' 存放临时选中数据集
    ''' </summary>
    ''' <remarks></remarks>
    Private oTmpDS As DataSet

    
    ''' <summary>
    ''' Class filter for searches; 0 means no class filter. It is set by the class browse button and
    ''' the class code box's Leave handler, and PSeekCondition widens it to the class and its child
    ''' classes.
    ''' </summary>
    Private iSeekClassID As Integer

    
    ''' <summary>
    ''' Search text, trimmed and captured by btnSeek just before PSeekCondition reads it, as are the
    ''' name, model and barcode fields below.
    ''' </summary>
    Private sSeekCode As String

    Private sSeekName As String


    Private sSeekModel As String

   
    Private sSeekBarCode As String


    ''' <summary>
    ''' Trimmed content of the scan box txtBarCode1, used as an exact match in PGetGoodsByBarCode1.
    ''' </summary>
    Private sSeekBarCode1 As String
    
    ''' <summary>
    ''' Condition built by btnSeek: empty or starting with " Where ", with the department goods
    ''' filter appended when ClientPara.iDeptGoods is 1.
    ''' </summary>
    Private sExportCon As String
    ''' <summary>
    ''' 报表路径
    ''' </summary>
    ''' <remarks></remarks>
    Private sReportFilePath As String

#Region "窗体变量定义"
    Dim stxtChange As String
#End Region

    ''' <summary>
    ''' Report parameter names, filled by PInitsParameters and turned into one FastReport parameter
    ''' each by PInitParameter. Every name must have a Case in PSetReportParameterExpression,
    ''' because PClearParameterWithDS cuts the column name out of each parameter's expression.
    ''' </summary>
    Private sParameters() As String
    
    ''' <summary>
    ''' Holds oSelectedDS as it was before btnPrint expanded rows by print count; while it is not
    ''' Nothing, the print routine's Finally block puts it back and then sets it to Nothing.
    ''' </summary>
    Dim objTmpDS As DataSet

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Picks the label template file; the path in txtLoadPath is read only when printing or
    ''' designing.
    ''' </summary>
    Private Sub btnPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPath.Click
        If ofdPath.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtLoadPath.Text = ofdPath.FileName
        End If
    End Sub
    ''' <summary>
    ''' 设置名称
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PInitsParameters()
        ' The garment version adds sex, season, colour and size codes and names, and the garment
        ' barcode, to the shared list of parameter names.
        If SystemPara.iVerID = ED_Ver.Ver_Garment Then
            sParameters = New String() {"商品编码", "货品名称", "商品条码", "规格", "单位", "零售价", _
                                        "会员价", "批发价", "单价4", "单价5", "货品分类", _
                                        "产地", "备注", "品牌", "供应商编码", "供应商", _
                                        "拼音码", "单位积分", "性别", "季度", "颜色编号", "颜色名称", _
                                        "尺码编号", "尺码名称", "服装条码", "物料属性", "单位积分", "批准文号", "图纸号"}
        Else
            sParameters = New String() {"商品编码", "货品名称", "商品条码", "规格", "单位", "零售价", _
                                        "会员价", "批发价", "单价4", "单价5", "货品分类", _
                                        "产地", "备注", "品牌", "供应商编码", "供应商", _
                                        "拼音码", "单位积分", "物料属性", "单位积分", "批准文号", "图纸号"}
        End If
       
    End Sub
    ''' <summary>
    ''' 设置单据位置
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PSetPosionWithBill()
        ' Bill mode needs no picking, so the search and selection group boxes, count spinner and
        ' move buttons are hidden, and the remaining settings controls are placed at fixed pixel
        ' positions in a 400×200 form.
        lblGoodsCount.Visible = False
        nudGoodsCount.Visible = False
        grbSelect.Visible = False
        grbSelected.Visible = False
        btnAddAll.Visible = False
        btnAddRow.Visible = False
        btnRemove.Visible = False
        btnRemoveAll.Visible = False
        tlbUISupport.Visible = False

        Me.Size = New Size(400, 200)
        pnlSetting.Location = New Point(0, 20)
        pnlSetting.Size = New Size(561, 200)
        lblCount.Location = New Point(15, 4)

        nudCount.Location = New Point(88, 0)

        lblStyle.Location = New Point(39, 32)

        txtLoadPath.Location = New Point(87, 30)
        btnPath.Location = New Point(340, 30)

        lblTips.Location = New Point(50, 110)

        txtLoadPath.Size = New Size(260, 21)
        btnDownLoad.Location = New Point(12, 70)
        btnDesign.Location = New Point(70, 70)
        btnPrint.Location = New Point(168, 70)
        btnExit.Location = New Point(266, 70)

    End Sub
    
    ''' <summary>
    ''' Load builds the data schema before any grid is bound. It fills the price source list,
    ''' prepares sVTableName, takes an empty result for its columns, and then either switches to
    ''' bill mode and stops, or binds both grids and fills in missing hash codes.
    ''' </summary>
    Private Sub TagPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Must run before any print or design, because PInitParameter reads sParameters.
        PInitsParameters()
        ' Price source list: a fixed row with JID 0 followed by every department that
        ' TUserDeptFunc links to the current user. The selected JID is substituted for {0} in
        ' sVTableName, so department prices from TGoodsPrice replace the base retail price where
        ' they exist.
        cmbPriceType.DataSource = objClientData.PRunSelectCmd("select JID=0,JPriceName='货品资料' union all select " _
                                                                & "JID,JPriceName=JClassName from tdepartment where jid in (select jdeptid from TUserDeptFunc where " _
                                                                & "juserid=" & ClientPara.iUserID & ")", True).Tables(0)
        cmbPriceType.ValueMember = "JID"
        cmbPriceType.DisplayMember = "JPriceName"
        ' Format string for a derived table aliased TGoods. It is a union of one row per goods
        ' item (JMultiunitID 0, the goods' own barcode and prices) and one row per TMultiUnit
        ' entry (that unit's ID, barcode, unit and prices). JAuxCode and the JClassCode/JClassName
        ' columns start empty and are filled for the garment version by PSetColorSizeDS, so a row
        ' is identified by JID + JMultiunitID + JAuxCode.
        sVTableName = "(select TGoods.JID,JAuxCode='',JClassCode1='',JClassName1='',JClassCode2='',JClassName2='', TGoods.JHashCode as 货品条码内部码,颜色尺码内部码= '',TGoods.JHashCode as 多计量单位内部码," _
                       & "tgoods.JShareUse, tgoods.JPhoto, JMultiunitID=0, " _
                       & "JGoodsCode,JGoodsName,JBarCode,JModel,JUnit, " _
                       & "JPointSalePrice=ISNULL(TGoodsPrice.JPointSalePrice,TGoods.JPointSalePrice), " _
                       & "TGoods.JSale3Price,TGoods.JClassID,JClassName=TBasicSort.JClassName, " _
                       & "TGoods.JSale4Price,TGoods.JSale5Price,TGoods.JWholesalePrice, " _
                       & "JPlace,tgoods.JMemo,JBrandName=TBrand.JClassName," _
                       & "JSupClientCode=TSupClient.JSupClientCode, " _
                       & "JSupClientName=TSupClient.JSupClientName,tgoods.JPYCode,JPosIntegral,JGoodsAttribute," _
                       & "JAuthorisationCode,JDrawingNumber " _
                       & "from tgoods left outer join TBrand on TBrand.JID=tgoods.JBrandID left outer join " _
                       & "TSupClient on TSupClient.JID=tgoods.JSupClientID left outer join " _
                       & "TBasicSort on TBasicSort.JID=tgoods.JClassID " _
                       & "LEFT OUTER JOIN TGoodsPrice ON TGoodsPrice.JGoodsID=tgoods.JID AND TGoodsPrice.JDeptID={0} " _
                       & "union all " _
                       & "select TGoods.JID,JAuxCode='',JClassCode1='',JClassName1='',JClassCode2='',JClassName2='',TGoods.JHashCode as 货品条码内部码,颜色尺码内部码= '',TMultiUnit.JHashCode as 多计量单位内部码 ,tgoods.JShareUse, " _
                       & "tgoods.JPhoto ,JMultiunitID=TMultiUnit.JID, JGoodsCode,JGoodsName,TMultiUnit.JBarCode," _
                       & "JModel,TMultiUnit.JUnit, " _
                       & "TMultiUnit.JPointSalePrice,TMultiUnit.JSale3Price,TGoods.JClassID,JClassName=TBasicSort.JClassName, " _
                       & "TMultiUnit.JSale4Price,TMultiUnit.JSale5Price,TMultiUnit.JWholesalePrice, " _
                       & "JPlace,tgoods.JMemo,JBrandName=TBrand.JClassName,JSupClientCode=TSupClient.JSupClientCode, " _
                       & "JSupClientName=TSupClient.JSupClientName,tgoods.JPYCode,JPosIntegral,JGoodsAttribute," _
                       & "JAuthorisationCode,JDrawingNumber " _
                       & "from tgoods right outer join TMultiUnit on TMultiUnit.JGoodsID=tgoods.JID left outer join " _
                       & "TBrand on TBrand.JID=tgoods.JBrandID left outer join " _
                       & "TSupClient on TSupClient.JID=tgoods.JSupClientID left outer join " _
                       & "TBasicSort on TBasicSort.JID=tgoods.JClassID " _
                       & "LEFT OUTER JOIN TGoodsPrice ON TGoodsPrice.JGoodsID=tgoods.JID AND TMultiUnit.JID=TGoodsPrice.JMultiUnitID" _
                       & " AND TGoodsPrice.JDeptID={0} ) as TGoods "
        ' "top 0" returns the view's columns without rows, enough to clone a schema and bind the
        ' grids.
        listDataset = objClientData.PSelectByFields(String.Format(sVTableName, cmbPriceType.SelectedValue), " top 0  * ", "", True)
        PSetHashCode()
        ' The table name TGoods matches the data source name and the [TGoods.xxx] expressions used
        ' by the report.
        listDataset.Tables(0).TableName = "TGoods"

        ' The selected set starts as an empty copy of the list's schema plus a string JPrintQty
        ' column. btnSeek adds the same column to listDataset, so the ItemArray copies between the
        ' two tables line up column for column.
        oSelectedDS = listDataset.Clone
        oSelectedDS.Tables(0).Columns.Add("JPrintQty", Type.GetType("System.String"))
        '增加单据打印设置
        If iFunctionID > 0 Then
            ' Bill mode uses objDataSet2 as the rows to print. Its JAuxAtt columns are renamed to
            ' the JClassCode1/JClassName1/JClassCode2/JClassName2 names that the report
            ' expressions refer to.
            PSetPosionWithBill()

            oSelectedDS = objDataSet2
            oSelectedDS.Tables(0).TableName = "TGoods"
            If oSelectedDS.Tables(0).Columns.Contains("JAuxAttCode1") Then
                oSelectedDS.Tables(0).Columns("JAuxAttCode1").ColumnName = "JClassCode1"
            End If
            If oSelectedDS.Tables(0).Columns.Contains("JAuxAttName1") Then
                oSelectedDS.Tables(0).Columns("JAuxAttName1").ColumnName = "JClassName1"
            End If
            If oSelectedDS.Tables(0).Columns.Contains("JAuxAttCode2") Then
                oSelectedDS.Tables(0).Columns("JAuxAttCode2").ColumnName = "JClassCode2"
            End If
            If oSelectedDS.Tables(0).Columns.Contains("JAuxAttName2") Then
                oSelectedDS.Tables(0).Columns("JAuxAttName2").ColumnName = "JClassName2"
            End If
            ' Bill mode defaults to LabelStyle1.frx and pick mode to LabelStyle2.frx, both in the
            ' application folder.
            ofdPath.InitialDirectory = Application.StartupPath
            txtLoadPath.Text = Application.StartupPath & "\LabelStyle1.frx"
            Me.Location = New Point((Screen.PrimaryScreen.Bounds.Width - Me.Size.Width) / 2, (Screen.PrimaryScreen.Bounds.Height - Me.Size.Height) / 2)
            ' Bill mode leaves here, so the grids are not bound and the hash-code pass does not
            ' run.
            Exit Sub
        End If
        tlbUISupport.Visible = False
        Me.Location = New Point((Screen.PrimaryScreen.Bounds.Width - Me.Size.Width) / 2, (Screen.PrimaryScreen.Bounds.Height - Me.Size.Height) / 2)

        ofdPath.InitialDirectory = Application.StartupPath
        txtLoadPath.Text = Application.StartupPath & "\LabelStyle2.frx"

        ' flgGoods2 is bound to the object oSelectedDS holds now; code that replaces that object
        ' must rebind the grid, as the print routine's Finally block does.
        flgGoods1.SetDataBinding(listDataset, listDataset.Tables(0).TableName)
        flgGoods2.SetDataBinding(oSelectedDS, oSelectedDS.Tables(0).TableName)
        ' Puts the editable print count at grid column 12, before PSetFlgColName hides or moves
        ' other columns.
        flgGoods2.Cols("JPrintQty").Move(12)
        PSetFlgColName(listDataset, flgGoods1)
        PSetFlgColName(oSelectedDS, flgGoods2)
        ' Runs on every pick-mode load and writes to the database through objClientData.PUpdate.
        SetHashCode()
    End Sub
    ''' <summary>
    ''' Drops internal code columns from listDataset after each fetch (Load and btnSeek) so the list
    ''' keeps the same columns as the oSelectedDS schema cloned at load. The garment version always
    ''' drops the multi-unit code and drops the colour-size code only when ClientPara.bAutoAuxCode
    ''' is on; other versions drop only the colour-size code. This overload differs from
    ''' PSetHashCode(String, String) further down, which writes hash codes.
    ''' </summary>
    Private Sub PSetHashCode()
        '服装隐藏服装条码字段
        If SystemPara.iVerID = ED_Ver.Ver_Garment Then
            If ClientPara.bAutoAuxCode Then
                listDataset.Tables(0).Columns.Remove("颜色尺码内部码")
            End If
            listDataset.Tables(0).Columns.Remove("多计量单位内部码")
        Else
            listDataset.Tables(0).Columns.Remove("颜色尺码内部码")
        End If
    End Sub

    ''' <summary>
    ''' 设置表格名称
    ''' </summary>
    ''' <param name="oDS"></param>
    ''' <param name="flgGrid"></param>
    ''' <remarks></remarks>
    Private Sub PSetFlgColName(ByVal oDS As DataSet, ByVal flgGrid As C1FlexGrid)
        ' Column names are looked up in the grid, so the grid must already be bound to oDS. Any
        ' column without a Case here is hidden, so a new view column stays invisible until a Case
        ' is added for it.
        Dim oColumn As DataColumn
        For Each oColumn In oDS.Tables(0).Columns
            Select Case oColumn.ColumnName
                Case "JGoodsCode"
                    flgGrid.Cols(oColumn.ColumnName).Caption = "货品编码"
                    flgGrid.Cols(oColumn.ColumnName).TextAlign = TextAlignEnum.LeftCenter
                    flgGrid.Cols(oColumn.ColumnName).Width = 75
                    flgGrid.Cols(oColumn.ColumnName).AllowEditing = False
                Case "JBarCode"
                    flgGrid.Cols(oColumn.ColumnName).Caption = "条形码"
                    flgGrid.Cols(oColumn.ColumnName).TextAlign = TextAlignEnum.LeftCenter
                    flgGrid.Cols(oColumn.ColumnName).Width = 75
                    flgGrid.Cols(oColumn.ColumnName).AllowEditing = False
                Case "JAuxCode"
                    flgGrid.Cols(oColumn.ColumnName).Visible = (SystemPara.iVerID = ED_Ver.Ver_Garment)
                    flgGrid.Cols(oColumn.ColumnName).Caption = "服装条码"
                    flgGrid.Cols(oColumn.ColumnName).TextAlign = TextAlignEnum.LeftCenter
                    flgGrid.Cols(oColumn.ColumnName).Width = 75
                    ' In the garment version the garment barcode sits right after the barcode
                    ' column; other versions keep it hidden.
                    flgGrid.Cols(oColumn.ColumnName).Move(flgGrid.Cols("JBarCode").Index + 1)
                    flgGrid.Cols(oColumn.ColumnName).AllowEditing = False
                Case "JGoodsName"
                    flgGrid.Cols(oColumn.ColumnName).Caption = "货品名称"
                    flgGrid.Cols(oColumn.ColumnName).TextAlign = TextAlignEnum.LeftCenter
                    flgGrid.Cols(oColumn.ColumnName).Width = 110
                    flgGrid.Cols(oColumn.ColumnName).AllowEditing = False

                Case "JPointSalePrice"
                    flgGrid.Cols(oColumn.ColumnName).Caption = "零售价"
                    flgGrid.Cols(oColumn.ColumnName).TextAlign = TextAlignEnum.RightCenter
                    flgGrid.Cols(oColumn.ColumnName).Width = 75
                    flgGrid.Cols(oColumn.ColumnName).Format = ClientPara.sPriceDecBit
                    flgGrid.Cols(oColumn.ColumnName).AllowEditing = False


                Case "JClassName1"
                    If SystemPara.iVerID = ED_Ver.Ver_Garment Then
                        flgGrid.Cols(oColumn.ColumnName).Caption = "颜色"
                        flgGrid.Cols(oColumn.ColumnName).TextAlign = TextAlignEnum.RightCenter
                        flgGrid.Cols(oColumn.ColumnName).Width = 40
                        flgGrid.Cols(oColumn.ColumnName).Format = ClientPara.sPriceDecBit
                        flgGrid.Cols(oColumn.ColumnName).AllowEditing = False
                        ' Moves are made while looping in the dataset's column order, so positions
                        ' are taken from wherever JBarCode and JClassName1 sit at that moment.
                        ' Colour is moved into the barcode's index and size into colour's index,
                        ' pushing the earlier columns to the right.
                        flgGrid.Cols(oColumn.ColumnName).Move(flgGrid.Cols("JBarCode").Index)
                    Else
                        flgGrid.Cols(oColumn.ColumnName).Visible = False
                    End If
                Case "JClassName2"
                    If SystemPara.iVerID = ED_Ver.Ver_Garment Then
                        flgGrid.Cols(oColumn.ColumnName).Caption = "尺码"
                        flgGrid.Cols(oColumn.ColumnName).TextAlign = TextAlignEnum.RightCenter
                        flgGrid.Cols(oColumn.ColumnName).Width = 40
                        flgGrid.Cols(oColumn.ColumnName).Format = ClientPara.sPriceDecBit
                        flgGrid.Cols(oColumn.ColumnName).AllowEditing = False
                        flgGrid.Cols(oColumn.ColumnName).Move(flgGrid.Cols("JClassName1").Index)
                    Else
                        flgGrid.Cols(oColumn.ColumnName).Visible = False
                    End If
                Case "JModel"
                    flgGrid.Cols(oColumn.ColumnName).Caption = "规格"
                    flgGrid.Cols(oColumn.ColumnName).TextAlign = TextAlignEnum.LeftCenter
                    flgGrid.Cols(oColumn.ColumnName).Width = 75
                    flgGrid.Cols(oColumn.ColumnName).AllowEditing = False
                ' The print count is the only editable column. btnPrint reads it with CInt, and
                ' nudGoodsCount_ValueChanged overwrites it for all rows.
                Case "JPrintQty"
                    flgGrid.Cols(oColumn.ColumnName).Caption = "打印数"
                    flgGrid.Cols(oColumn.ColumnName).TextAlign = TextAlignEnum.LeftCenter
                    flgGrid.Cols(oColumn.ColumnName).Width = 75
                    flgGrid.Cols(oColumn.ColumnName).AllowEditing = True
                Case Else
                    flgGrid.Cols(oColumn.ColumnName).Visible = False
            End Select
        Next 'End For
    End Sub
    ''' <summary>
    ''' 设置变量名称
    ''' </summary>
    ''' <param name="oFrxReport"></param>
    ''' <remarks></remarks>
    Private Sub PInitParameter(ByVal oFrxReport As FastReport.Report)
        ' Clears every parameter saved in the template, so only the names from sParameters exist
        ' afterwards, each with an empty expression until PSetReportParameterExpression runs.
        Dim oParameter As FastReport.Data.Parameter
        Dim sParameter As String

        oFrxReport.Parameters.Clear()
        For Each sParameter In sParameters
            oParameter = New FastReport.Data.Parameter(sParameter)
            oFrxReport.Parameters.Add(oParameter)
        Next
    End Sub

    ''' <summary>
    ''' 设置列
    ''' </summary>
    ''' <param name="oFrxReport"></param>
    ''' <remarks></remarks>
    Private Sub PSetReportParameterExpression(ByVal oFrxReport As FastReport.Report)
        ' Every expression has the form "[TGoods.<column>]". PClearParameterWithDS depends on that
        ' 8-character prefix and the closing bracket to recover the column name.
        Dim oParameter As FastReport.Data.Parameter
        '设置变量的表达式
        For Each oParameter In oFrxReport.Parameters
            Select Case oParameter.Name
                Case "商品编码"
                    oParameter.Expression = "[TGoods.JGoodsCode]"
                Case "货品名称"
                    oParameter.Expression = "[TGoods.JGoodsName]"
                Case "商品条码"
                    oParameter.Expression = "[TGoods.JBarCode]"
                Case "规格"
                    oParameter.Expression = "[TGoods.JModel]"
                Case "单位"
                    oParameter.Expression = "[TGoods.JUnit]"
                Case "零售价"
                    oParameter.Expression = "[TGoods.JPointSalePrice]"
                Case "会员价"
                    oParameter.Expression = "[TGoods.JSale3Price]"
                Case "批发价"
                    oParameter.Expression = "[TGoods.JWholesalePrice]"
                Case "单价4"
                    oParameter.Expression = "[TGoods.JSale4Price]"
                Case "单价5"
                    oParameter.Expression = "[TGoods.JSale5Price]"
                Case "单价6"
                    oParameter.Expression = "[TGoods.JSale6Price]"
                Case "单价7"
                    oParameter.Expression = "[TGoods.JSale7Price]"
                Case "货品分类"
                    oParameter.Expression = "[TGoods.JClassName]"
                Case "产地"
                    oParameter.Expression = "[TGoods.JPlace]"
                Case "备注"
                    oParameter.Expression = "[TGoods.JMemo]"
                Case "品牌"
                    oParameter.Expression = "[TGoods.JBrandName]"
                Case "供应商编码"
                    oParameter.Expression = "[TGoods.JSupClientCode]"
                Case "供应商"
                    oParameter.Expression = "[TGoods.JSupClientName]"
                Case "拼音码"
                    oParameter.Expression = "[TGoods.JPYCode]"
                Case "单位积分"
                    oParameter.Expression = "[TGoods.JPosIntegral]"
                Case "性别"
                    oParameter.Expression = "[TGoods.JSex]"
                Case "季度"
                    oParameter.Expression = "[TGoods.JSeasonName]"
                Case "颜色编号"
                    oParameter.Expression = "[TGoods.JClassCode1]"
                Case "颜色名称"
                    oParameter.Expression = "[TGoods.JClassName1]"
                Case "尺码编号"
                    oParameter.Expression = "[TGoods.JClassCode2]"
                Case "尺码名称"
                    oParameter.Expression = "[TGoods.JClassName2]"
                Case "服装条码"
                    ' Bill data carries the garment barcode in JBarCode, while picked rows carry
                    ' it in JAuxCode.
                    If iFunctionID > 0 Then
                        oParameter.Expression = "[TGoods.JBarCode]"
                    Else
                        oParameter.Expression = "[TGoods.JAuxCode]"
                    End If
                Case "物料属性"
                    oParameter.Expression = "[TGoods.JGoodsAttribute]"
                Case "批准文号"
                    oParameter.Expression = "[TGoods.JAuthorisationCode]"
                Case "图纸号"
                    oParameter.Expression = "[TGoods.JDrawingNumber]"
            End Select
        Next
    End Sub
  
    ''' <summary>
    ''' iOperType 1 previews and prints with nudCount copies; any other value opens the designer.
    ''' The report always reads a copy of oSelectedDS, never the grid-bound set.
    ''' </summary>
    Private Sub PNewVersionFastReportPrintOrPreview(ByVal iOperType As Integer)
        '1为打印或预览 2为设计
        If txtLoadPath.Text <> "" Then
            ' Exit Sub inside this Try still runs the Finally block, so rows expanded by btnPrint
            ' are restored even when the file is missing.
            Try
                ' An empty path does nothing; a missing file shows message 60667.
                sReportFilePath = txtLoadPath.Text

                If Not File.Exists(sReportFilePath) Then
                    objMsg.PMsgIDFromXml(60667)
                    Exit Sub
                End If
                Dim oFrxReport As New FastReport.Report
                oFrxReport.Load(sReportFilePath)

                Dim oFrxDS As DataSet

                ' A copy is used so the JBarCode column swap below never reaches the dataset bound
                ' to flgGoods2.
                oFrxDS = oSelectedDS.Copy

                ' Rows deleted in the grid are dropped here, so they never reach the report.
                oFrxDS.AcceptChanges()

                ' JBarCode is replaced by a computed column over the renamed original, which turns
                ' an empty barcode into 0. For example, "" becomes 0 and "6901" stays "6901".
                If oFrxDS.Tables(0).Columns.Contains("JBarCode") Then
                    oFrxDS.Tables(0).Columns("JBarCode").ColumnName = "JBarCodeCopy"
                    oFrxDS.Tables(0).Columns.Add(New DataColumn("JBarCode"))
                    oFrxDS.Tables(0).Columns("JBarCode").Expression = "IIF(LEN(JBarCodeCopy)=0,0,JBarCodeCopy)"
                End If
                ' Clears any data the template kept under TGoods before the copy is registered
                ' under that name.
                If oFrxReport.GetDataSource("TGoods") IsNot Nothing Then
                    oFrxReport.GetDataSource("TGoods").Clear()
                End If

                '初始化变量
                PInitParameter(oFrxReport)
                '添加变量的表达式
                PSetReportParameterExpression(oFrxReport)

                oFrxReport.RegisterData(oFrxDS, "TGoods")
                oFrxReport.GetDataSource("TGoods").Enabled = True
                ' The template's first page must have a DataBand as its first band, or this cast
                ' fails and the error is shown in the Catch block.
                Dim oPage As FastReport.ReportPage = oFrxReport.Pages(0)
                Dim oBand As FastReport.DataBand = (oPage).Bands(0)
                oBand.DataSource = oFrxReport.GetDataSource("TGoods")

                '清理多余的数据绑定字段
                PClearParameterWithDS(oFrxReport, oFrxDS)

                ' Aliased columns get their raw names back, so report objects and parameters can
                ' reference columns such as JGoodsCode directly.
                PClearDataSourceAllreName(oFrxReport)

                oBand.Filter = "[TGoods.JGoodsCode]"
                If iOperType = 1 Then
                    ' nudCount_Leave keeps this at 1 or more.
                    oFrxReport.PrintSettings.Copies = nudCount.Value
                    Dim ofrmFastReportPreview As New FastReportPreview
                    ofrmFastReportPreview.PSetPreviewControl(oFrxReport)
                    ofrmFastReportPreview.ShowDialog()
                Else
                    oFrxReport.Design(False)
                End If

            Catch exc As Exception
                MsgBox(exc.ToString)
            Finally
                '当设置了数据，还原单据拆分的数组
                If Not objTmpDS Is Nothing AndAlso objTmpDS.Tables.Count > 0 Then
                    ' Restoring replaces the oSelectedDS object itself, so flgGoods2 is rebound
                    ' and its column layout reapplied. objTmpDS is then set to Nothing so a later
                    ' call does not restore again.
                    oSelectedDS.Clear()
                    oSelectedDS = objTmpDS.Copy
                    flgGoods2.SetDataBinding(oSelectedDS, oSelectedDS.Tables(0).TableName)
                    If oSelectedDS.Tables(0).Columns.Contains("JPrintQty") Then
                        flgGoods2.Cols("JPrintQty").Move(12)
                    End If
                    PSetFlgColName(oSelectedDS, flgGoods2)
                    objTmpDS = Nothing

                End If
            End Try
        End If
    End Sub
    ''' <summary>
    ''' 增加打印行数
    ''' </summary>
    ''' <param name="objFrxDS"></param>
    ''' <remarks></remarks>
    Private Sub PSetPrintRows(ByVal objFrxDS As DataSet)
        ' Repeats every row so each appears nudGoodsCount times. For example, 3 gives two merges,
        ' and each row appears three times. The primary key is removed first so Merge appends the
        ' copies instead of matching them against existing rows.
        If nudGoodsCount.Value > 1 Then
            objFrxDS.Tables(0).PrimaryKey = Nothing
            Dim objTemDS As DataSet
            objTemDS = objFrxDS.Copy

            For iRow As Integer = 1 To nudGoodsCount.Value - 1
                objFrxDS.Merge(objTemDS)
            Next
        End If
    End Sub
    ''' <summary>
    ''' 清理列
    ''' </summary>
    ''' <param name="oFrxReport"></param>
    ''' <remarks></remarks>
    Private Sub PClearDataSourceAllreName(ByVal oFrxReport As FastReport.Report)
        ' Resets each aliased column of the TGoods data source to its column name.
        Dim oColumns As FastReport.Data.Column
        For Each oColumns In oFrxReport.GetDataSource("TGoods").Columns
            If oColumns.IsAliased Then
                oColumns.Alias = oColumns.Name
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes every parameter whose column is missing from the report dataset, such as the
    ''' garment-only season and sex columns, which sVTableName does not produce.
    ''' </summary>
    Private Sub PClearParameterWithDS(ByVal oFrxReport As FastReport.Report, ByVal objFrxDS As DataSet)
        Dim alDeleteData As New ArrayList
        Dim oParameter As FastReport.Data.Parameter
        Dim sFiledName As String
        For Each oParameter In oFrxReport.Parameters
            ' Cuts the column name out of "[TGoods.<column>]". For example, "[TGoods.JModel]" has
            ' length 15, so Substring(8, 6) gives "JModel".
            sFiledName = oParameter.Expression.Substring(8, Len(oParameter.Expression) - 9)
            If Not objFrxDS.Tables(0).Columns.Contains(sFiledName) Then
                alDeleteData.Add(oParameter)
            End If
        Next

        ' Deletion happens after the loop because deleting while enumerating oFrxReport.Parameters
        ' would change the collection being walked.
        Dim i As Integer
        For i = 0 To alDeleteData.Count - 1
            oParameter = CType(alDeleteData.Item(i), FastReport.Data.Parameter)
            oParameter.Delete()
        Next
    End Sub


    ''' <summary>
    ''' Expansion happens only in pick mode with a template path set. Bill mode prints oSelectedDS
    ''' as it is, and the designer button never expands rows.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        '单据拆行
        If iFunctionID=0 AndAlso txtLoadPath.Text <> "" Then
            ' The copy is kept for the Finally block of the print routine, which rebuilds
            ' oSelectedDS from it after printing, even if no row qualified.
            objTmpDS = oSelectedDS.Copy
            oSelectedDS.Clear()
            If objTmpDS.Tables(0).Rows.Count > 0 Then
                Dim orow As DataRow
                Dim orowNew As DataRow
                ' Rows with an empty or null count are left out. A count of "3" gives three
                ' copies, "-2" gives two through Math.Abs, and "0" gives none. Text that CInt
                ' cannot convert raises an exception here, before any print runs.
                For Each orow In objTmpDS.Tables(0).Select("JPrintQty<>''")
                    For i As Integer = 1 To Math.Abs(CInt(orow("JPrintQty")))
                        orowNew = oSelectedDS.Tables(0).NewRow
                        ' The copy includes the original JPrintQty and all other columns.
                        orowNew.ItemArray = orow.ItemArray
                        ' IsNull is checked first so the string comparison never runs on DBNull. A
                        ' missing barcode is replaced by the goods code, so the label still has a
                        ' barcode value.
                        If orowNew.IsNull("JBarCode") OrElse orowNew("JBarCode") = "" Then
                            orowNew("JBarCode") = orowNew("JGoodsCode")
                        End If
                        oSelectedDS.Tables(0).Rows.Add(orowNew)
                    Next

                Next
            End If
        End If
        PNewVersionFastReportPrintOrPreview(1)
    End Sub
    ''' <summary>
    ''' 获取SQL账套用户名和密码连接
    ''' </summary>
    ''' <param name="sDBName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PGetSQLUserAndPw(ByVal sDBName As String) As String
        ' Builds a SQL Server connection string for database sDBName on the host in
        ' BasicClientData.sHttpAdress, using the login settings from the server file
        ' SAdminCon.xml.
        Dim objNetDS As DataSet

        '获取网络版连接，先读取SQL数据库的登录模式
        objNetDS = objClientData.PSelectFromSrvXml("SAdminCon.xml", "")

        Dim oFunc As New sysFunction

        ' When JStartNetPara2 is 0, the string uses an SQL login with the stored user and the
        ' password returned by sysFunction.PGetPassNumber; otherwise it uses Windows integrated
        ' security.
        If objNetDS.Tables(0).Rows(0)("JStartNetPara2") = 0 Then
            Return "data source=" & BasicClientData.sHttpAdress & ";initial Catalog=" _
                & sDBName & ";user id=" & objNetDS.Tables(0).Rows(0)("JLogUser") _
                & ";password=" & sysFunction.PGetPassNumber(objNetDS.Tables(0).Rows(0)("JLogPw"))
        Else
            Return "data source=" & BasicClientData.sHttpAdress & ";integrated security=SSPI;" & _
                "Initial Catalog=" & sDBName
        End If
    End Function

    Private Sub btnDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDesign.Click
        ' Design mode uses the selected rows once each, since only btnPrint expands by JPrintQty.
        PNewVersionFastReportPrintOrPreview(2)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Text below 1 or text that Convert.ToInt16 rejects becomes 1. For example, "0" becomes 1 and
    ''' "abc" becomes 1.
    ''' </summary>
    Private Sub nudCount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCount.Leave
        Try
            If Convert.ToInt16(nudCount.Text) < 1 Then
                nudCount.Text = 1
            End If
        Catch exc As Exception
            nudCount.Text = 1
        End Try
    End Sub

    ''' <summary>
    ''' Fetches each named file from the server through objClientData.PReadStreamFile and writes it
    ''' into the application folder, overwriting any existing copy because FileMode.Create
    ''' truncates. A file that returns Nothing is reported and skipped.
    ''' </summary>
    Private Sub btnDownLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownLoad.Click
        Dim iIndex As Integer
        Dim sFileNames() As String
        Dim bTmp() As Byte
        Dim oFileStream As System.IO.FileStream
        Dim fnTmp As String
        Dim txtWriter As System.IO.BinaryWriter
        Try
            sFileNames = New String() {"Chinese.frc", "LabelStyle1.fr3", "LabelStyle2.fr3", "FastReport3.dll", "Interop.FastReport.dll"}
            For iIndex = 0 To sFileNames.Length - 1
                bTmp = objClientData.PReadStreamFile(sFileNames(iIndex))
                If bTmp Is Nothing Then
                    objMsg.PMsgShowFile(sFileNames(iIndex).ToString)
                Else


                    fnTmp = Application.StartupPath & "\" & sFileNames(iIndex)

                    oFileStream = New System.IO.FileStream(fnTmp, IO.FileMode.Create)
                    Try
                        txtWriter = New System.IO.BinaryWriter(oFileStream)
                        txtWriter.Write(bTmp)

                        ' The writer is closed before the stream, and the Finally block still
                        ' closes the stream if the write throws.
                        txtWriter.Close()
                    Finally
                        oFileStream.Close()
                    End Try
                    ' FastReport3.dll is also registered silently with regsvr32. The path is
                    ' quoted so a folder name with spaces stays one argument.
                    If sFileNames(iIndex) = "FastReport3.dll" Then
                        System.Diagnostics.Process.Start("regsvr32.exe", " /s """ & fnTmp & """")
                    End If
                End If
            Next
            ' Shown even when some files were skipped. Any exception stops the loop and is shown
            ' in a message box.
            objMsg.PMsgIDFromXml(60670)

        Catch exc As Exception
            MsgBox(exc.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the class browser with child classes allowed. A returned row sets the class ID and
    ''' name, and Tab then moves focus on from the box.
    ''' </summary>
    Private Sub btnGooodsClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJClass.Click
        iOperationID = 30600
        oBasicDataListForm = New BasicDataListForm
        oBasicDataListForm.iAllowChinldClass = 1
        PUseBrowseForm(oBasicDataListForm, iOperationID, 0)
        oRecRow = oBasicDataListForm.oReturnRow
        If Not oRecRow Is Nothing Then

            iSeekClassID = oRecRow.Item("JID")
            txtJClass.Text = oRecRow.Item("JClassName")
            System.Windows.Forms.SendKeys.Send("{TAB}")
            ' Records the chosen name as the box's current text, as the GotFocus handler does.
            sIdxTxChange = Trim(txtJClass.Text)
        End If

    End Sub

    Private Sub txtGoodsClass_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJClass.GotFocus
        sIdxTxChange = Trim(txtJClass.Text)
    End Sub

    ''' <summary>
    ''' Resolves a typed class code when PChkIdxText passes. The lookup uses whatever iOperationID
    ''' holds, which the class button sets to 30600. An unknown code clears the box and returns
    ''' focus to it, and an empty box resets the class filter to 0.
    ''' </summary>
    Private Sub btnGooodsClass_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJClass.Leave

        If PChkIdxText(txtJClass.Text) Then
            sVSelectCondition = " Where JClassCode = '" & Replace(Trim(txtJClass.Text), "'", "''") & "' and JFunctionID = " & iOperationID

            oIDName = PCodetoIDName(sVSelectCondition, "TBasicsort", "JClassName", "JID")

            If oIDName.iID = 0 Then
                txtJClass.Focus()
                txtJClass.Text = ""

            Else
                txtJClass.Text = oIDName.sName
                iSeekClassID = oIDName.iID
            End If
        End If
        If txtJClass.Text = "" Then
            iSeekClassID = 0
        End If
        sIdxTxChange = ""     '用于判断相关数据是否改变过,为了兼容其它字段单独修改过的标志

    End Sub

    ''' <summary>
    ''' Runs a search into the left grid. The text boxes are cleared afterwards, but the class
    ''' filter stays in place.
    ''' </summary>
    Private Sub btnSeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeek.Click

        sSeekCode = Me.txtJGoodsCode.Text.Trim
        sSeekName = Me.txtJGoodsName.Text.Trim
        sSeekModel = Me.txtJModel.Text.Trim
        sSeekBarCode = Me.txtJBarCode.Text.Trim

        ' PSeekCondition returns either "" or a condition starting with " Where ", which decides
        ' whether the department filter is joined with " and " or opens its own WHERE.
        sExportCon = PSeekCondition("JGoodsCode", "JGoodsName")

        Dim sonTmp As String = sExportCon
        ' With department goods on, the search keeps only goods with JShareUse 0 or goods assigned
        ' to the user's department in TDeptGoods.
        If ClientPara.iDeptGoods = 1 Then
            If sExportCon.Length > 0 Then
                sExportCon = sExportCon & "  and (JShareUse=0 or JID in( select JGoodsID from TDeptGoods " _
                            & " where JDeptID =" & ClientPara.iDeptID & "))  "
            Else
                sExportCon = "  where (JShareUse=0 or JID in( select JGoodsID from TDeptGoods " _
                            & " where JDeptID =" & ClientPara.iDeptID & "))  "
            End If
        End If

        sVSelectCondition = sExportCon & " Order By JGoodsCode"
        listDataset = objClientData.PSelectByFields(String.Format(sVTableName, cmbPriceType.SelectedValue), " * ", sVSelectCondition, True)
        ' Runs straight after the fetch so the list has the same columns as the selected set.
        PSetHashCode()
        If Not listDataset Is Nothing Then
            listDataset.Tables(0).TableName = "TGoods"
            If SystemPara.iVerID = ED_Ver.Ver_Garment AndAlso listDataset.Tables(0).Rows.Count > 0 Then
                ' Builds "0,<jid>,<jid>..." over the same view and condition, e.g. "0,12,15". The
                ' leading 0 keeps the list non-empty without a leading comma. @jid is
                ' varchar(max), so a long list is kept whole.
                Dim oTmp As DataSet = objClientData.PRunSelectCmd(" declare @jid varchar(max) set @jid='0' " _
                                                                  & "select @jid=@jid + ','+ convert(varchar(5000),jid) from " & String.Format(sVTableName, cmbPriceType.SelectedValue) _
                                                                  & " " & sVSelectCondition _
                    & " select @jid ", True)
                ' Replaces the list with one row per colour/size variant of the matched goods;
                ' goods without variants keep their single row.
                listDataset = PSetColorSizeDS(oTmp.Tables(0).Rows(0)(0), listDataset)
            End If
            ' The hidden JPrintQty column keeps the list's columns aligned with oSelectedDS for
            ' the ItemArray copies made by the move buttons.
            listDataset.Tables(0).Columns.Add("JPrintQty", Type.GetType("System.String"))
            flgGoods1.SetDataBinding(listDataset, listDataset.Tables(0).TableName)
            PSetFlgColName(listDataset, flgGoods1)
            flgGoods1.Cols("JPrintQty").Visible = False
        End If
        txtJGoodsCode.Text = ""
        txtJGoodsName.Text = ""
        txtJModel.Text = ""
        txtJBarCode.Text = ""
    End Sub

    ''' <summary>
    ''' sJGoodsID is a comma list of goods IDs. The variant rows returned for them are merged with
    ''' the view rows by JID, and the result is returned. If anything throws inside the Try, the
    ''' source dataset is returned unchanged.
    ''' </summary>
    Private Function PSetColorSizeDS(ByVal sJGoodsID As String, ByVal objSoureDS As DataSet) As DataSet
        If SystemPara.iVerID = ED_Ver.Ver_Garment AndAlso objSoureDS.Tables(0).Rows.Count > 0 Then
            Dim oTmp As DataSet = Nothing
            objClientData.PSeleGoodsColorSizeAtt("( " & sJGoodsID & ") ", oTmp)

            ' A returned TGoods table is dropped, so the variant table becomes Tables(0).
            If oTmp.Tables.Contains("TGoods") Then
                oTmp.Tables.Remove("TGoods")
            End If

            If oTmp.Tables.Count > 0 AndAlso oTmp.Tables(0).Rows.Count > 0 Then
                oTmp.Tables(0).TableName = "TGoods"

                ' The aux attribute IDs are dropped, and JGoodsID is renamed to JID so variant
                ' rows can be matched to view rows.
                If oTmp.Tables(0).Columns.Contains("JAuxAttID1") Then
                    oTmp.Tables(0).Columns.Remove("JAuxAttID1")
                End If
                If oTmp.Tables(0).Columns.Contains("JAuxAttID2") Then
                    oTmp.Tables(0).Columns.Remove("JAuxAttID2")
                End If
                If oTmp.Tables(0).Columns.Contains("JGoodsID") Then
                    oTmp.Tables(0).Columns("JGoodsID").ColumnName = "JID"
                End If
                Try

                    ' Adds the view's columns to the variant table so whole view rows can be
                    ' copied into it.
                    oTmp.Merge(objSoureDS.Clone, True, MissingSchemaAction.Add)
                    Dim oResultRs() As DataRow
                    ' Each view row's colour and size fields are filled from each matching
                    ' variant, and the whole row is then copied back onto that variant. For
                    ' example, goods 12 with three variants gives three rows that share goods 12's
                    ' fields but differ in JAuxCode, colour and size. A view row with no variant
                    ' is added as it is.
                    For Each oOldRow As DataRow In objSoureDS.Tables(0).Rows
                        oResultRs = oTmp.Tables(0).Select("JID=" & oOldRow("JID"))
                        If oResultRs.Length > 0 Then
                            For Each oItem As DataRow In oResultRs
                                oOldRow("JAuxCode") = oItem("JAuxCode")
                                oOldRow("JClassCode1") = oItem("JClassCode1")
                                oOldRow("JClassName1") = oItem("JClassName1")
                                oOldRow("JClassCode2") = oItem("JClassCode2")
                                oOldRow("JClassName2") = oItem("JClassName2")
                                If oItem.Table.Columns.Contains("颜色尺码内部码") Then
                                    oOldRow("颜色尺码内部码") = oItem("颜色尺码内部码")
                                End If
                                oItem.ItemArray = oOldRow.ItemArray
                            Next
                        Else
                            Dim oNewRow As DataRow = oTmp.Tables(0).NewRow
                            oNewRow.ItemArray = oOldRow.ItemArray
                            oTmp.Tables(0).Rows.Add(oNewRow)
                        End If
                    Next

                    ' Marks the merged rows unchanged before the variant table replaces the
                    ' source.
                    oTmp.AcceptChanges()
                    objSoureDS = oTmp
                Catch exc As Exception

                End Try

            End If
        End If
        Return objSoureDS
    End Function
    ''' <summary>
    ''' Builds the search condition from the captured fields; sCode and sName are the column names
    ''' used for code and name. Each filter is appended as " and ...", and the " and " after " Where
    ''' " is cut at the end.
    ''' </summary>
    Private Function PSeekCondition(ByVal sCode As String, ByVal sName As String) As String
        sVSelectCondition = " Where "

        If sSeekCode <> "" Then
            sVSelectCondition = sVSelectCondition & " and " & sCode & " LIKE '%" & Replace(sSeekCode, "'", "''") & "%'"
        End If
        If sSeekName <> "" Then
            sVSelectCondition = sVSelectCondition & " and " & sName & " LIKE '%" & Replace(sSeekName, "'", "''") & "%'"
        End If
        If sSeekModel <> "" Then
            sVSelectCondition = sVSelectCondition & " and JModel LIKE '%" & Replace(sSeekModel, "'", "''") & "%'"
        End If
        If sSeekBarCode <> "" Then
            sVSelectCondition = sVSelectCondition & " and JBarCode LIKE '%" & Replace(sSeekBarCode, "'", "''") & "%'"
        End If
        If iSeekClassID > 0 Then
            ' Loads every class of function 30600. The text returned by PGetChildClassSqlText has
            ' its first character dropped before it fills the IN list.
            Dim objDSTmp As DataSet = objClientData.PSelectByFields("TBasicSort", "JID,JParentID", " where JFunctionID = 30600", True)
            Dim sCondition As String = PGetChildClassSqlText(objDSTmp.Tables(0), iSeekClassID)
            sVSelectCondition = sVSelectCondition & " and JClassID in(" & Strings.Right(sCondition, Len(sCondition) - 1) & ")"
        End If

        ' " Where " is 7 characters and " and " is 5, so the result keeps the first 7 characters
        ' and drops the next 5. For example, " Where  and JModel LIKE '%A%'" becomes " Where
        ' JModel LIKE '%A%'". With no filters the string is just " Where ", so "" is returned.
        If Len(sVSelectCondition) >= 8 Then
            sVSelectCondition = Strings.Left(sVSelectCondition, 7) & Strings.Right(sVSelectCondition, Len(sVSelectCondition) - 12)
        Else
            sVSelectCondition = ""
        End If

        Return sVSelectCondition

    End Function


    ''' <summary>
    ''' Commits pending grid edits and removes rows marked deleted. The move loops need this before
    ''' they read values or ItemArray, which cannot be read from a deleted row.
    ''' </summary>
    Private Sub PAcceptChanges()
        listDataset.AcceptChanges()
        oSelectedDS.AcceptChanges()
    End Sub

    ''' <summary>
    ''' 清空
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Empties only the selected set; the search list is left as it is.
        oSelectedDS.Tables(0).Rows.Clear()
    End Sub

    '选择全部
    Private Sub btnAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAll.Click
        '保持字段记录和列的值一致
        PAcceptChanges()

        ' Moves every list row whose key is not yet selected into the selected set with a count of
        ' "1". The list is then cleared, including rows whose key was already selected.
        For Each orow As DataRow In listDataset.Tables(0).Rows
            If oSelectedDS.Tables(0).Select("JID =" & orow("JID") & " and JMultiunitID=" & orow("JMultiunitID") & " and JAuxCode='" & orow("JAuxCode") & "'").Length = 0 Then
                Dim oNewRow As DataRow = oSelectedDS.Tables(0).NewRow
                oNewRow.ItemArray = orow.ItemArray
                oNewRow("JPrintQty") = "1"
                oSelectedDS.Tables(0).Rows.Add(oNewRow)
            End If

        Next
        listDataset.Tables(0).Rows.Clear()

    End Sub

    Private Sub btnAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRow.Click
        Dim oNewRow As DataRow
        ' Row 0 is the grid's header row, so a data row must be current. Every list row with the
        ' current row's key moves, and the list rows are only marked deleted until the next
        ' PAcceptChanges.
        If flgGoods1.Row > 0 Then
            '保持数据记录和表格的值一致
            PAcceptChanges()
            For Each orow As DataRow In listDataset.Tables(0).Select("JID=" & flgGoods1.Item(flgGoods1.Row, "JID") & " and JMultiunitID=" & flgGoods1.Item(flgGoods1.Row, "JMultiunitID") & " and JAuxCode= '" & flgGoods1.Item(flgGoods1.Row, "JAuxCode") & "'")
                If oSelectedDS.Tables(0).Select("JID =" & orow("JID") & " and JMultiunitID=" & orow("JMultiunitID") & " and JAuxCode= '" & orow("JAuxCode") & "'").Length = 0 Then
                    oNewRow = oSelectedDS.Tables(0).NewRow
                    oNewRow.ItemArray = orow.ItemArray
                    oNewRow("JPrintQty") = "1"
                    oSelectedDS.Tables(0).Rows.Add(oNewRow)
                End If
                orow.Delete()
            Next

        End If

    End Sub
    '删除一行
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim oNewRow As DataRow
        ' Moves the current selected row's key back to the list, carrying its JPrintQty into the
        ' list's hidden column; a key already in the list is not added twice.
        If flgGoods2.Row > 0 Then
            '保持数据记录和表格的值一致
            PAcceptChanges()


            For Each orow As DataRow In oSelectedDS.Tables(0).Select("JID=" & flgGoods2.Item(flgGoods2.Row, "JID") & " and JMultiunitID=" & flgGoods2.Item(flgGoods2.Row, "JMultiunitID") & " and JAuxCode= '" & flgGoods2.Item(flgGoods2.Row, "JAuxCode") & "'")
                If listDataset.Tables(0).Select("JID =" & orow("JID") & " and JMultiunitID=" & orow("JMultiunitID") & " and JAuxCode= '" & orow("JAuxCode") & "'").Length = 0 Then
                    oNewRow = listDataset.Tables(0).NewRow
                    oNewRow.ItemArray = orow.ItemArray
                    listDataset.Tables(0).Rows.Add(oNewRow)
                End If
                orow.Delete()
            Next

        End If
 
    End Sub
    ''' <summary>
    ''' 移除所有
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        '保持字段记录和列显示顺序的一致
        PAcceptChanges()

        ' Returns every selected row whose key is not already in the list, then empties the
        ' selected set.
        Dim oNewRow As DataRow
        For Each orow As DataRow In oSelectedDS.Tables(0).Rows
            If listDataset.Tables(0).Select("JID =" & orow("JID") & " and JMultiunitID=" & orow("JMultiunitID") & " and JAuxCode='" & orow("JAuxCode") & "'").Length = 0 Then
                oNewRow = listDataset.Tables(0).NewRow
                oNewRow.ItemArray = orow.ItemArray
                listDataset.Tables(0).Rows.Add(oNewRow)
            End If
        Next
        oSelectedDS.Tables(0).Rows.Clear()

    End Sub

    Private Sub txtBarCode1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBarCode1.Leave
        ' Leaving the box runs the lookup. After Enter the box is already cleared, so a following
        ' Leave finds nothing to do.
        PGetGoodsByBarCode1()
    End Sub

    ''' <summary>
    ''' 通过回车获取数据
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Enter outside the scan box leaves the Select with the function's default False without
        ' calling the base, so the key is passed on as ordinary input.
        Select Case keyData
            Case Keys.Enter
                ' Enter in the scan box runs the lookup and is consumed; other keys go to the base
                ' form.
                If Me.ActiveControl.Name = "txtBarCode1" Then
                    PGetGoodsByBarCode1()
                    Return True
                End If

            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    ''' <summary>
    ''' Looks up the scanned code and adds the matching rows to the selected set, skipping keys
    ''' already there; the scan box is cleared afterwards even if nothing matched.
    ''' </summary>
    Private Sub PGetGoodsByBarCode1()
        sSeekBarCode1 = Trim(txtBarCode1.Text)
        If sSeekBarCode1.Length > 0 Then
            If SystemPara.iVerID = ED_Ver.Ver_Garment Then
                ' Reset first, so a failed attribute lookup leaves Nothing and adds no rows.
                oTmpDS = Nothing
                Dim oGoodsAttDS As DataSet = objClientData.PSelectGoodsByAttCode(sSeekBarCode1)
                If Not oGoodsAttDS Is Nothing AndAlso oGoodsAttDS.Tables(0).Rows.Count > 0 Then
                    Dim oDRTmp As DataRow = oGoodsAttDS.Tables(0).Rows(0)
                    ' The goods row is fetched through the same view and department price as the
                    ' search, then split into variants.
                    oTmpDS = objClientData.PSelectByFields(String.Format(sVTableName, cmbPriceType.SelectedValue), "* ", " where jid= " & oDRTmp("JGoodsID"), True)
                    oTmpDS.Tables(0).TableName = "TGoods"
                    oTmpDS = PSetColorSizeDS(oDRTmp("JGoodsID"), oTmpDS)
                    '过滤条形码不是输入的记录
                    For Each oItem As DataRow In oTmpDS.Tables(0).Rows
                        ' Only the variant whose garment barcode equals the scan is kept;
                        ' AcceptChanges then removes the others.
                        If oItem("JAuxCode") <> sSeekBarCode1 Then
                            oItem.Delete()
                        End If
                    Next
                    oTmpDS.AcceptChanges()
                End If
            Else
                ' The non-garment version matches JBarCode exactly, so both a goods row and a
                ' multi-unit row with that barcode can be added.
                sVSelectCondition = " where JBarCode ='" & Replace(sSeekBarCode1, "'", "''") & "'"
                oTmpDS = objClientData.PSelectByFields(String.Format(sVTableName, cmbPriceType.SelectedValue), "* ", sVSelectCondition, True)
            End If
            If Not oTmpDS Is Nothing Then
                PAcceptChanges()
                For Each orow As DataRow In oTmpDS.Tables(0).Rows
                    If oSelectedDS.Tables(0).Select("JID =" & orow("JID") & " and JMultiunitID=" & orow("JMultiunitID") & " and JAuxCode='" & orow("JAuxCode") & "'").Length = 0 Then
                        Dim oNewRow As DataRow = oSelectedDS.Tables(0).NewRow
                        oNewRow.ItemArray = orow.ItemArray
                        oSelectedDS.Tables(0).Rows.Add(oNewRow)
                    End If
                Next
            End If
        End If
        txtBarCode1.Text = ""
    End Sub

    Private Sub flgGoods1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flgGoods1.DoubleClick
        ' Double-clicking the list moves its current row, as Add Row does.
        btnAddRow_Click(Nothing, Nothing)
    End Sub

    Private Sub flgGoods2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flgGoods2.DoubleClick
    End Sub

    Private Sub nudGoodsCount_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudGoodsCount.ValueChanged
        ' Sets every live selected row's count to the spinner value, stored as text. Deleted rows
        ' are skipped because their fields cannot be written.
        If Not oSelectedDS Is Nothing AndAlso oSelectedDS.Tables(0).Rows.Count > 0 Then
            For Each oRow As DataRow In oSelectedDS.Tables(0).Rows
                If oRow.RowState <> DataRowState.Deleted Then
                    oRow("JPrintQty") = nudGoodsCount.Value
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' 补全缺失的唯一键，加载完界面后，会执行
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetHashCode()
        '查看哪些需要生成唯一键
        PSetHashCode("TGoods", " where jbarcode is not null and jbarcode <> '' and (len(JHashcode) is null or len(JHashcode) < 10 )")
        ' Writes hash codes where JHashcode is null or shorter than 10 characters. TGoods rows
        ' qualify only if they have a non-empty barcode.
        PSetHashCode("TAuxRelationManual", " where len(JHashcode) is null or len(JHashcode) < 10 ")
        PSetHashCode("TMultiUnit", " where len(JHashcode) is null or len(JHashcode) < 10 ")
    End Sub

    ''' <summary>
    ''' Reads the qualifying rows, computes JHashCode for each and saves them through
    ''' objClientData.PUpdate, returning its result. With no rows it returns True without writing.
    ''' </summary>
    Private Function PSetHashCode(ByVal sTableName As String, ByVal sCon As String) As Boolean
        Dim objDS As DataSet = objClientData.PSelectByFields(sTableName, "*", sCon, True)
        If Not objDS Is Nothing AndAlso objDS.Tables(0).TableName = "TGoods" Then
            '防止主键冲突
            objDS.Tables(0).TableName = "THashGoods"
        End If
        If Not objDS Is Nothing AndAlso objDS.Tables(0).Rows.Count > 0 Then
            For Each orow As DataRow In objDS.Tables(0).Rows
                ' Tables without a JBarCode column hash JAuxCode instead.
                If objDS.Tables(0).Columns.Contains("JBarCode") = False Then
                    ' The value is UInt32.MaxValue minus the absolute string hash, so it falls
                    ' between 2147483648 and 4294967295. For example, a hash of -5 gives
                    ' 4294967290. The result always has 10 digits, so a filled row no longer
                    ' matches the length filter.
                    orow("JHashCode") = UInt32.MaxValue - Math.Abs(orow("JAuxCode").GetHashCode())
                Else
                    orow("JHashCode") = UInt32.MaxValue - Math.Abs(orow("JBarCode").GetHashCode())
                End If
            Next
            Return objClientData.PUpdate(objDS)
        End If
        Return True
    End Function
End Class
