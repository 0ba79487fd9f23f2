' Helpers for the shared bill-editing form. They recompute cost-adjustment amounts, bind child
' controls to the first table of a DataSet by name prefix, and block edits to a stocktake bill
' once gain/loss bills reference it. They also read the key of the selected grid row, place an add
' button inside a DataGridView, and show a counterpart's current balance through a stored
' procedure. A department setting can forbid editing bills entered by other users. The methods
' share the form's objClientData for queries, objMsg for user messages, iFunctionID and
' iOperationID to pick behaviour, and sAmtFormating to format amounts.
Imports System.Data
Imports ClientDataManage
Imports UseControlLibrary
Imports C1.Win.C1FlexGrid
Imports System.Drawing
#If EnableFastReport = 1 Then
Imports FastReport
#End If
Imports SystemShare
Imports System.Windows.Forms
Partial Public Class UISupportForm
    Inherits SystemShare.ImeForm


    Public Enum ToolBarButtonStatus
        Enable
        Visible
    End Enum




    ''' <summary>
    ''' 调整单表头出库数量修改，由出库数量计算的金额要相应进行改变
    ''' </summary>
    ''' <param name="myGridRow">当前出库数量改变行的数据行</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Private Sub PGetCostAdjBillOutQty(ByRef myGridRow As DataRow)
        ' Both stay 0 when a query returns nothing, so the arithmetic below falls back to the grid
        ' row's own figures.
        Dim iMoveInQty As Decimal
        Dim iCurStockQty As Decimal

        ' Only cost method 0 folds stock on hand and this month's move-in quantity into the
        ' amount. Any other method prices just the row quantity.
        If ClientDataManage.ClientPara.iCostMethodID = 0 Then
            '后进先出
            Dim dsCurOutQty As DataSet

            '检查当月销售出库量
            dsCurOutQty = objClientData.PGetDataToFillOneDSByCon(New String() {"select JCurOutQty=isnull(sum(JCurOutQty+JStockQty),0.0) from VGoodsStock left outer join TDepartment on TDepartment.JID=VGoodsStock.JDeptID where VGoodsStock.JGoodsID=" & myGridRow("JGoodsID") & " and TDepartment.JIndieDeptID " & " in (select top 1 JIndieDeptID from TDepartment where JID=" & ClientDataManage.ClientPara.iCurBillDeptID.ToString & ") ", _
                                "select JCurMoveInQty=isnull(sum(TStockIOGrid.JGridQty),0.0) from TStockIOBill left outer join TStockIOGrid on TStockIOGrid.JBillID=TStockIOBill.JID left outer join TDepartment on TDepartment.JID=TStockIOBill.JDeptID where year(TStockIOBill.JBillDate)=" & ClientDataManage.ClientPara.iCurYear.ToString & " and month(TStockIOBill.JBillDate)=" & ClientDataManage.ClientPara.iCurMonth.ToString & " and TStockIOBill.JBillType in (1205,1103) and TStockIOGrid.JGoodsID=" & myGridRow("JGoodsID") & " and TDepartment.JIndieDeptID " & " in (select top 1 JIndieDeptID from TDepartment where JID=" & ClientDataManage.ClientPara.iCurBillDeptID.ToString & ") "}, New String() {"CurOutQty", "CurMoveInQty"}, True)
            ' The two queries come back as the tables named CurOutQty and CurMoveInQty in one
            ' DataSet. Each is checked separately, so one missing result leaves only its own
            ' variable at 0.
            If Not dsCurOutQty Is Nothing Then
                If Not dsCurOutQty.Tables("CurOutQty") Is Nothing Then
                    If dsCurOutQty.Tables("CurOutQty").Rows.Count > 0 Then
                        iCurStockQty = CDec(dsCurOutQty.Tables("CurOutQty").Rows(0)("JCurOutQty"))
                    End If
                End If
                If Not dsCurOutQty.Tables("CurMoveInQty") Is Nothing Then
                    If dsCurOutQty.Tables("CurMoveInQty").Rows.Count > 0 Then
                        iMoveInQty = CDec(dsCurOutQty.Tables("CurMoveInQty").Rows(0)("JCurMoveInQty"))
                    End If
                End If


            End If


            ' Worked example: stock 100, row quantity 30 and move-in 20 give JStockOutQty = 100 -
            ' 30 - 20 = 50.
            myGridRow("JStockOutQty") = iCurStockQty - myGridRow("JGridQty")
            myGridRow("JStockOutQty") = myGridRow("JStockOutQty") - iMoveInQty
            ' Continuing the example with price 12 and old price 10: (30 + 50) * (12 - 10) = 160,
            ' formatted with sAmtFormating.
            myGridRow("JGridAmt") = Format((myGridRow("JGridQty") + myGridRow("JStockOutQty")) * (myGridRow("JGridPrice") - myGridRow("JOldPrice")), sAmtFormating)
        Else
            ' Here only the price difference on the row quantity counts, e.g. 30 * (12 - 10) = 60.
            myGridRow("JGridAmt") = Format(myGridRow("JGridQty") * (myGridRow("JGridPrice") - myGridRow("JOldPrice")), sAmtFormating)

        End If
    End Sub
    ''' <summary>
    ''' 自动数据绑定
    ''' </summary>
    ''' <param name="objContol">要绑定的容器，多数情况下为Panel,GroupBox,Form</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Protected Sub PAutoBind2(ByRef objContol As Control, ByRef MyDataset As DataSet)
        Dim objText As Control
        Dim sText As String
        Dim sField As String
        Dim objBd As Binding
        Dim Drs As DataRow()
        Dim dsList As DataSet
        Dim sRefField As String
        Dim sRefDisp As String
        Dim dsData As DataSet
        ' Only direct children of the container are visited, so controls nested in an inner panel
        ' need their own call. Every binding targets MyDataset.Tables(0).
        For Each objText In objContol.Controls
            sText = objText.Name
            ' The first three characters of the control name pick the binding kind, and the rest
            ' of the name is the column name. For example, txtJGridAmt binds Text to column
            ' JGridAmt.
            Select Case Strings.Left(sText, 3)
                Case "txt"
                    sField = Mid(sText, 4)
                    ' Clearing first lets the method be called again: WinForms throws if the same
                    ' property is bound twice.
                    objText.DataBindings.Clear()

                    objBd = New Binding("Text", MyDataset.Tables(0), sField)


                    ' Fields ending in Price or Amt get PDecToStr on the Format event, so decimals
                    ' are shown through that formatter rather than raw.
                    If (Strings.Right(sField, 5) = "Price") Or (Strings.Right(sField, 3) = "Amt") Then
                        AddHandler objBd.Format, AddressOf PDecToStr
                    End If

                    objText.DataBindings.Add(objBd)
                Case "chk"
                    sField = Mid(sText, 4)
                    objText.DataBindings.Clear()
                    objText.DataBindings.Add(New Binding("Checked", MyDataset.Tables(0), sField))
                Case "rdb"
                    sField = Mid(sText, 4)
                    objText.DataBindings.Clear()
                    objText.DataBindings.Add(New Binding("Checked", MyDataset.Tables(0), sField))
                Case "idx"
                    sField = Mid(sText, 4)
                    ' The idx and idp branches read Rows(0), so the table must hold at least one
                    ' row. A stored 0 means nothing is selected and shows an empty text.
                    If MyDataset.Tables(0).Rows(0).Item(sField) = 0 Then
                        objText.Text = ""
                        Continue For
                    End If
                    ' CIdxList.XML maps the control name to a source (JTable) and a display column
                    ' (JField). If no entry matches, the control is left unchanged.
                    dsList = ClientLogic.PSelectFromHostXml("CIdxList.XML", "")
                    Drs = dsList.Tables(0).Select("JControlName = '" & sText & "'")
                    If Drs.Length > 0 Then
                        sRefField = Drs(0).Item("JTable")
                        sRefDisp = Drs(0).Item("JField")
                        ' Values from CFixInfo.XML are read from the host XML by JID. Every other
                        ' source is resolved through PIDtoName.
                        If sRefField = "CFixInfo.XML" Then
                            dsData = ClientLogic.PSelectFromHostXml(sRefField, "JID =" & MyDataset.Tables(0).Rows(0).Item(sField))
                            If dsData IsNot Nothing Then
                                If dsData.Tables(0).Rows.Count > 0 Then
                                    objText.Text = dsData.Tables(0).Rows(0).Item(sRefDisp)
                                End If
                            End If
                        Else
                            objText.Text = objClientLogic.PIDtoName(MyDataset.Tables(0).Rows(0).Item(sField), sRefField, sRefDisp)
                        End If
                    End If
                Case "idp"
                    sField = Mid(sText, 4)

                    ' Unlike idx, idp silently skips columns the table lacks, and it resolves the
                    ' name through PGetParentName over listDataset.
                    If MyDataset.Tables(0).Columns.Contains(sField) Then
                        If MyDataset.Tables(0).Rows(0).Item(sField) = 0 Then
                            objText.Text = ""
                        Else
                            objText.Text = PGetParentName(listDataset, MyDataset.Tables(0).Rows(0).Item(sField))
                        End If
                    End If
                Case "lst"
                    sField = Mid(sText, 4)
                    objText.DataBindings.Clear()
                    ' List controls get their ValueMember bound rather than a selected value.
                    objText.DataBindings.Add(New Binding("ValueMember", MyDataset.Tables(0), sField))
                Case "dtp"
                    sField = Mid(sText, 4)

                    objText.DataBindings.Clear()
                    objText.DataBindings.Add(New Binding("Text", MyDataset.Tables(0), sField))

            End Select
        Next
    End Sub

    ''' 函数中要修改的单据ID，如果，盘点单，盘盈（盘亏），ID做变换＊－1
    ''' <summary>
    ''' 获取盘点可盘盈(盘亏)单据是否生成
    ''' </summary>
    '''函数中要修改的单据ID，如果，盘点单，盘盈（盘亏），ID做变换＊－1
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Protected Function PGetInventTableUseType(ByVal iModifID As Integer) As Integer
        ' Returns 1 when editing must be refused because gain/loss bills already exist, and 0
        ' otherwise, including for any function other than 1403 or 1407.
        Dim iResult As Integer = 0
        Dim sSql As String = ""
        If iFunctionID = 1403 Then
            ' Gain/loss bills point back either to the ID itself or to the transformed -(ID * 10 +
            ' 5). For example, ID 42 matches JUseID 42 or -425.
            sSql = " Select JID,JBillCode from tstockiobill where jusebilltype = 1403 and (JUseID = " & iModifID & "  or  JUseID =" & -1 * (iModifID * 10 + 5) & ")"
        ElseIf iFunctionID = 1407 Then
            ' Under function 1407 the ID is a TInventTableBill JID, so its JUseID is looked up
            ' first. The same two forms are then matched.
            sSql = " Select JID,JBillCode from tstockiobill where jusebilltype = 1403 and (JUseID in(Select JUseID from TInventTableBill where JID =" & iModifID & " ) or  JUseID in(Select JUseID = -(JuseID*10 +5 ) from TInventTableBill where jid=" & iModifID & "))"
        End If

        ' Guarding on the same two IDs ensures the empty sSql is never executed.
        If iFunctionID = 1403 Or iFunctionID = 1407 Then
            Dim dsResult As DataSet
            Dim sBillnos As String
            Dim Row As DataRow
            dsResult = objClientData.PRunSelectCmd(sSql, True)
            If Not dsResult Is Nothing Then
                If dsResult.Tables(0).Rows.Count > 0 Then
                    sBillnos = ""
                    For Each Row In dsResult.Tables(0).Rows
                        sBillnos = sBillnos & Row("JBillCode") & "，"
                    Next
                    If sBillnos <> "" Then
                        ' Drops the trailing full-width comma, e.g. "A1，B2，" becomes "A1，B2".
                        sBillnos = Mid(sBillnos, 1, Len(sBillnos) - 1)
                    End If
                    objMsg.PMsgString("本次盘点已生成盘盈(盘亏)单不能再修改！单据编号为：" & sBillnos)
                    ' The message with the bill codes is shown here, so callers only need to test
                    ' for 1 and abort.
                    iResult = 1
                End If

            End If
        End If

        Return iResult

    End Function

    ''' <summary>
    ''' 当前盘点单的盘亏，盘盈，状态，ID
    ''' </summary>             
    ''' <returns>1:状态0:未生成盘盈(亏)1：已生成盘盈(亏）单，ID</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Protected Function PGetFlgID(ByVal sJid As String, ByVal myFlg As C1FlexGrid, ByRef iFlgID As Integer) As Integer
        ' Returns 0 when no data row is selected (Row is 0 or below) or the grid holds only its
        ' header row, and iFlgID is left untouched.
        If myFlg.Row <= 0 Or myFlg.Rows.Count - 1 = 0 Then
            Return 0
        End If
        ' The sJid column of the current row is written into iFlgID through ByRef, and 1 signals
        ' that it is valid.
        iFlgID = myFlg.Item(myFlg.Row, sJid)
        Return 1

    End Function
    ''' <summary>
    ''' 添加按钮
    ''' </summary>
    ''' <param name="oGridView">DataGridView</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Protected Sub PAddGridViewButton(ByVal oGridView As DataGridView)
        ' The shared btnAdd is docked to the grid's right edge at 15x18 with image 26 from
        ' imgSupport. Calling this for another grid moves the same button there.
        btnAdd.Dock = DockStyle.Right
        btnAdd.Size = New Size(15, 18)
        btnAdd.ImageList = imgSupport
        btnAdd.ImageIndex = 26
        btnAdd.Cursor = Cursors.Default
        btnAdd.FlatStyle = FlatStyle.Standard
        oGridView.Controls.Add(btnAdd)
        ' Without this the grid would paint over the docked button.
        btnAdd.BringToFront()
    End Sub

    ''' <summary>
    ''' 显示单位当前余额
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    '''          </history>  
    Public Sub PGetUnitCurrentBalance(ByRef sDispTxt As String, ByVal oBillRow As DataRow, Optional ByVal PBillTxt As String = "")
        Dim PSelectCon As String = ""
        Dim dsBalance As DataSet
        Dim PPara As String = ""
        Dim sDeptID As String = ""
        Dim sClientID As String = ""
        Dim sReportID As String = ""
        ' sDispTxt starts empty, so the early exits below and unlisted bill types return an empty
        ' display.
        sDispTxt = ""
        Dim sDate As String

        ' Each group of bill types chooses which counterpart column is used (JSupClientID or
        ' JSecondDeptID), the filter on the ledger and the report ID passed to the procedure.
        Select Case oBillRow("JBillType").ToString
            Case 1501, 1101, 1301, 1299
                ' A counterpart ID of 0 or less means none is chosen, so no balance is queried.
                If oBillRow("JSupClientID") <= 0 Then Exit Sub
                PSelectCon = " Where JDeptID =" & oBillRow("JDeptID") & " and JSupClientID =" & oBillRow("JSupClientID") & " and  (JFunctionID=30800 or JFunctionID =30700 and JPropertiesID = 1)"
                sDeptID = oBillRow("JDeptID")
                sClientID = oBillRow("JSupClientID")
                sReportID = 61507
            Case 1502, 1201, 1302, 1199
                If oBillRow("JSupClientID") <= 0 Then Exit Sub
                PSelectCon = " Where JDeptID =" & oBillRow("JDeptID") & " and JSupClientID =" & oBillRow("JSupClientID") & " and JFunctionID=30700"
                sDeptID = oBillRow("JDeptID")
                sClientID = oBillRow("JSupClientID")
                sReportID = 61517
            Case 1507
                If oBillRow("JSupClientID") <= 0 Then Exit Sub
                PSelectCon = " Where JDeptID =" & oBillRow("JDeptID") & " and JSecondDeptID =" & oBillRow("JSupClientID") & " and JFunctionID=0"
                sDeptID = oBillRow("JDeptID")
                sClientID = oBillRow("JSupClientID")
                sReportID = 61520
            Case 1508
                If oBillRow("JSupClientID") <= 0 Then Exit Sub
                PSelectCon = " Where JDeptID =" & oBillRow("JDeptID") & " and JSecondDeptID =" & oBillRow("JSupClientID") & " and JFunctionID=0"
                sDeptID = oBillRow("JDeptID")
                sClientID = oBillRow("JSupClientID")
                sReportID = 61518
            Case 1106
                If oBillRow("JSecondDeptID") <= 0 Then Exit Sub
                PSelectCon = " Where JDeptID =" & oBillRow("JDeptID") & " and JSecondDeptID =" & oBillRow("JSecondDeptID") & " and JFunctionID=0"
                sDeptID = oBillRow("JDeptID")
                sClientID = oBillRow("JSecondDeptID")
                sReportID = 61520
            Case 1206
                If oBillRow("JSecondDeptID") <= 0 Then Exit Sub
                PSelectCon = " Where JDeptID =" & oBillRow("JDeptID") & " and JSecondDeptID =" & oBillRow("JSecondDeptID") & " and JFunctionID=0"
                sDeptID = oBillRow("JDeptID")
                sClientID = oBillRow("JSecondDeptID")
                sReportID = 61518
            Case Else
                PSelectCon = ""
        End Select

        If PSelectCon <> "" Then
            '查询明细帐
            sDate = Now.Year.ToString & "-" & Now.Month.ToString & "-" & Now.Day.ToString
            ' Begin and end date are both today, built as year-month-day without zero padding.
            ' Only JEndAmt is requested, filtered by PSelectCon, and the machine code comes from
            ' BasicClientData.iDALPara(2).
            PPara = " exec CPayCollectAccGather @sMachineCode=" & BasicClientData.iDALPara(2) & ",@sDeptID ='" & sDeptID & "',@sSupClientID= '" & sClientID & "',@sReportID='" & sReportID & "',@sBeginDate='" & sDate & "',@sEndDate='" & sDate & "',@sFields='JEndAmt',@sSelectCon='" & PSelectCon & "'"
            dsBalance = objClientData.PRunSelectCmd(PPara, True)
            If dsBalance IsNot Nothing Then
                If dsBalance.Tables(0).Rows.Count > 0 Then
                    ' For bill types 1507 and 1106 the sign is reversed, e.g. an ending amount of
                    ' 250 displays as -250.
                    If oBillRow("JBillType") = 1507 Or oBillRow("JBillType") = 1106 Then
                        '借借 如果底数是正数的话 那么客户的就是负数
                        sDispTxt = Format(-CDec(dsBalance.Tables(0).Rows(0).Item("JEndAmt")), sAmtFormating)
                    Else
                        '借贷
                        sDispTxt = Format(dsBalance.Tables(0).Rows(0).Item("JEndAmt"), sAmtFormating)

                        ' 补偿单不能直接加本单的补偿金额，实际只加了 (本次输入的补偿金额-本单补偿金额)，倒推

                        If iOperationID = 35020 AndAlso iFunctionID = 1201 Then
                            Dim iClientID As Integer
                            ' The adjustment applies only when the bill's counterpart equals
                            ' iTmpClientID. PBillTxt counts only when numeric, otherwise it adds
                            ' 0.
                            If Integer.TryParse(sClientID, iClientID) AndAlso iClientID > 0 AndAlso iTmpClientID = iClientID Then
                                Dim decBillAmt As Decimal
                                decBillAmt = 0.0
                                If IsNumeric(PBillTxt) Then
                                    decBillAmt = PBillTxt
                                End If

                                ' Worked example: ledger balance 1000, this bill's saved JBillAmt
                                ' 200 and typed amount 300 give 1000 - 200 + 300 = 1100.
                                sDispTxt = sDispTxt - oBillRow.Item("JBillAmt") '先减本单 客户的底数
                                sDispTxt = sDispTxt + decBillAmt    '再加上比较文本补偿金额 真实的客户底数 = 单据补偿金额 + 其他补偿金额
                                sDispTxt = Format(CDec(sDispTxt), sAmtFormating)
                            End If
                        End If


                    End If

                Else
                    ' With no ledger row the balance shows "0.00", and that is also what gets
                    ' stored in JPreBalanceAmt below.
                    sDispTxt = "0.00"
                End If
                '同时将此值放入JPreBalanceAmt字段中
                If oBillRow("JBillType") = 1507 Or oBillRow("JBillType") = 1508 Or oBillRow("JBillType") = 1501 Or oBillRow("JBillType") = 1502 Then
                    ' Only bill types 1507, 1508, 1501 and 1502 keep the shown balance. It is
                    ' stored only when the table has the column, and only when the query returned
                    ' a DataSet.
                    If oBillRow.Table.Columns.Contains("JPreBalanceAmt") Then
                        oBillRow("JPreBalanceAmt") = CDec(sDispTxt)
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' 判断按部门设置单据是否有权限修改别人所录入的单据
    ''' </summary>
    ''' <param name="oMyDV">单据DataView,Table中应该包括JDeptID和JInputrID列</param>
    ''' <param name="iJID">单据ID</param>
    ''' <returns>false表示无修改权限，true表示有修改权限</returns>
    ''' <remarks>特别说明：
    ''' false表示无修改权限，true表示有修改权限
    ''' </remarks>
    ''' <history>
    ''' </history>
    Protected Function PChkModifyBillByDeptSameOperator(ByVal oMyDV As DataView, ByVal iJID As Integer) As Boolean
        ' Defaults to allowing the edit. Missing columns, an unknown JID or a missing department
        ' parameter all leave it True.
        Dim bResult As Boolean = True

        ' Both JDeptID and JInputrID must exist in the view's table. Otherwise the check is
        ' skipped.
        If oMyDV.Table.Columns.Contains("JDeptID") And oMyDV.Table.Columns.Contains("JInputrID") Then
            Dim ows As DataRow() = oMyDV.Table.Select("JID =" & iJID)
            Dim iDeptID As Integer
            Dim iInputID As Integer

            If ows.Length > 0 Then
                iDeptID = ows(0)("JDeptID")
                iInputID = ows(0)("JInputrID")
                Dim ds As DataSet
                ' The bill's department setting in TDeptPara with JParaID 7033 decides whether the
                ' rule applies. Only the first matching row is read.
                ds = objClientData.PSelectByFields("TDeptPara", "*", " Where JParaID=7033 and JDeptID =" & iDeptID, True)
                If ds IsNot Nothing Then
                    If ds.Tables(0).Rows.Count > 0 Then
                        If ds.Tables(0).Rows(0)("JPara") = 1 Then
                            ' With the setting at 1, only the user who entered the bill may change
                            ' it. Anyone else gets message 60946 and False.
                            If iInputID <> ClientDataManage.ClientPara.iUserID Then
                                bResult = False
                                objMsg.PMsgIDFromXml(60946)
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Return bResult
    End Function

    ''' <summary>
    ''' ID Name 结构类型
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Structure IDName
        ''' <summary>
        ''' Pairs an integer ID with its display name.
        ''' </summary>
        Dim iID As Integer
        Dim sName As String
    End Structure
End Class

''' <summary>
''' Lists the zoom choices: actual size, full page, page width, two pages and a custom level.
''' </summary>
Public Enum ZoomMode
    ActualSize
    FullPage
    PageWidth
    TwoPages
    Custom
End Enum
