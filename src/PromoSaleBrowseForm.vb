' Lists promotion plans for function id 31202 (sales promotion) or 31206 (customer promotion) and
' routes toolbar actions on the selected plan to a shared edit form. Load picks the view, the
' start condition and the column list by iFunctionID, binds the grid, then fakes a seek click so
' the query dialog opens at once. Each load runs through PGetListBrowse, which turns every row's
' coded JPeriodDay into display text with PConverStr before binding. Grid mouse-up picks which
' toolbar buttons are enabled from the selected row's JUseID and JChkrID. Each action is first
' checked with PChkPower against an operation code; a refusal shows message 60091.
Imports C1.Win.C1FlexGrid

Partial Public Class PromoSaleBrowseForm
    Inherits UIBrowseForm

#Region "定义变量"

    ''' <summary>
    ''' Late-bound edit form; members such as ifunctionid and iOperationID are resolved at run time.
    ''' It must be assigned before an add, modify, check or uncheck click reaches it.
    ''' </summary>
    Public oPromoSaleBrowseForm As Object
    ''' <summary>
    ''' Used by PGetListBrowse as both the select list and the group-by clause, so every listed
    ''' column is also a grouping key. Only the two function ids handled in Load set it.
    ''' </summary>
    Public sFields As String

    Private sJID As String

    ''' <summary>
    ''' Kept between searches so each new seek can dispose the previous dialog before creating
    ''' another.
    ''' </summary>
    Private oTSReportQueryConditionForm As TSReportQueryConditionForm


#End Region

#Region "窗体的Load和Closed事件"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters here: the price header is renamed and formats are set before the first bind,
    ''' and the simulated seek runs only after the list is bound, so the grid already has its table
    ''' style when results arrive.
    ''' </summary>
    Private Sub PromoSaleBrowseForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '设置标题
        PTitleName()
        JPointSalePrice.Format = ClientDataManage.ClientPara.sPriceDecBit
        JSale3Price.Format = ClientDataManage.ClientPara.sPriceDecBit
        JPromoSalePrice.Format = ClientDataManage.ClientPara.sPriceDecBit
        JPromoSaleTaxPrice.Format = ClientDataManage.ClientPara.sPriceDecBit
        '设置Browse窗体中表头及固定列
        Select Case iFunctionID
            ' Sales promotion hides the supplier/client name and tax price columns. Contains is
            ' checked first so that Item is only asked for a column the style actually holds.
            Case 31202
                '销售促销计划
                sVTableName = "VPromoSaleBill"
                sVSelectCondition = " Where JID = -66 "
                sFields = " JID,JDeptID,JBillType,JDeptCode,JDeptName,JBillDate,JPromoSaleID," & _
                          "JIsPeriod,JIsPeriodDisp,JPeriodDay,JPeriodDayDisp,JBeginTime,JBeginTimeDisp," & _
                          "JEndTime,JEndTimeDisp,JUserID,JUserCode,JUserName,JChkrID,JChkrName,JUseID,JMemo "
                '
                If dtgPromoSaleBrowse.TableStyles(0).GridColumnStyles.Contains("JSupClientName") Then
                    dtgPromoSaleBrowse.TableStyles(0).GridColumnStyles.Remove(dtgPromoSaleBrowse.TableStyles(0).GridColumnStyles.Item("JSupClientName"))
                End If
                '
                If dtgPromoSaleBrowse.TableStyles(0).GridColumnStyles.Contains("JPromoSaleTaxPrice") Then
                    dtgPromoSaleBrowse.TableStyles(0).GridColumnStyles.Remove(dtgPromoSaleBrowse.TableStyles(0).GridColumnStyles.Item("JPromoSaleTaxPrice"))
                End If
            ' Customer promotion keeps both columns and shows the same text in the window title
            ' and the header label.
            Case 31206
                '客户促销
                Me.Text = "客户促销计划"
                lblJBillName.Text = Me.Text
                sVTableName = "VPromoSaleBill"
                sVSelectCondition = " Where JID = -66 "
                sFields = " JID,JDeptID,JBillType,JDeptCode,JDeptName,JBillDate,JPromoSaleID," & _
                          "JIsPeriod,JIsPeriodDisp,JPeriodDay,JPeriodDayDisp,JBeginTime,JBeginTimeDisp," & _
                          "JEndTime,JEndTimeDisp,JUserID,JUserCode,JUserName,JChkrID,JChkrName,JUseID,JMemo "
        End Select

        ' The click handler exits early for check, uncheck and cancel when their button is hidden,
        ' so these Visible flags also decide which of those actions can run.
        tlbUISupport.Buttons(tlbUISupport.Buttons.IndexOf(tbbPDelete)).Visible = False
        tlbUISupport.Buttons(tlbUISupport.Buttons.IndexOf(tbbPChkBill)).Visible = True
        tlbUISupport.Buttons(tlbUISupport.Buttons.IndexOf(tbbPUnChkBill)).Visible = True
        tlbUISupport.Buttons(tlbUISupport.Buttons.IndexOf(tbbPCancel)).Text = "作废"
        tlbUISupport.Buttons(tlbUISupport.Buttons.IndexOf(tbbPUnChkBill)).ImageIndex = 6
        PGetListBrowse()
        Me.Activate()
        '由于第一次进入时都会自动发送一个查找id的，所以此时要忽略该查找提示；但以后的均要显示提示!!!并且在启动后第一次按查找只能按一次才能弹出
        bFisrtEnter = True
        Dim e1 = New ToolBarButtonClickEventArgs(tbbPSeek)
        Call tlbUISupport_ButtonClick(Me, e1)
        ' Integer division on the version id: 95 \ 10 = 9 gives "配件", while 85 \ 10 = 8 gives
        ' "规格".
        If Not SystemShare.SystemPara.iVerID \ 10 = 9 Then
            JModel.HeaderText = "规格"
        Else
            JModel.HeaderText = "配件"
        End If
    End Sub

    ''' <summary>
    ''' If the query returns Nothing, the grid keeps whatever it was bound to before. The mapping
    ''' name is set before binding so the existing table style applies to the new table.
    ''' </summary>
    Private Sub PGetListBrowse()
        listDataset = objClientData.PSelectByOrderFieldsWithCut(sVTableName, _
            sFields, sVSelectCondition, " group by " & sFields, True)

        If listDataset IsNot Nothing Then
            dtgPromoSaleBrowse.TableStyles(0).MappingName = sVTableName

            PConVerJPeriodDayDisp()

            dtgPromoSaleBrowse.SetDataBinding(listDataset, sVTableName)
        End If
    End Sub
    '把每行的定时日期转化为显示文字
    Private Sub PConVerJPeriodDayDisp()
        Dim dr As DataRow
        ' JPeriodDay must hold a non-empty string, because PConverStr reads its first character.
        For Each dr In listDataset.Tables(sVTableName).Rows
            dr("JPeriodDayDisp") = PConverStr(dr("JPeriodDay"))
        Next
    End Sub
    '转化定时日期显示为 "每周，星期一，星期二，星期三，星期四,...;每天；定期"
    Private Function PConverStr(ByVal sOldPeriodStr As String) As String
        Dim i As Integer
        Dim sBuf As String

        sBuf = Nothing
        Select Case sOldPeriodStr.Chars(0)
            Case "E"
                '每天
                sBuf = "每天"
            Case "W"
                '每周，星期1，星期2，星期5
                sBuf = "每周"
                For i = 1 To sOldPeriodStr.Length - 1
                    Select Case sOldPeriodStr.Chars(i)
                        Case "0"
                            sBuf = sBuf & ",星期日"
                        Case "1"
                            sBuf = sBuf & ",星期一"
                        Case "2"
                            sBuf = sBuf & ",星期二"
                        Case "3"
                            sBuf = sBuf & ",星期三"
                        Case "4"
                            sBuf = sBuf & ",星期四"
                        Case "5"
                            sBuf = sBuf & ",星期五"
                        Case "6"
                            sBuf = sBuf & ",星期六"
                    End Select
                Next
            Case "M"
                '每月，1，2，5日
                sBuf = "每月"
                ' Monthly code table: 1–9 are days 1–9, 0 is day 10, and A–L are days 11–22. For
                ' example, "M1AU" becomes "每月,1日,11日,31日".
                For i = 1 To sOldPeriodStr.Length - 1
                    Select Case sOldPeriodStr.Chars(i)
                        Case "1"
                            sBuf = sBuf & ",1日"
                        Case "2"
                            sBuf = sBuf & ",2日"
                        Case "3"
                            sBuf = sBuf & ",3日"
                        Case "4"
                            sBuf = sBuf & ",4日"
                        Case "5"
                            sBuf = sBuf & ",5日"
                        Case "6"
                            sBuf = sBuf & ",6日"
                        Case "7"
                            sBuf = sBuf & ",7日"
                        Case "8"
                            sBuf = sBuf & ",8日"
                        Case "9"
                            sBuf = sBuf & ",9日"
                        Case "0"
                            sBuf = sBuf & ",10日"
                        Case "A"
                            sBuf = sBuf & ",11日"
                        Case "B"
                            sBuf = sBuf & ",12日"
                        Case "C"
                            sBuf = sBuf & ",13日"
                        Case "D"
                            sBuf = sBuf & ",14日"
                        Case "E"
                            sBuf = sBuf & ",15日"
                        Case "F"
                            sBuf = sBuf & ",16日"
                        Case "G"
                            sBuf = sBuf & ",17日"
                        Case "H"
                            sBuf = sBuf & ",18日"
                        Case "I"
                            sBuf = sBuf & ",19日"
                        Case "J"
                            sBuf = sBuf & ",20日"
                        Case "K"
                            sBuf = sBuf & ",21日"
                        Case "L"
                            sBuf = sBuf & ",22日"
                        ' N stands for 23 and M for 24, the reverse of alphabetical order; O–U
                        ' then cover 25–31. Any code that writes JPeriodDay has to use this same
                        ' table.
                        Case "N"
                            sBuf = sBuf & ",23日"
                        Case "M"
                            sBuf = sBuf & ",24日"
                        Case "O"
                            sBuf = sBuf & ",25日"
                        Case "P"
                            sBuf = sBuf & ",26日"
                        Case "Q"
                            sBuf = sBuf & ",27日"
                        Case "R"
                            sBuf = sBuf & ",28日"
                        Case "S"
                            sBuf = sBuf & ",29日"
                        Case "T"
                            sBuf = sBuf & ",30日"
                        Case "U"
                            sBuf = sBuf & ",31日"
                    End Select
                Next

            Case "N"
                '定期
                sBuf = "不定期"
        End Select
        Return sBuf
    End Function

    '选择工具条上每一个按纽触发的事件
    Protected Overrides Sub tlbUISupport_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        Dim sPromoSaleList As String = "T" & sVTableName.Substring(1)
        Dim oPromoSaleList As DataRow
        Dim sIspdobj As String
        Dim foundRows() As DataRow
        Dim oVDefBtnDataView As DataView
        Dim oTDefBtnDataView As DataView
        Dim ex1 As Exception
        Dim ex2 As Exception
        Dim ex3 As Exception

        Select Case CStr(e.Button.Tag)
            Case "PAdding"
                '增加
                If objClientData.PChkPower(iFunctionID, 35010) Then
                    '
                    oPromoSaleBrowseForm.ifunctionid = iFunctionID
                    oPromoSaleBrowseForm.iOperationID = 35010
                    oPromoSaleBrowseForm.iUseTypeID = 0
                    oPromoSaleBrowseForm.ShowDialog()
                    '
                    For Each oPromoSaleList In listDataset.Tables(sVTableName).Rows
                        '排除已删除的行，触发源会认为它已空
                        If oPromoSaleList.RowState <> DataRowState.Deleted Then
                            sIspdobj = oPromoSaleList("JPeriodDayDisp").Chars(0)
                            ' Only rows whose display text still starts with a single-byte
                            ' character, such as a raw code letter, are converted again. Rows
                            ' already showing Chinese text keep it.
                            If Asc(sIspdobj) < 256 And Asc(sIspdobj) >= 0 Then
                                '效验第一个字符是否为英文
                                oPromoSaleList("JPeriodDayDisp") = PConverStr(oPromoSaleList("JPeriodDay"))
                            End If
                        End If
                    Next
                Else
                    '如无权则提示用户
                    objMsg.PMsgIDFromXml(60091)
                End If

            Case "PModify"
                '修改
                If objClientData.PChkPower(iFunctionID, 35020) Then
                    iOperationID = 35020

                    ' PGetClickGridRowID reads JID from the clicked row over the current
                    ' (non-deleted) rows. A result of -1 means no row was picked, and nothing
                    ' opens.
                    iMOdifyID = SystemShare.SystemLogic.PGetClickGridRowID(New DataView(listDataset.Tables(0), "", _
                    "", DataViewRowState.CurrentRows), dtgPromoSaleBrowse, "JID")
                    '
                    If iMOdifyID <> -1 Then
                        PUseModifyForm(oPromoSaleBrowseForm, iFunctionID, iMOdifyID, 0)
                        '
                        foundRows = listDataset.Tables(0).Select("JID = " & iMOdifyID)
                        If foundRows.Length > 0 Then
                            foundRows(0)("JPeriodDayDisp") = PConverStr(foundRows(0)("JPeriodDay"))
                        End If
                    End If
                Else
                    '如无权则提示用户
                    objMsg.PMsgIDFromXml(60091)
                End If
            Case "PChkBill"
                '审核
                ' 判断按从viewtooldefbtn传来的可用属性
                If Not tlbUISupport.Buttons(tlbUISupport.Buttons.IndexOf(tbbPChkBill)).Visible Then Exit Sub
                ' Check and uncheck share operation code 35040. They differ only in the mode
                ' passed to PUseModifyForm: 1 for check, 2 for uncheck, and 0 for modify.
                If objClientData.PChkPower(iFunctionID, 35040) Then
                    oVDefBtnDataView = New DataView(listDataset.Tables(0), Nothing, Nothing, DataViewRowState.CurrentRows)

                    If oVDefBtnDataView IsNot Nothing Then
                        ' An empty list skips the lookup, so no form opens when nothing is loaded.
                        If oVDefBtnDataView.Count > 0 Then
                            iMOdifyID = SystemShare.SystemLogic.PGetClickGridRowID(oVDefBtnDataView, dtgPromoSaleBrowse, "JID")
                            If iMOdifyID <> -1 Then
                                PUseModifyForm(oPromoSaleBrowseForm, iFunctionID, iMOdifyID, 1)
                            End If
                        End If
                    End If
                Else
                    '如无权则提示用户
                    objMsg.PMsgIDFromXml(60091)
                End If
            Case "PUnChkBill"
                '反审核
                ' 判断按从viewtooldefbtn传来的可用属性
                If Not tlbUISupport.Buttons(tlbUISupport.Buttons.IndexOf(tbbPUnChkBill)).Visible Then Exit Sub
                If objClientData.PChkPower(iFunctionID, 35040) Then
                    oTDefBtnDataView = New DataView(listDataset.Tables(0), Nothing, Nothing, DataViewRowState.CurrentRows)
                    If oTDefBtnDataView IsNot Nothing Then
                        If oTDefBtnDataView.Count > 0 Then
                            iMOdifyID = SystemShare.SystemLogic.PGetClickGridRowID(oTDefBtnDataView, dtgPromoSaleBrowse, "JID")
                            If iMOdifyID <> -1 Then
                                PUseModifyForm(oPromoSaleBrowseForm, iFunctionID, iMOdifyID, 2)
                            End If
                        End If
                    End If
                Else
                    '如无权则提示用户
                    objMsg.PMsgIDFromXml(60091)
                End If

            Case "PDelete"
                '删除

            Case "PCancel"
                '作废
                If Not tlbUISupport.Buttons(tlbUISupport.Buttons.IndexOf(tbbPCancel)).Visible Then Exit Sub
                ' The list is reloaded only when PCancelBrowseBill reports success, so a refused
                ' or failed cancel leaves the grid as it was.
                oVDefBtnDataView = New DataView(listDataset.Tables(0), Nothing, Nothing, DataViewRowState.CurrentRows)
                If objClientData.PChkPower(iFunctionID, 35030) Then
                    If PCancelBrowseBill(oVDefBtnDataView, dtgPromoSaleBrowse) Then
                        PGetListBrowse()
                    End If
                Else
                    '如无权则提示用户
                    objMsg.PMsgIDFromXml(60091)
                End If
            Case "PSeek"
                '查找
                If objClientData.PChkPower(iFunctionID, 35060) Then
                    ' 检索条件窗口使用TSReportQueryConditionForm 窗体
                    If Me.oTSReportQueryConditionForm IsNot Nothing Then Me.oTSReportQueryConditionForm.Dispose()
                    ' The dialog gets iFunctionID as its report id, so each promotion type uses
                    ' its own condition set.
                    Me.oTSReportQueryConditionForm = New TSReportQueryConditionForm()
                    Me.oTSReportQueryConditionForm.iReportJID = Me.iFunctionID
                    Me.oTSReportQueryConditionForm.Text = "促销计划查询"
                    Me.oTSReportQueryConditionForm.ShowDialog()
                    Try

                        If Me.oTSReportQueryConditionForm.bIsCarryOut Then
                            ' The dialog's first condition is extended so that rows with JUseID -1
                            ' and rows of other bill types drop out. For 31206, " and JUseID<>-1
                            ' and JBillType= 31206" is appended.
                            Me.sVSelectCondition = Me.oTSReportQueryConditionForm.sSelectCondition(0)
                            Me.sVSelectCondition = Me.sVSelectCondition & " and JUseID<>-1" & _
                                " and JBillType= " & Me.iFunctionID
                            PGetListBrowse()
                        End If
                    Catch ex1
                        ' Any error while building the condition or reloading ends up here with
                        ' message 60114, and the previous list stays bound.
                        objMsg.PMsgIDFromXml(60114)
                    End Try
                Else
                    ' The refusal is skipped only on the simulated first-entry click, and later
                    ' refusals always show.
                    If Not bFisrtEnter Then objMsg.PMsgIDFromXml(60091)
                    bFisrtEnter = False
                End If
            Case "PCalculator"
                '打开计算器
                Try
                    ' If the calculator or the help file fails to start, the click is simply
                    ' ignored.
                    Process.Start("calc.exe")
                Catch ex2
                    Exit Sub
                End Try
            Case "PHelp"
                '帮助
                Try
                    Process.Start(Application.StartupPath & "\StartNetHelp.CHM")
                Catch ex3
                    Exit Sub
                End Try
            Case "PExcel"
                '导出
                Dim obuildReportControls(2) As Control
                ' Only slot 0 of the control array is filled, holding the label whose text becomes
                ' the sheet header. Export stops if PGetMappingColumn returns False.
                If objClientData.PChkPower(iFunctionID, 35050) Then
                    obuildReportControls(0) = lblJBillName  '设定表头所在的控件
                    '
                    If Not PGetMappingColumn(listDataset, dtgPromoSaleBrowse) Then Exit Sub
                    oPrint = New Print()
                    oPrint.PLoadToExcel(listDataset, obuildReportControls, lblJBillName.Text)
                Else
                    '如无权则提示用户
                    objMsg.PMsgIDFromXml(60091)
                End If
            Case "PExit"
                '退出
                Me.Close()
        End Select
    End Sub

    Private Sub PromoSaleBrowseForm_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Releases this form's registration, keyed by function id, so that a later open creates a
        ' fresh instance.
        DelInstance(iFunctionID)
    End Sub

    ''' <summary>
    ''' The selected grid row indexes the view of current rows, which assumes the grid order matches
    ''' the view order. Any error, such as an index of -1, is swallowed, and the toolbar keeps its
    ''' previous state.
    ''' </summary>
    Private Sub dtgPromoSaleBrowse_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtgPromoSaleBrowse.MouseUp
        Dim oDataView As DataView

        If dtgPromoSaleBrowse.CurrentRowIndex <> -1 Then
            dtgPromoSaleBrowse.Select(dtgPromoSaleBrowse.CurrentRowIndex)
        End If

        oDataView = New DataView(listDataset.Tables(0), Nothing, Nothing, DataViewRowState.CurrentRows)
        Try
            If oDataView IsNot Nothing AndAlso oDataView.Count <> 0 AndAlso Me.iDoubleClickID = 0 Then
                ' A row with JUseID -1 enables only adding, export, bill, seek and expense.
                ' Otherwise a row with JChkrID above zero counts as checked and offers uncheck,
                ' while an unchecked row offers check.
                If oDataView(dtgPromoSaleBrowse.CurrentRowIndex)("JUseID") = -1 Then
                    Me.sTlbArray = New String() {"PAdding", "PExcel", "PBill", "PSeek", "PExpense"}
                Else
                    Select Case iFunctionID
                        Case 31202, 31206
                            '销售/客户促销
                            If oDataView(dtgPromoSaleBrowse.CurrentRowIndex)("JChkrID") > 0 Then
                                Me.sTlbArray = New String() {"PAdding", "PModify", "PUnChkBill", "PSet", "PExcel", "PSeek", "PDelete", "PCancel"}
                            Else
                                Me.sTlbArray = New String() {"PAdding", "PModify", "PChkBill", "PSet", "PCancel", "PExcel", "PSeek", "PDelete", "PCancel"}
                            End If
                        Case Else
                            Me.sTlbArray = New String() {"PAdding", "PModify", "PChkBill", "PUnChkBill", "PSet", "PAutoGen", "PCancel", "PExcel", "PProduct", "PBill", "PSeek", "PExpense", "PDelete"}
                    End Select
                End If
                ' The chosen tag list is handed to PCtlToolBarOper with 4 and the Enable status.
                Call PCtlToolBarOper(tlbUISupport, sTlbArray, 4, ToolBarButtonStatus.Enable)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A double-click takes the full modify path, including the permission check; any exception is
    ''' shown in a message box.
    ''' </summary>
    Private Sub dtgPromoSaleBrowse_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgPromoSaleBrowse.DoubleClick
        Try
            Dim e1 As New ToolBarButtonClickEventArgs(tbbPModify)
            Call tlbUISupport_ButtonClick(Me, e1)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

    Private Sub PromoSaleBrowseForm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Each activation puts the window back to normal size, undoing minimise or maximise.
        Me.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' The retail price column header comes from the custom field-name table's entry for
    ''' JPointSalePrice. It falls back to "零售价" when the query returns nothing or no rows.
    ''' </summary>
    Private Sub PTitleName()
        Dim sBuf As String
        Dim oDataset As DataSet
        oDataset = objClientData.PSelectByOrderFields("TCustomFieldsName", " * ", " where JFieldName='JPointSalePrice'", "")
        If oDataset IsNot Nothing Then
            If oDataset.Tables(0).Rows.Count = 0 Then
                sBuf = "零售价"
            Else
                sBuf = CStr(oDataset.Tables(0).Rows(0).Item("JCustomName"))
            End If
        Else
            sBuf = "零售价"
        End If
        JPointSalePrice.HeaderText = sBuf
    End Sub

End Class
