' Reshapes the layout table of a bill body, one row per printed field keyed by JFieldName, and
' draws footer text and a logo during printing. PChangeElse edits oBodyDataSet.Tables(0) in place
' according to class fields such as iBillJID, iClearType, sGridType, iTradeVer and iFormatID. It
' drops fields, renames captions and duplicates rows, and for attribute layouts it replaces one
' field with a run of quantity fields built from oAuxAttDataSet. The drawing methods receive the
' print event argument as Object and place items by stored coordinates multiplied by 827/210.
' imgLogo is cached in the class between calls, and the BeginPrint handler resets
' iFirstPrintRowCount at the start of every print job.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data

Imports ClientDataManage.ClientPara
Imports Microsoft.Office.Interop

Partial Public Class PrintPreview
    Inherits System.Windows.Forms.PrintPreviewDialog

#Region " 变量定义 "

#End Region

    '打印机

#Region " 数据重新整理 "
    '进行特殊票据明细数据整理，去除不必要的列或者重新追加部分列
    Private Sub PChangeElse()
        Dim I As Integer
        Dim oRow As DataRow
        Dim J As Integer
        Dim oNewRow As DataRow
        Dim oRows() As DataRow

        ' Only the first JPosOperatorName2 row is removed when iClearType is 1, while any other
        ' clear type strips a fixed set of fields instead.
        If iBillJID = 1509 Then '托付收货单
            If iClearType = 1 Then
                For I = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
                    If oBodyDataSet.Tables(0).Rows(I)("JFieldName") = "JPosOperatorName2" Then
                        oBodyDataSet.Tables(0).Rows(I).Delete()
                        ' AcceptChanges right after Delete removes the row from the collection at
                        ' once, so later indexes shift down by one. Exit For stops the loop before
                        ' it reads an index that has moved or now lies past the end. The call also
                        ' commits every other pending change in the whole dataset.
                        oBodyDataSet.AcceptChanges()
                        Exit For
                    End If
                Next
            Else
                ' Each pass deletes at most one matching row and then restarts the scan from index
                ' 0. The loop ends only after a full pass deletes nothing, so every JMachineID,
                ' JShiftCode, JBeginTime, JEndTime and JOpenAmt row is removed, duplicates
                ' included.
                Do While True
                    Dim bDeleteDataRow As Boolean = False
                    For I = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
                        If oBodyDataSet.Tables(0).Rows(I)("JFieldName") = "JMachineID" Then
                            oBodyDataSet.Tables(0).Rows(I).Delete()
                            oBodyDataSet.AcceptChanges()
                            bDeleteDataRow = True
                            Exit For
                        End If

                        If oBodyDataSet.Tables(0).Rows(I)("JFieldName") = "JShiftCode" Then
                            oBodyDataSet.Tables(0).Rows(I).Delete()
                            oBodyDataSet.AcceptChanges()
                            bDeleteDataRow = True
                            Exit For
                        End If

                        If oBodyDataSet.Tables(0).Rows(I)("JFieldName") = "JBeginTime" Then
                            oBodyDataSet.Tables(0).Rows(I).Delete()
                            oBodyDataSet.AcceptChanges()
                            bDeleteDataRow = True
                            Exit For
                        End If

                        If oBodyDataSet.Tables(0).Rows(I)("JFieldName") = "JEndTime" Then
                            oBodyDataSet.Tables(0).Rows(I).Delete()
                            oBodyDataSet.AcceptChanges()
                            bDeleteDataRow = True
                            Exit For
                        End If

                        If oBodyDataSet.Tables(0).Rows(I)("JFieldName") = "JOpenAmt" Then
                            oBodyDataSet.Tables(0).Rows(I).Delete()
                            oBodyDataSet.AcceptChanges()
                            bDeleteDataRow = True
                            Exit For
                        End If
                    Next
                    If bDeleteDataRow = False Then '如果没有删除任何的行，则不搜索了
                        Exit Do
                    End If
                Loop
            End If
        End If

        If (((iBillJID = 1101) Or (iBillJID = 1201)) And (sGridType = "普通票")) Then '销售减单价和金额中加"含税"
            For I = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
                If ((oBodyDataSet.Tables(0).Rows(I)("JFieldName") = "JGridPrice") Or (oBodyDataSet.Tables(0).Rows(I)("JFieldName") = "JGridAmt")) Then
                    ' The IndexOf check keeps the prefix from being added twice, so a caption that
                    ' already contains 含税 is left unchanged on a second run.
                    If CType(oBodyDataSet.Tables(0).Rows(I)("JCustomName"), String).IndexOf("含税") < 0 Then
                        oBodyDataSet.Tables(0).Rows(I)("JCustomName") = "含税" & oBodyDataSet.Tables(0).Rows(I)("JCustomName")
                    End If
                End If
            Next
        ElseIf (((iBillJID = 1101) Or (iBillJID = 1201)) And (sGridType = "收据")) Then '销售清单中收据不打印税额
            For I = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
                If oBodyDataSet.Tables(0).Rows(I)("JFieldName") = "JTaxRate" Then
                    oBodyDataSet.Tables(0).Rows(I).Delete()
                    oBodyDataSet.AcceptChanges()
                    Exit For
                End If
            Next
        ElseIf (iBillJID = 1201) And (sPurchSaleMethod = "一般销售") Then '销售取消成本价
            For I = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
                If oBodyDataSet.Tables(0).Rows(I)("JFieldName") = "JCostPrice" Then
                    oBodyDataSet.Tables(0).Rows(I).Delete()
                    oBodyDataSet.AcceptChanges()
                    Exit For
                End If
            Next
        ElseIf iBillJID = 1902 Then '诊所，缴费单 ,将ＪCardCode列转行
            Dim oNewDataRow As DataRow
            ' VB evaluates the For upper bound once, so the copies appended at the end of the
            ' table are never visited by this loop. For example, a table with 4 rows that include
            ' one JCardCode row ends with 5 rows, and the new JCardCode2 row is not copied again.
            For I = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
                If oBodyDataSet.Tables(0).Rows(I)("JFieldName") = "JCardCode" Then
                    oNewDataRow = oBodyDataSet.Tables(0).NewRow
                    ' Copying ItemArray carries every column value of the source row, including
                    ' width and captions. Only JFieldName is changed afterwards.
                    oNewDataRow.ItemArray = oBodyDataSet.Tables(0).Rows(I).ItemArray
                    oNewDataRow("JFieldName") = "JCardCode2"
                    oBodyDataSet.Tables(0).Rows.Add(oNewDataRow)
                ElseIf oBodyDataSet.Tables(0).Rows(I)("JFieldName") = "JMemo" Then
                    oNewDataRow = oBodyDataSet.Tables(0).NewRow
                    oNewDataRow.ItemArray = oBodyDataSet.Tables(0).Rows(I).ItemArray
                    oNewDataRow("JFieldName") = "JMemo2"
                    oBodyDataSet.Tables(0).Rows.Add(oNewDataRow)
                End If
            Next
        End If

        '单头和单体不打印辅助属性编码
        If (iTradeVer = 6) And (iFormatID <> 3) Then
            ' This uses the same delete-and-rescan pattern as above, so every JAuxCode row is
            ' removed, not just the first.
            Do While True
                Dim bDeleteDataRow As Boolean = False
                For I = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
                    If oBodyDataSet.Tables(0).Rows(I)("JFieldName") = "JAuxCode" Then
                        oBodyDataSet.Tables(0).Rows(I).Delete()
                        oBodyDataSet.AcceptChanges()
                        bDeleteDataRow = True
                        Exit For
                    End If
                Next
                If bDeleteDataRow = False Then '如果没有删除任何的行，则不搜索了
                    Exit Do
                End If
            Loop
        End If

        '处理辅助属性数量，将数量按辅助属性分列显示
        If ((iTradeVer = 6) And ((iFormatID = 1) Or (iFormatID = 2) Or (iFormatID = 4))) _
        And (oAuxAttDataSet IsNot Nothing) And (iCurrentPage = 0) Then
            ' The variable names ending in 2 hold the secondary attribute, which is the one
            ' expanded into quantity columns below. Format 2 swaps which attribute counts as
            ' secondary.
            If (oAuxAttDataSet IsNot Nothing) Then
                Dim sAuxAttIDFieldName As String = Nothing
                Dim sClassCodeFieldName As String = Nothing
                Dim sClassNameFieldName As String = Nothing
                Dim sAuxAttIDFieldName2 As String = Nothing
                Dim sClassCodeFieldName2 As String = Nothing
                Dim sClassNameFieldName2 As String = Nothing
                Dim iDeleteRowIndex As Integer = -1
                Select Case iFormatID
                    Case 1, 4
                        sAuxAttIDFieldName = "JAuxAttID1"
                        sAuxAttIDFieldName2 = "JAuxAttID2"
                        sClassCodeFieldName = "JClassCode1"
                        sClassCodeFieldName2 = "JClassCode2"
                        sClassNameFieldName = "JClassName1"
                        sClassNameFieldName2 = "JClassName2"
                    Case 2
                        sAuxAttIDFieldName = "JAuxAttID2"
                        sAuxAttIDFieldName2 = "JAuxAttID1"
                        sClassCodeFieldName = "JClassCode2"
                        sClassCodeFieldName2 = "JClassCode1"
                        sClassNameFieldName = "JClassName2"
                        sClassNameFieldName2 = "JClassName1"

                        '将行顺序做下调整，改为属性1在后，属性2在前
                        Dim oBodyDataTable As DataTable
                        ' The loop swaps the JFieldName values of the JClassCode1 and JClassCode2
                        ' rows and sets the JNameNumber of the JClassName1 row to 62.
                        oBodyDataTable = oBodyDataSet.Tables.Item(0)
                        Dim sFieldName As String
                        For Each oRow In oBodyDataTable.Rows
                            sFieldName = oRow("JFieldName").ToString
                            If sFieldName = "JClassCode1" Then
                                oRow("JFieldName") = sClassCodeFieldName
                            ElseIf sFieldName = "JClassCode2" Then
                                oRow("JFieldName") = sClassCodeFieldName2
                            ElseIf sFieldName = "JClassName1" Then
                                oRow("JNameNumber") = 62
                            End If
                        Next
                        ' oBodyDataSet is replaced by the dataset that PSelectDsByOrderCon returns
                        ' for the JNameNumber ordering. Every later step in this method reads the
                        ' replacement, not the original table.
                        oBodyDataSet = oRowColumn.PSelectDsByOrderCon(oBodyDataSet.Tables.Item(0), "", "JNameNumber")
                End Select

                If iFormatID = 4 Then '辅助属性分列打印
                    ' Format 4 inserts iSizeColCount copies of the secondary-name row in front of
                    ' it. For example, with the row at index 5 and iSizeColCount = 3, copies named
                    ' JGridQty_1..3 land at indexes 5 to 7, and the original moves to index 8,
                    ' which is where iDeleteRowIndex ends. If iSizeColCount is 0, the original is
                    ' removed and nothing replaces it.
                    For I = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
                        If oBodyDataSet.Tables(0).Rows(I)("JFieldName") = sClassNameFieldName2 Then
                            iDeleteRowIndex = I
                            '循环加入辅助属性列
                            For J = 1 To iSizeColCount
                                oNewRow = oBodyDataSet.Tables(0).NewRow
                                oNewRow.ItemArray = oBodyDataSet.Tables(0).Rows(I).ItemArray
                                oNewRow("JFieldName") = "JGridQty_" & J
                                oNewRow("JSystemName") = "JSizeCol_" & J
                                oNewRow("JCustomName") = oBodyDataSet.Tables(0).Rows(I)("JCustomName")
                                oNewRow("JColumnWidth") = oBodyDataSet.Tables(0).Rows(I)("JColumnWidth")
                                oBodyDataSet.Tables(0).Rows.InsertAt(oNewRow, iDeleteRowIndex)
                                iDeleteRowIndex = iDeleteRowIndex + 1
                            Next
                            '删除单头的尺码列
                            oBodyDataSet.Tables(0).Rows.Remove(oBodyDataSet.Tables(0).Rows(iDeleteRowIndex))
                            ' Exit For is required because the inserts and the removal have
                            ' shifted every later row. Only the first matching row is expanded.
                            Exit For
                        End If
                    Next
                Else
                    ' Only attribute rows whose secondary ID is greater than 0 are used. They are
                    ' ordered by JAttOrderID and then by the secondary class code, so the new
                    ' columns print in that order.
                    oRows = oAuxAttDataSet.Tables(0).Select(sAuxAttIDFieldName2 & ">0", "JAttOrderID," & sClassCodeFieldName2)
                    oRows = oRowColumn.PGetUniqueValueBySingleCol(oRows, sAuxAttIDFieldName2)
                    For I = 0 To oBodyDataSet.Tables(0).Rows.Count - 1
                        If oBodyDataSet.Tables(0).Rows(I)("JFieldName") = sClassNameFieldName2 Then
                            iDeleteRowIndex = I
                            '循环加入辅助属性列
                            For Each oRow In oRows
                                oNewRow = oBodyDataSet.Tables(0).NewRow
                                oNewRow.ItemArray = oBodyDataSet.Tables(0).Rows(I).ItemArray
                                ' The field name embeds the attribute ID, so an attribute with ID
                                ' 7 yields JGridQty_7. The attribute's class name becomes both its
                                ' system caption and its printed caption.
                                oNewRow("JFieldName") = "JGridQty_" & oRow(sAuxAttIDFieldName2)
                                oNewRow("JSystemName") = oRow(sClassNameFieldName2)
                                oNewRow("JCustomName") = oRow(sClassNameFieldName2)
                                oNewRow("JColumnWidth") = oBodyDataSet.Tables(0).Rows(I)("JColumnWidth")
                                oBodyDataSet.Tables(0).Rows.InsertAt(oNewRow, iDeleteRowIndex)
                                iDeleteRowIndex = iDeleteRowIndex + 1
                            Next
                            '删除单头的尺码列
                            oBodyDataSet.Tables(0).Rows.Remove(oBodyDataSet.Tables(0).Rows(iDeleteRowIndex))
                            Exit For
                        End If
                    Next
                End If

            End If

        End If


        '处理颜色和尺码的打印名称
        If iTradeVer = 6 Then
            If Not (oBodyDataSet Is Nothing) Then
                ' This is the last block in the method, so exiting here skips only the caption
                ' renaming below.
                If Not (oBodyDataSet.Tables.Count > 0) Then Exit Sub
                If oBodyDataSet.Tables(0).Rows.Count > 0 Then
                    For Each oRow In oBodyDataSet.Tables(0).Rows
                        ' For trade version 6, every row whose system name is 颜色 or 尺码 takes its
                        ' printed caption from sColor or sSize, whichever bill type is printing.
                        If oRow("JSystemName") = "颜色" Then
                            oRow("JCustomName") = sColor
                        End If
                        If oRow("JSystemName") = "尺码" Then
                            oRow("JCustomName") = sSize
                        End If
                    Next
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each row prints JText in a box that is one font-height tall. Its width and position come
    ''' from JWidth, JxLocation and JyLocation, each multiplied by 827/210. For example, JxLocation
    ''' 21 becomes 82.7.
    ''' </summary>
    Private Sub PDrawBottomMemoOfAll(ByVal e As Object, ByVal oDataTable As DataTable, ByVal fFont As System.Drawing.Font)
        Dim oRow As DataRow
        For Each oRow In oDataTable.Rows
            ' e is typed Object and is handed through unchanged, so the receiving method decides
            ' how to use it.
            oPrint.PDrawTextSection(e, oRow("JText"), fFont, oRow("JWidth") * 827 / 210, fFont.Height, oRow("JxLocation") * 827 / 210, oRow("JyLocation") * 827 / 210)
        Next
    End Sub

    Private Sub PDrawLogo(ByVal e As Object, ByVal oDataTable As DataTable)
        Dim iLeft As Integer
        Dim iTop As Integer

        '查看其中是否有包括商标
        Dim oDataRows() As DataRow
        ' The logo is drawn only when a layout row has system name 商标 or 图标. Only the first
        ' matching row's position is used.
        oDataRows = oDataTable.Select("JSystemName = '商标' Or JSystemName = '图标'")

        If oDataRows.Length > 0 Then
            '加载 Logo 文件
            If imgLogo Is Nothing Then
                ' A failed load is swallowed and leaves imgLogo Nothing, so nothing is drawn and
                ' the next call tries the load again. Once a load succeeds, the image is reused
                ' for every later call whatever iBillJID then is.
                Try
                    If iBillJID = 1207 Then '商品标签
                        imgLogo = Image.FromFile(sAppPath & "\clientlogo.bmp")
                    Else
                        imgLogo = Image.FromFile(sAppPath & "\Clogo.gif")
                    End If
                Catch ex As Exception
                End Try
            End If
            If Not (imgLogo Is Nothing) Then
                ' The product of the multiplication is converted to Integer with rounding. For
                ' example, JxLocation 10 gives 10 * 827 / 210 = 39.38, which becomes 39.
                iLeft = oDataRows(0)("JxLocation") * 827 / 210
                iTop = oDataRows(0)("JyLocation") * 827 / 210
                ' Because e is Object, Graphics is resolved late-bound at run time. The image is
                ' drawn at its own size with no scaling.
                e.Graphics.DrawImage(imgLogo, iLeft, iTop)
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' 初始化界面
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeComponent()
        '
        'PrintPreview
        '
        Me.ClientSize = New System.Drawing.Size(496, 300)
        Me.Name = "PrintPreview"
    End Sub

    ''' <summary>
    ''' BeginPrint fires at the start of each print job, so the counter begins again at 0 every time
    ''' the document is printed or re-rendered for preview.
    ''' </summary>
    Private Sub oReportPrintDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles oReportPrintDocument.BeginPrint
        iFirstPrintRowCount = 0
    End Sub


End Class
