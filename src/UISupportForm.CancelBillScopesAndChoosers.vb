' Shared helpers for derived forms: closing a bill picked in a browse grid, enabling or showing
' toolbar buttons by tag, padding grid headers, building department filters for SQL, opening
' chooser dialogs, copying grid headers into dataset captions, and checking numeric text boxes.
' PCancelBrowseBill derives a table name from the clicked row and, for most bill types, asks
' PChkCancelBill to approve before calling objClientData.PCancelBill. The chooser methods share
' state: each stores a new dialog in a form field and, after the modal dialog closes, copies its
' oReturnRow into oRecRow for the caller to read. The department functions return text starting
' with " and " that is appended to an existing where clause.
Option Strict Off
Option Explicit On 
Imports C1.Win.C1FlexGrid
Imports ClientDataManage.ClientData
Imports SystemShare.MsgShow
Imports ClientDataManage.ClientPara
Imports SystemShare.SysDealWithObj.DealWithObj
Imports System.Data.SqlClient

Partial Public Class UISupportForm
    Inherits SystemShare.ImeForm

    '公共变量

    '消息变量

#Region "种类关闭票据"
    '增加对新记账单据的关闭处理 20090824

    '20031124由工作流调用  '删除工作流逻辑中关闭票据的代码
    Protected Function PCancelBrowseBill(ByVal oBrowseView As DataView, ByVal dtgBrowse As System.Windows.Forms.DataGrid) As Boolean
        Dim sBillName As String
        Dim irow As DataRow
        Dim bResult As Boolean

        ' The result is True only when PCancelBill reports success. Every other path leaves it
        ' False: no row found, JID of -1, the JUseID -1/-2 branch, or a refusal from
        ' PChkCancelBill.
        bResult = False
        ' The clicked row is fetched through PGetDoubleClickRow using the JID column; when it
        ' yields Nothing, nothing else runs.
        irow = PGetDoubleClickRow(oBrowseView, dtgBrowse, "JID")
        If irow Is Nothing = False Then
            sBillName = irow.Table.TableName
            ' The first character of the source table name is replaced with "T", so a table named
            ' "XSaleBillGrid" becomes "TSaleBillGrid".
            sBillName = "T" & Mid(sBillName, 2)
            Select Case sBillName
                ' Names listed here are used as they are. Every other name loses its last four
                ' characters, so "TSaleBillGrid" becomes "TSaleBill".
                Case "TMemberCardReplace", "T100Add1Bill", "TSecondPromoleBill", "TFixedPriceBill", "TPromoSaleBill", "TRepairBill" '20101985 参数设置，要求一个功能ID生成几个单据时，取到单据表
                Case Else
                    sBillName = Strings.Left(sBillName, Len(sBillName) - 4)
            End Select

            ' Rows whose JID is -1 are ignored without any message.
            If Not irow("JID") = -1 Then

                If irow("JUseID") = -1 Or irow("JUseID") = -2 Then '不为0才为销售产生单据
                    ' The bill type here is read from the clicked row.
                    ' Types 1301 to 1303 get message 60097 and all others get 60096;
                    ' nothing is cancelled.
                    Select Case Convert.ToInt32(irow("JBillType")) '信用卡充值  信用卡刷卡1312 20100513 取消预定补款取消订单
                        Case 1301, 1302, 1303
                            objMsg.PMsgIDFromXml(60097)
                        Case Else
                            objMsg.PMsgIDFromXml(60096)
                    End Select
                Else
                    ' Types 1403, 1407 and 1309 go straight to PCancelBill, skipping both the
                    ' checker-ID test and the dependent-record lookups in PChkCancelBill.
                    Select Case Convert.ToInt32(irow("JBillType"))
                        Case 1403, 1407, 1309
                            If objClientData.PCancelBill(sBillName, CType(irow("JID"), Integer)) Then
                                PCancelBrowseBill = True
                            End If
                        Case Else
                            ' JBillType is passed as the String parameter iFuncID and JChkrID as
                            ' iChkID. When PChkCancelBill refuses, it has already shown its own
                            ' message.
                            If PChkCancelBill(irow("JID"), irow("JBillType"), irow("JChkrID")) Then

                                ' Once approved, types 1505, 1506 and 1509 call the PCancelBill
                                ' overload with True and then exit whether or not it succeeds, so
                                ' they never reach the two-argument call below.
                                Select Case Convert.ToInt32(irow("JBillType"))     '在原执行语句之后增加判断,若一次出库
                                    Case 1505, 1506, 1509   '一次出库记账单时，不需要检查是否单据已经结算
                                        If objClientData.PCancelBill(sBillName, CType(irow("JID"), Integer), True) Then
                                            PCancelBrowseBill = True
                                        End If
                                        Exit Function
                                End Select

                                If objClientData.PCancelBill(sBillName, CType(irow("JID"), Integer)) Then
                                    '删除工作流逻辑中关闭票据的代码
                                    PCancelBrowseBill = True
                                End If
                            End If
                    End Select
                End If
            End If
        End If
    End Function


    ''' <summary>
    ''' Approval runs in two stages. First a gate: types listed in the array pass, and so does any
    ''' other bill whose checker ID is 0; any other bill gets message 60093 and returns False.
    ''' Second, by type, related tables are queried for rows pointing back at this bill, and any hit
    ''' gives message 60094 or 60095. iFuncID is a String compared with integers, which relies on
    ''' Option Strict Off conversions.
    ''' </summary>
    Private Function PChkCancelBill(ByVal iBillID As Integer, ByVal iFuncID As String, ByVal iChkID As Integer) As Boolean
        Dim bCanCelContract As Boolean
        ' The bound 10 gives eleven slots, indexes 0 to 10, and all are filled below.
        Dim iAryFuncID(10) As Integer
        Dim iCancelLoop As Integer
        Dim bRecCancel As Boolean
        Dim irowSeleCount, irowSeleCount1 As DataSet
        Dim irowSeleCount2 As DataSet

        iAryFuncID(0) = 1301
        iAryFuncID(1) = 1302
        iAryFuncID(2) = 1303
        iAryFuncID(3) = 1310
        '收银员交班'[2010-12-15]
        iAryFuncID(4) = 31202
        iAryFuncID(5) = 1410
        iAryFuncID(6) = 1411
        iAryFuncID(7) = 1412
        iAryFuncID(8) = 1414
        iAryFuncID(9) = 1416
        iAryFuncID(10) = 1417

        ' A match jumps past the checker-ID test, so these types may be closed even when iChkID is
        ' non-zero.
        For iCancelLoop = LBound(iAryFuncID) To UBound(iAryFuncID)
            If iFuncID = iAryFuncID(iCancelLoop) Then
                bCanCelContract = True
                GoTo Chk_End
            End If
        Next

        ' The early Exit Function returns the default False.
        If iChkID = 0 Then
            bCanCelContract = True
        Else
            objMsg.PMsgIDFromXml(60093)
            bRecCancel = False
            Exit Function
        End If

Chk_End:
        ''2010-06-12 MODIFY 入库单保存已付款的单子后，再关闭入库，[将引起库存、客户欠款没有同步的问题]，不存在这个问题 
        If bCanCelContract Then
            ' Array types not named in an outer case fall to Case Else. For example, 1302, 1310
            ' and 31202 end up in the inner Case Else and are checked against TStockIOBill only.
            Select Case iFuncID
                Case 1410, 1411, 1412, 1414, 1416, 1417 '2010-02-02 modify 1414, 1416, 1417 相同处理

                    ' These types are approved with no lookup.
                    bRecCancel = True
                Case 1307
                    ' Any TContractBill row whose JUseID equals this bill's ID blocks the close.
                    ' If PSelect returns Nothing, bRecCancel stays False and no message is shown.
                    irowSeleCount = objClientData.PSelect("TContractBill", " Where JUseID =" & iBillID, True)
                    If Not irowSeleCount Is Nothing Then
                        If irowSeleCount.Tables(0).Rows.Count > 0 Then
                            objMsg.PMsgIDFromXml(60094)
                            bRecCancel = False
                        Else
                            bRecCancel = True
                        End If
                    End If
                Case 1505   '记账单提交后只是入库收料单完成提交，没有生成内部往来，不许启动事务关闭      2009-0422
                    ' Same pattern as 1307, but checked against TBankIOBill.
                    irowSeleCount = objClientData.PSelect("TBankIOBill", " Where JUseID =" & iBillID, True)
                    If Not irowSeleCount Is Nothing Then
                        If irowSeleCount.Tables(0).Rows.Count > 0 Then
                            objMsg.PMsgIDFromXml(60094)
                            bRecCancel = False
                        Else
                            bRecCancel = True
                        End If
                    End If
                Case 1503, 1504 '盘盈，盘亏提交后不需要再到其他出库入库里面显示匹配。
                    bRecCancel = True
                Case 1501, 1502, 1507, 1508  '2012-05-15 modify
                    ' Both JUseID and JUseBillType must match, so a TPayCollectGrid row with the
                    ' same ID but another bill type does not block.
                    irowSeleCount = objClientData.PSelect("TPayCollectGrid", " Where JUseID =" & iBillID & " and JUseBillType =" & iFuncID, True)
                    If irowSeleCount Is Nothing = False Then
                        If irowSeleCount.Tables(0).Rows.Count > 0 Then
                            objMsg.PMsgIDFromXml(60094)
                            bRecCancel = False
                        Else
                            bRecCancel = True
                        End If
                    End If
                Case Else
                    ' This TStockIOBill lookup runs for every remaining type before the inner
                    ' Select, and each inner case reads its result.
                    irowSeleCount = objClientData.PSelect("TStockIOBill", " Where JUseID =" & iBillID & " and JUseBillType =" & iFuncID, True)
                    Select Case iFuncID
                        Case 1101, 1201
                            ' Types 1101 and 1201 need three empty lookups: TStockIOBill by JUseID
                            ' and type, TStockIOBill by JRelationID, and TPayCollectGrid by JUseID
                            ' alone. Any Nothing result refuses silently, while any row refuses
                            ' with message 60094.
                            irowSeleCount1 = objClientData.PSelect("TStockIOBill", " Where JRelationID =" & iBillID, True)
                            irowSeleCount2 = objClientData.PSelect("TPayCollectGrid", " Where JUseID =" & iBillID, True)
                            If irowSeleCount Is Nothing OrElse irowSeleCount1 Is Nothing OrElse irowSeleCount2 Is Nothing Then
                                bRecCancel = False
                            ElseIf irowSeleCount.Tables(0).Rows.Count > 0 Or irowSeleCount1.Tables(0).Rows.Count > 0 Or irowSeleCount2.Tables(0).Rows.Count > 0 Then
                                objMsg.PMsgIDFromXml(60094)
                                bRecCancel = False
                            Else
                                bRecCancel = True
                            End If
                        Case 1199, 1299   '预收预付取消标志
                            ' Types 1199 and 1299 check TStockIOBill and TPayCollectGrid. Either
                            ' Nothing gives a silent refusal, and any row gives message 60094.
                            irowSeleCount2 = objClientData.PSelect("TPayCollectGrid", " Where JUseID =" & iBillID, True)
                            If irowSeleCount Is Nothing OrElse irowSeleCount2 Is Nothing Then
                                bRecCancel = False
                            ElseIf irowSeleCount.Tables(0).Rows.Count > 0 Or irowSeleCount2.Tables(0).Rows.Count > 0 Then
                                objMsg.PMsgIDFromXml(60094)
                                bRecCancel = False
                            Else
                                bRecCancel = True
                            End If

                        Case 1303, 1301 '2010-02-02 modify
                            ' Types 1301 and 1303 use message 60095 instead of 60094 when a stock
                            ' row exists.
                            If irowSeleCount Is Nothing = False Then
                                If irowSeleCount.Tables(0).Rows.Count > 0 Then
                                    objMsg.PMsgIDFromXml(60095)
                                    bRecCancel = False
                                Else
                                    bRecCancel = True
                                End If
                            End If
                            ' For 1303 the TOrderGrid check runs only after the stock check
                            ' passed. A Nothing result here leaves approval in place.
                            If iFuncID = 1303 Then   '2010-12-10 预定订单审核的时候，不能取消
                                If bRecCancel Then
                                    irowSeleCount1 = objClientData.PSelect("TOrderGrid", " Where JUseID =" & iBillID, True)
                                    If Not irowSeleCount1 Is Nothing AndAlso irowSeleCount1.Tables(0).Rows.Count > 0 Then
                                        objMsg.PMsgIDFromXml(60095)
                                        bRecCancel = False
                                    End If
                                End If
                            End If
                        Case Else
                            ' Default case: approved only when the stock lookup returned a table
                            ' with no rows. A Nothing result leaves it False without a message.
                            If irowSeleCount Is Nothing = False Then
                                If irowSeleCount.Tables(0).Rows.Count > 0 Then
                                    objMsg.PMsgIDFromXml(60094)
                                    bRecCancel = False
                                Else
                                    bRecCancel = True
                                End If
                            End If
                    End Select
            End Select

        End If
        ' Paths that never set bRecCancel return False.
        Return bRecCancel
    End Function

#End Region

    ''' <summary>
    ''' Works in two passes over buttons 0 to Count - iSubtractor. The first turns them all off
    ''' (disabled or hidden, depending on iOperType), and the second turns back on those whose Tag
    ''' appears in ArrayName. With 8 buttons and iSubtractor 3, indexes 0 to 5 are handled and the
    ''' last two are left unchanged. iSubtractor must be at least 1 so the last index stays inside
    ''' Buttons. An iOperType other than Enable or Visible changes nothing.
    ''' </summary>
    Protected Sub PCtlToolBarOper(ByVal objToolBar As System.Windows.Forms.ToolBar, ByVal ArrayName() As String, ByVal iSubtractor As Integer, ByVal iOperType As ToolBarButtonStatus)
        Dim iRecordCount As Integer
        Dim iButton As Integer
        Const istart As Integer = 0
        Const iStep As Integer = 1
        Dim sButton As String

        With objToolBar
            ' Resetting every handled button first means buttons left on by an earlier call do not
            ' stay on.
            For iRecordCount = istart To .Buttons.Count - iSubtractor Step iStep
                If iOperType = ToolBarButtonStatus.Enable Then
                    .Buttons(iRecordCount).Enabled = False
                ElseIf iOperType = ToolBarButtonStatus.Visible Then
                    .Buttons(iRecordCount).Visible = False
                End If
            Next
            For iButton = istart To .Buttons.Count - iSubtractor Step iStep
                sButton = .Buttons(iButton).Tag
                ' The Tag is matched exactly and case-sensitively against the names in ArrayName.
                If Array.IndexOf(ArrayName, sButton) >= 0 Then
                    If iOperType = ToolBarButtonStatus.Enable Then
                        .Buttons(iButton).Enabled = True
                    ElseIf iOperType = ToolBarButtonStatus.Visible Then
                        .Buttons(iButton).Visible = True
                    End If
                End If
            Next
        End With
    End Sub


    '**************************************************************
    ' Purpose: 控制表头标题位置居中
    ' Inputs:  ByVal myDataGrid As DataGrid
    ' Outputs: None
    '**************************************************************
    Protected Sub PCaptionCenter(ByVal myDataGrid As System.Windows.Forms.DataGrid)
        '取到datagrid[TrueDBGridData]的字体
        Dim myFont As Font = myDataGrid.Font
        Dim myGraphics As Graphics
        'datagrid列宽
        Dim lColumnWidth As Integer
        'datagrid新列标题
        Dim sColumnCaption As String
        '标题字符数
        Dim lTrueLingth As Integer
        'datagrid循环变量
        Dim i As Integer
        '空格
        Dim strBlank As Char = " "

        ' Only TableStyles(0) is handled. The Graphics and StringFormat created here are disposed
        ' after the loop.
        myGraphics = myDataGrid.CreateGraphics
        Dim sf As New System.Drawing.StringFormat

        For i = 0 To myDataGrid.TableStyles(0).GridColumnStyles.Count - 1
            lColumnWidth = myDataGrid.TableStyles(0).GridColumnStyles(i).Width '.Width 取当前列的宽度
            sColumnCaption = Trim(myDataGrid.TableStyles(0).GridColumnStyles(i).HeaderText)  '取到当前datagrid[TrueDBGridData]的,当前columnstype栏位的列头
            ' The caption was trimmed first, so padding added by an earlier call is removed and
            ' does not pile up when the method runs again.
            lTrueLingth = Len(sColumnCaption)
            Dim szLength As SizeF
            '取到每个字符串的视图值 
            szLength = myGraphics.MeasureString(sColumnCaption, myFont, lColumnWidth, sf)
            If lTrueLingth > 0 Then
                If myDataGrid.TableStyles(0).GridColumnStyles(i).Alignment = HorizontalAlignment.Left Then
                    ' Target length = caption length + round((column width - measured width) /
                    ' average character width). For example, a 100-px column with a 4-character
                    ' caption measuring 40 px gives an average of 10 px, (100 - 40) / 10 = 6, so
                    ' PadLeft(10) adds 6 spaces. Centre-aligned columns and empty captions get no
                    ' padding.
                    sColumnCaption = sColumnCaption.PadLeft(Math.Round((lColumnWidth - szLength.Width) / (szLength.Width / lTrueLingth), 0) + lTrueLingth, strBlank)
                ElseIf myDataGrid.TableStyles(0).GridColumnStyles(i).Alignment = HorizontalAlignment.Right Then
                    sColumnCaption = sColumnCaption.PadRight(Math.Round((lColumnWidth - szLength.Width) / (szLength.Width / lTrueLingth), 0) + lTrueLingth, strBlank)
                End If
            End If
            ' The trimmed or padded text is always written back, even when no padding was added.
            myDataGrid.TableStyles(0).GridColumnStyles(i).HeaderText = sColumnCaption
        Next i
        sf.Dispose()
        myGraphics.Dispose()
    End Sub

    ''' <summary>
    ''' Derived forms override this to handle tlbUISupport clicks; the base does nothing.
    ''' </summary>
    Protected Overridable Sub tlbUISupport_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbUISupport.ButtonClick

    End Sub

    ''' <summary>
    ''' Binds an EventHandler to the instance method named sName on oForm and runs it through
    ''' oForm.Invoke on that form's thread, with this form as sender and an empty EventArgs. That
    ''' method must exist and match the EventHandler signature for CreateDelegate to bind.
    ''' </summary>
    Protected Sub PInvokeMethod(ByVal oForm As System.Windows.Forms.Form, ByVal sName As String)
        Dim d As System.EventHandler
        Dim dArgs() As Object
        ReDim dArgs(1)
        dArgs(0) = Me
        dArgs(1) = New EventArgs
        d = System.Delegate.CreateDelegate(Type.GetType("System.EventHandler"), oForm, sName)
        If Not d Is Nothing Then
            oForm.Invoke(d, dArgs)
        End If

    End Sub

    ''' <summary>
    ''' Builds " and (col = a or col = b) " from the current user's VUserDeptFunc rows. For
    ''' departments 3 and 7, sRe becomes " or X = 3 or X = 7", and dropping the first three
    ''' characters gives " and ( X = 3 or X = 7) ". The user must have at least one row; with none,
    ''' Strings.Right gets a length of -3.
    ''' </summary>
    Protected Function PGetMaxDeptLimCondition(ByVal sJDeptIDColName As String) As String
        Dim i As Integer
        Dim sRe As String = ""
        Dim myDs As New System.Data.DataSet
        myDs = objClientData.PSelectByFieldsWithCut(" VUserDeptFunc ", " JDeptID ", " where JUserID = " & ClientDataManage.ClientPara.iUserID, True)
        For i = 0 To myDs.Tables(0).Rows.Count - 1
            Select Case iFunctionID
                ' For function 20042 the column name is always JDeptID, whatever name the caller
                ' passed.
                Case 20042
                    sRe += " or JDeptID = " & myDs.Tables(0).Rows(i)("JDeptID")
                Case Else
                    sRe += " or " & sJDeptIDColName & " = " & myDs.Tables(0).Rows(i)("JDeptID")
            End Select
        Next
        sRe = " and (" & Strings.Right(sRe, Len(sRe) - 3) & ") "
        Return sRe
    End Function
    '------2010-04-26 
    Protected Function PGetMaxDeptLimCondition(ByVal sJDeptIDColName As String, ByVal bIncludeInnerDept As Boolean) As String
        ' Same construction as the single-argument overload, but it reads VUserDeptFuncByAll and
        ' always uses sJDeptIDColName. The same rule holds: there must be at least one row.
        Dim i As Integer
        Dim sRe As String = ""
        Dim myDs As New System.Data.DataSet
        myDs = objClientData.PSelectByFieldsWithCut(" VUserDeptFuncByAll ", " JDeptID ", " where JUserID = " & ClientDataManage.ClientPara.iUserID, True)
        For i = 0 To myDs.Tables(0).Rows.Count - 1
            sRe += " or " & sJDeptIDColName & " = " & myDs.Tables(0).Rows(i)("JDeptID")
        Next
        sRe = " and (" & Strings.Right(sRe, Len(sRe) - 3) & ") "
        Return sRe
    End Function

    '----end修改
    '由iDepartmentType 确定当前的取值部门类型 29-01-10 经销商进销存部门的统计权限问题 统一按职能部门权限 

    '[2010-09-28]自动分配的部门也按这个部门 因为没有其他的途径改变库存，
    '可以通过降低部门类型的数据权限用完成

    '库存砖机参试砖机权限问题
    '----------------------------------------------------------------

    '部门权限控制-按部门类型控制及校正 设置的函数 该版本及其以后版本子所有部门权限的控制 改变工作流部门权限控制仅由菜单功能操作控制 修改库存砖机的部门统计问题 修改权限设置校验与部门选择范围

    '20051210修改，主要是为了在有下级部门时不能正常处理上级的问题

    ' Modified Date: 2010-09-29
    ' Purpose：   按sIncludeInnerDept取得业务部门和内部部门,单据查询时限下级部门[iFunID = 20042]
    ' End Modify
    Protected Function PGetMaxDeptLimCondition(ByVal sJDeptIDColName As String, ByVal iDepartmentType As Integer, Optional ByVal iFunID As Integer = 0) As String
        ' Builds " and col in (ids) " from the user's VUserDeptReportByAll rows, filtered by
        ' department type.
        Dim i As Integer
        Dim sRe As String = ""
        Dim myDs As New DataSet
        Dim myDs1 As New DataSet
        Dim sCondition As String = Nothing

        ' -1 means JDeptType > 0, 1 to 19 means the whole 1 to 19 range, 20 or 30 means that exact
        ' type, -2 means JDeptType >= 0, and 0 means exactly 0. Any other value leaves sCondition
        ' as Nothing.
        Select Case iDepartmentType
            Case -1  '选择所有部门 【已选各个部门类型各增一条 】

                sCondition = " where JUserID = " & ClientDataManage.ClientPara.iUserID & " and JDeptType > 0"
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19 '  【已选择部门类型后，统一用 userdeptreport权限】
                sCondition = " where JUserID = " & ClientDataManage.ClientPara.iUserID & " and (JDeptType between 1 and 19)"
            Case 20, 30
                sCondition = " where JUserID = " & ClientDataManage.ClientPara.iUserID & " and JDeptType = " & iDepartmentType
            Case -2 '按全部分类统计 2008-11-04增加
                sCondition = " where JUserID = " & ClientDataManage.ClientPara.iUserID & " and JDeptType >= 0"
            Case 0 '未分类
                sCondition = " where JUserID = " & ClientDataManage.ClientPara.iUserID & " and JDeptType = 0"
        End Select

        myDs = objClientData.PSelectByFieldsWithCut(" VUserDeptReportByAll ", " JDeptID ", sCondition, True)

        For i = 0 To myDs.Tables(0).Rows.Count - 1
            ' Each ID gets a leading comma, for example ",4,9". The first comma is dropped when
            ' the IN list is assembled.
            sRe = sRe & "," & CStr(myDs.Tables(0).Rows(i)("JDeptID"))
        Next


        ' For function 61805, the user's TUserStockReport departments are appended. An ID that
        ' appears in both sources is simply listed twice inside IN.
        If iFunID = 61805 Then '库存砖机，需要加上试砖机的读权限
            myDs1 = objClientData.PSelectByFieldsWithCut(" TUserStockReport ", " JDeptID ", " where JUserID=" & ClientDataManage.ClientPara.iUserID, True)
            For i = 0 To myDs1.Tables(0).Rows.Count - 1
                sRe = sRe & "," & CStr(myDs1.Tables(0).Rows(i)("JDeptID"))
            Next
        End If

        ' When iDALPara(3) is 80008 and no IDs were found, the filter falls back to the user's own
        ' iDeptID. Otherwise an empty list restricts the column to -1. Example: ",4,9" becomes "
        ' and col in ( 4,9) ".
        If ClientDataManage.BasicClientData.iDALPara(3) = 80008 Then
            If sRe.Length = 0 Then
                sRe = " and " & sJDeptIDColName & " =  " & ClientDataManage.ClientPara.iDeptID
            Else
                sRe = " and " & sJDeptIDColName & " in ( " & Strings.Right(sRe, Len(sRe) - 1) & ") "
            End If
        Else
            If sRe.Length = 0 Then
                sRe = " and " & sJDeptIDColName & " = -1 "
            Else
                sRe = " and " & sJDeptIDColName & " in ( " & Strings.Right(sRe, Len(sRe) - 1) & ") "
            End If
        End If

        Return sRe
    End Function


    ''' <summary>
    ''' Each chooser overload creates a fresh dialog, sets the properties it needs, shows it
    ''' modally, and then copies oReturnRow into the shared oRecRow. Callers read oRecRow right
    ''' after the call, and the next chooser call overwrites it.
    ''' </summary>
    Protected Sub PShowChooseForm(ByVal iChooseID As Integer)
        oChooseForm = New ChooseForm()
        oChooseForm.iChooseID = iChooseID
        oChooseForm.ShowDialog()
        oRecRow = oChooseForm.oReturnRow
    End Sub
    ''' <summary>
    ''' Uses DBGridForm with iChID and keeps it in oGridChooseForm. PShowDBTrueForm does the same
    ''' but keeps it in oDBGridForm.
    ''' </summary>
    Protected Sub PShowGridChoose(ByVal iChooseID As Integer)
        oGridChooseForm = New DBGridForm()
        oGridChooseForm.iChID = iChooseID
        oGridChooseForm.ShowDialog()
        oRecRow = oGridChooseForm.oReturnRow
    End Sub

    ''' <summary>
    ''' Adds a department ID through iSeleDeptID.
    ''' </summary>
    Protected Sub PShowChooseForm1(ByVal iChooseID As Integer, ByVal iDeptID As Integer)
        oChooseForm = New ChooseForm()
        oChooseForm.iChooseID = iChooseID
        oChooseForm.iSeleDeptID = iDeptID
        oChooseForm.ShowDialog()
        oRecRow = oChooseForm.oReturnRow
    End Sub
    Protected Sub PShowChooseForm(ByVal iChooseID As Integer, ByVal iTempID As Integer)
        oChooseForm = New ChooseForm()
        oChooseForm.iChooseID = iChooseID
        oChooseForm.iTempID = iTempID
        oChooseForm.ShowDialog()
        oRecRow = oChooseForm.oReturnRow
    End Sub
    '20120118
    ' [Purpose]: 增加iContractType参数，实现上级合同主窗体和批次主窗体都可选明细
    Protected Sub PShowChooseForm2(ByVal iChooseID As Integer, ByVal iTempID As Integer, ByVal iContractType As Integer)
        ' Also passes the contract type through iJContractType.
        oChooseForm = New ChooseForm()
        oChooseForm.iChooseID = iChooseID
        oChooseForm.iTempID = iTempID
        oChooseForm.iJContractType = iContractType
        oChooseForm.ShowDialog()
        oRecRow = oChooseForm.oReturnRow
    End Sub
    ' [End Modify]
    ' 20120320增加sAddCon参数控制采购入库中货品选择ColorDeal的过滤条件
    Protected Sub PShowChooseForm1(ByVal iChooseID As Integer, ByVal iTempID As Integer, ByVal sAddCon As String)
        ' sAddCon is passed as sRecSeleCon, an extra filter for the dialog's selection.
        oChooseForm = New ChooseForm()
        oChooseForm.iChooseID = iChooseID
        oChooseForm.iTempID = iTempID
        oChooseForm.sRecSeleCon = sAddCon
        oChooseForm.ShowDialog()
        oRecRow = oChooseForm.oReturnRow
    End Sub
    ''' <summary>
    ''' Also passes iMyJID as iJVID and this form's iFunctionID.
    ''' </summary>
    Protected Sub PShowChooseForm(ByVal iChooseID As Integer, ByVal iTempID As Integer, ByVal iMyJID As Integer)
        oChooseForm = New ChooseForm()
        oChooseForm.iChooseID = iChooseID
        oChooseForm.iTempID = iTempID
        oChooseForm.iJVID = iMyJID
        oChooseForm.iFunctionID = Me.iFunctionID
        oChooseForm.ShowDialog()
        oRecRow = oChooseForm.oReturnRow
    End Sub
    Protected Sub PShowDBTrueForm(ByVal iChooseID As Integer)
        oDBGridForm = New DBGridForm()
        oDBGridForm.iChID = iChooseID
        oDBGridForm.ShowDialog()
        oRecRow = oDBGridForm.oReturnRow
    End Sub

    '**************************************************************
    ' Purpose: 进行datatable的列头显示名称与datagrid的标题自动联动
    ' Inputs:  ByVal sDataTable As String, ByVal myDataGrid As DataGrid
    ' Outputs: True/False
    '**************************************************************
    Protected Function PGetMappingColumn(ByRef myDataset As System.Data.DataSet, ByVal myDataGrid As System.Windows.Forms.DataGrid) As Boolean
        ' Copies each grid column's HeaderText into the DataColumn.Caption whose name equals its
        ' MappingName. A Nothing dataset returns False silently. An empty first table shows
        ' message 60134 and returns False, leaving captions untouched.
        Dim bResult As Boolean = False
        If Not (myDataset Is Nothing) Then
            If myDataset.Tables(0).Rows.Count = 0 Then
                objMsg.PMsgIDFromXml(60134)
                bResult = False
                Exit Function
            Else
                Dim irowCol As System.Data.DataColumn
                Dim iGridCol As System.Windows.Forms.DataGridTextBoxColumn

                For Each irowCol In myDataset.Tables(0).Columns
                    For Each iGridCol In myDataGrid.TableStyles.Item(0).GridColumnStyles
                        ' Mismatches blank the caption until a match sets it and exits the loop. A
                        ' data column with no matching grid column therefore ends with an empty
                        ' caption.
                        If irowCol.ColumnName = iGridCol.MappingName Then
                            irowCol.Caption = iGridCol.HeaderText
                            Exit For
                        Else
                            irowCol.Caption = ""
                        End If
                    Next
                Next
                bResult = True
            End If
        End If
        Return bResult
    End Function

    '**************************************************************
    ' Purpose:验证txt的内容是数字
    '
    ' Inputs:  、txtControl As System.Windows.Forms.TextBox, ByVal sNumberFormat As String
    ' returns: 真或假
    ' [txtControl]:需要验证的控件；[sNumberFormat]：数字格式，为""控件恢复为0
    '**************************************************************
    Protected Function PAskForNumber(ByRef txtControl As System.Windows.Forms.TextBox, ByVal sNumberFormat As String) As Boolean
        ' Trimmed numeric text is accepted. When sNumberFormat is not empty, the text is rewritten
        ' through CDec and Format; for example, "12.5" with "0.00" becomes "12.50". An empty
        ' format leaves the text exactly as typed.
        Try
            If IsNumeric(Trim(txtControl.Text)) Then
                If sNumberFormat <> "" Then
                    txtControl.Text = Format(CDec(Trim(txtControl.Text)), sNumberFormat)
                End If
                Return True
            Else
                ' Non-numeric text shows message 60036, resets the box to "0", focuses it, and
                ' returns False.
                objMsg.PMsgIDFromXml(60036)
                txtControl.Text = "0"
                txtControl.Focus()
                Return False
            End If
        Catch ex As Exception
            ' Any exception while converting or formatting is handled the same way as non-numeric
            ' input.
            objMsg.PMsgIDFromXml(60036)
            txtControl.Text = "0"
            txtControl.Focus()
            Return False
        End Try
    End Function
End Class
