' Prints goods labels through the native WINPPLA printer library, with one PPrint job per goods
' row. PGoodPrint first calls PGetPrntParaRow, which loads printer settings from an XML file and
' keeps the third row of its first table in the shared oPrnParaRow. PGoodPrint then walks the
' first table of oGoodsDS and passes each row's name, price, barcode, quantity and attributes to
' PPrint. PPrint opens the printer, applies backfeed, label width and darkness from the settings,
' and draws one copy of the label per column across the width. It then prints and closes the
' printer in Finally, while iVerID chooses between the two layouts.
Imports SystemShare.OtherFunctionModule
Imports ClientDataManage.ClientPara.ClientOper
Imports SystemShare.OtherFunctionModule.DateTimeFormat
Imports SystemShare.CommandString
Imports ClientDataManage.ClientPara

Public Class Argoxprint
    Dim oPrnParaDS As New DataSet '[BrandCode]
    Dim oPrnParaRow As DataRow '[BrandCode]
    Public oGoodsDS As New DataSet '小票数据
    Dim oRow As DataRow '小票数据行
    Public iVerID As Integer '版本
    Public sPrintName As String
    Dim iNum As Integer

    Private Declare Function A_Prn_Text_TrueType Lib "WINPPLA.DLL" (ByVal x As Integer, ByVal y As Integer, ByVal FSize As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal FType As String, ByVal Fspin As Integer, ByVal FWeight As Integer, ByVal FItalic As Integer, ByVal FUnline As Integer, ByVal FStrikeOut As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal id_name As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal data As String, ByVal mem_mode As Integer) As Integer
    Private Declare Function A_Set_Cutting Lib "WINPPLA.DLL" (ByVal cutting As Integer) As Integer
    Private Declare Function A_CreatePrn Lib "WINPPLA.DLL" (ByVal selection As Integer, ByVal filename As String) As Integer
    Private Declare Sub A_ClosePrn Lib "WINPPLA.DLL" ()
    Private Declare Function A_Set_Darkness Lib "WINPPLA.DLL" (ByVal darkness As Integer) As Integer
    Private Declare Function A_Prn_Barcode Lib "WINPPLA.DLL" (ByVal x As Integer, ByVal y As Integer, ByVal ori As Integer, ByVal typee As Char, ByVal narrow As Integer, ByVal width As Integer, ByVal height As Integer, ByVal mode As Char, ByVal numeric As Integer, ByVal data As String) As Integer
    Private Declare Function A_Print_Out Lib "WINPPLA.DLL" (ByVal width As Integer, ByVal height As Integer, ByVal copies As Integer, ByVal amount As Integer) As Integer
    Private Declare Sub A_Clear_Memory Lib "WINPPLA.DLL" ()
    Private Declare Sub A_Set_Gap Lib "WINPPLA.DLL" (ByVal gap As Integer)
    Private Declare Function A_Set_Backfeed Lib "WINPPLA.DLL" (ByVal back As Integer) As Integer
    Private Declare Function A_Set_LabelVer Lib "WINPPLA.DLL" (ByVal centiInch As Integer) As Integer
    Private Declare Function A_Set_DebugDialog Lib "WINPPLA.DLL" (ByVal nEnable As Integer) As Integer

    ''' <summary>
    ''' The settings file is resolved against the application's startup folder, not the current
    ''' directory.
    ''' </summary>
    Dim sGodexPrintPath As String = Application.StartupPath + "\GodexPrintSetting.xml"

    Public Sub PPrint(ByVal sGoodName As String, ByVal dGoodPrice As Decimal, ByVal sGoodCode As String, ByVal iGoodQue As Integer, ByVal sGoodColor As String, ByVal sGoodSize As String)
        Dim iTopPrix, iLeftPrix, iCopyCount As Integer    '纵向间距, 横向单位距离, 打印份数
        ' PPrint reads oPrnParaRow before its Try, so PGetPrntParaRow must have set it; PGoodPrint
        ' checks this before calling.
        Dim iLeft As Integer = oPrnParaRow("JX") * 8    '初始化横向值
        Dim iTop As Integer = oPrnParaRow("JY") * 8     '初始化纵向值
        Dim iWidth, iHeight, iFontHeight, i As Integer    '条码宽度，条码高度，字体高度
        Dim sFontName As String

        Dim sDollarPrice As String  '价格
        Dim sGoodNameTmp As String '品名
        Dim sPriceTemp As String    '只有价格
        Dim sGoodColorTmp As String '颜色
        Dim sGoodSizeTmp As String  '尺码

        Dim sGoodNameFin As String '品名
        Dim sPriceFin As String    '只有价格
        Dim sGoodColorFin As String '颜色
        Dim sGoodSizeFin As String  '尺码
        Dim sGoodCodeFin As String  '条码

        Try
            '机器初始化
            Dim Top As Integer = 1
            Dim sLabelHeight As String = "NULL"
            A_CreatePrn(Top, sLabelHeight) '<--- 设置出纸孔位置
            A_Clear_Memory()
            A_Set_Backfeed(220)
            ' Label width from settings is scaled by 4, the same factor used for iLeftPrix below,
            ' so the columns split the whole label width.
            A_Set_LabelVer(oPrnParaRow("JLabelWidth") * 4)
            A_Set_DebugDialog(1)
            A_Set_Darkness(oPrnParaRow("JLight"))

            sPriceTemp = Format(dGoodPrice, "##,##0.00")
            sGoodNameTmp = "品名:" & sGoodName
            ' The price uses the currency sign from settings followed by dGoodPrice in its default
            ' string form, e.g. sign ￥ and 12.5 give 单价:￥12.5.
            sDollarPrice = "单价:" & oPrnParaRow("JMoneySign") & dGoodPrice
            sGoodColorTmp = sColor & ":" & sGoodColor
            sGoodSizeTmp = sSize & ":" & sGoodSize

            sGoodNameFin = sGoodNameTmp
            sPriceFin = sDollarPrice
            sGoodColorFin = sGoodColorTmp
            sGoodSizeFin = sGoodSizeTmp
            sGoodCodeFin = sGoodCode



            ' Rounds the total label count up to whole label rows. E.g. quantity 3, JCopyCount 0
            ' and 2 columns give 3 Mod 2 = 1, so Int(3/2 + 1) = 2 rows. Quantity 5, JCopyCount 1
            ' and 2 columns give 10 Mod 2 = 0, so 5 rows.
            If (iGoodQue * (oPrnParaRow("JCopyCount") + 1)) Mod oPrnParaRow("JLevelCount") Then
                iCopyCount = Int(( _
                iGoodQue * (oPrnParaRow("JCopyCount") + 1)) / oPrnParaRow("JLevelCount") + 1)

            Else
                iCopyCount = Int((iGoodQue * (oPrnParaRow("JCopyCount") + 1)) / oPrnParaRow("JLevelCount"))

            End If


            ' Horizontal step between columns; e.g. width 100 and 2 columns give 100*4/2 = 200
            ' units per column.
            iLeftPrix = oPrnParaRow("JLabelWidth") * 4 / oPrnParaRow("JLevelCount") '横向单位距离
            iTopPrix = oPrnParaRow("JFontBetween") * 8   '纵向间距
            iFontHeight = oPrnParaRow("JFontHeight") * 10   '字体高度
            iHeight = oPrnParaRow("JBarcodeHeight") * 8 '条码高度


            ' Each pass draws the same goods in the next column, shifted right by i * iLeftPrix;
            ' the strings are restored from the saved copies at the start of each pass.
            For i = 0 To oPrnParaRow("JLevelCount") - 1
                sGoodNameTmp = sGoodNameFin
                sDollarPrice = sPriceFin
                sGoodColorTmp = sGoodColorFin
                sGoodSizeTmp = sGoodSizeFin
                sGoodCode = sGoodCodeFin

                ' Layout 60 puts color and size on the top line, with size 48 units to the right.
                ' The barcode sits one spacing lower, and price and name follow below the barcode
                ' height.
                If iVerID = 60 Then

                    A_Prn_Text_TrueType(iLeft + i * iLeftPrix, iTop, iFontHeight, "宋体", 1, 400, 0, 0, 0, "A1", sGoodColorTmp, 1)

                    A_Prn_Text_TrueType(iLeft + i * iLeftPrix + 48, iTop, iFontHeight, "宋体", 1, 400, 0, 0, 0, "A2", sGoodSizeTmp, 1)

                    A_Prn_Barcode(iLeft + i * iLeftPrix, iTop + 1 * iTopPrix, 1, "E", 2, 1, iHeight, "N", 1, sGoodCode)

                    A_Prn_Text_TrueType(iLeft + i * iLeftPrix, iTop + 2 * iTopPrix + iHeight, iFontHeight, "宋体", 1, 400, 0, 0, 0, "A3", sDollarPrice, 1)

                    ' The name line gets an extra fifth of the line spacing, e.g. spacing 40 adds
                    ' 8 units.
                    A_Prn_Text_TrueType(iLeft + i * iLeftPrix, iTop + 3 * iTopPrix + iHeight + iTopPrix / 5, iFontHeight, "宋体", 1, 400, 0, 0, 0, "A4", sGoodNameTmp, 1)
                Else
                    ' The other layout starts with the barcode at the top, then puts price and
                    ' name below it, with no color or size.
                    A_Prn_Barcode(iLeft + i * iLeftPrix, iTop, 1, "E", 2, 1, iHeight, "N", 1, sGoodCode)

                    A_Prn_Text_TrueType(iLeft + i * iLeftPrix, iTop + iHeight + 1 * iTopPrix, iFontHeight, "宋体", 1, 400, 0, 0, 0, "A1", sDollarPrice, 1)

                    A_Prn_Text_TrueType(iLeft + i * iLeftPrix, iTop + iHeight + 2 * iTopPrix + iTopPrix / 5, iFontHeight, "宋体", 1, 400, 0, 0, 0, "A2", sGoodNameTmp, 1)
                End If

            Next

            ' A quantity of 0 gives iCopyCount 0, so nothing is sent to print.
            If iCopyCount > 0 Then
                A_Print_Out(1, 1, Int(iCopyCount), 1) '<--- 列印标签
            End If

        Catch ex As Exception

            MsgBox(ex.Message)
        Finally
            ' Runs whether or not drawing failed, so the printer opened by A_CreatePrn is always
            ' closed.
            A_ClosePrn() '<--- 关闭打印
        End Try
    End Sub

    Public Sub PGoodPrint() 'Goods小票打印
        Dim iLeftPrix, iTopPrix, iFontHeight, iHeight, iCopyCount, i As Integer    '横向单位距离,纵向单位距离,字体高度,条码高度
        Dim iLeft, iTop As Integer    '初始化横向值，初始化纵向值
        Dim oGoods As DataRow
        Dim dGoodPrice As Decimal

        PGetPrntParaRow()
        ' With no usable settings row, nothing is printed.
        If oPrnParaRow Is Nothing = True Then Exit Sub

        For Each oGoods In oGoodsDS.Tables(0).Rows

            iNum = iNum + 1

            ' Strips the ￥ sign, then converts the text implicitly to Decimal; non-numeric text
            ' throws here, outside any handler.
            dGoodPrice = Microsoft.VisualBasic.Replace(oGoods("JPointSalePrice"), "￥", "")

            If iVerID = 60 Then

                ' Only layout 60 prints color and size, so only it passes the two attribute names;
                ' the other layout gets empty strings.
                PPrint(oGoods("JGoodsName"), dGoodPrice, oGoods("JBarCode"), oGoods("JAuxQty"), oGoods("JAuxAttName1"), oGoods("JAuxAttName2"))

            Else
                PPrint(oGoods("JGoodsName"), dGoodPrice, oGoods("JBarCode"), oGoods("JAuxQty"), "", "")
            End If


            ' Pauses 1 ms between successive print jobs.
            Threading.Thread.Sleep(1)
        Next

    End Sub

    Private Sub PGetPrntParaRow() '获取商标
        Dim ex As Exception

        ' Cleared first so that a failed or short settings read leaves oPrnParaRow as Nothing,
        ' which PGoodPrint checks.
        oPrnParaRow = Nothing

        Try
            ' Read errors are shown in a message box and execution continues with whatever tables
            ' the DataSet holds.
            oPrnParaDS.ReadXml(sGodexPrintPath)
        Catch ex
            MsgBox(ex.ToString)
        End Try

        If oPrnParaDS Is Nothing = True Then Exit Sub
        If oPrnParaDS.Tables.Count = 0 Then Exit Sub
        ' Row index 2 is used below, so at least three rows are required.
        If oPrnParaDS.Tables(0).Rows.Count < 3 Then Exit Sub

        oPrnParaRow = oPrnParaDS.Tables(0).Rows(2) '[BrandCode]
    End Sub
End Class
