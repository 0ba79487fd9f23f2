Imports SystemShare
Imports ClientDataManage

Partial Public Class UISupportForm
    Inherits ImeForm

    ''' <summary>
    ''' 审核前检查单据表体的库存：单据头 oBillRow 为当前单据，按其仓库 JStockID 与表体数量 JGridQty 检查现存量。
    ''' </summary>
    Private Function PChkStockQtyInBill(ByVal oMyGridDV As DataView, ByVal oBillRow As DataRow) As Boolean
        ' objRow is set first because PChkStockQty reads objRow("JID") to tell a new bill from a
        ' saved one and to look up its saved quantities.
        objRow = oBillRow
        ' Passing True makes PChkStockQty compare against current stock (JNowQty or JStockQty)
        ' rather than shippable stock.
        Return PChkStockQty(oMyGridDV, CType(oBillRow("JStockID"), Integer), "JGridQty", True)
    End Function

    ''' <summary>
    ''' 逐级审核的当前级别：级别 2 到 iLevelCount 中第一个尚未审核（JchkrIDn 不大于 0）的级别；
    ''' 各级都已审核时返回 iLevelCount + 1，即最终审核 JChkrID。iStartLevel 大于 1 时从该级开始找。
    ''' </summary>
    Private Function PGetCurLevel(ByVal oBillRow As DataRow, ByVal iLevelCount As Integer, ByVal iStartLevel As Integer) As Integer
        Dim iLevel As Integer
        ' The search starts at level 2 at the lowest and stops at 5. With iLevelCount 3 and
        ' iStartLevel 1, levels 2 and 3 are checked, and if both are set the result is 4.
        For iLevel = Math.Max(2, iStartLevel) To Math.Min(iLevelCount, 5)
            ' A missing level column ends the search, so the result is then iLevelCount + 1, as if
            ' every level were done.
            If Not oBillRow.Table.Columns.Contains("JchkrID" & iLevel) Then Exit For
            If CType(oBillRow("JchkrID" & iLevel), Integer) <= 0 Then Return iLevel
        Next
        Return iLevelCount + 1
    End Function

    ''' <summary>
    ''' 逐级审核一级：当前操作员须是该单据类型第 iLevel 级的审核人（TSetLevelCheckgrid），并通过
    ''' PReMulitLevelChk 的顺序与金额检查，然后把 JchkrIDn 写为当前操作员。
    ''' 返回 0：各级已审完，继续做最终审核；1：本级审核成功；2：不能审核。
    ''' </summary>
    Private Function PMulitLevelUpdate(ByVal oBillRow As DataRow, ByVal sTName As String, ByVal iLevel As Integer) As Integer
        Dim sFileName As String
        Dim oSetDS As DataSet
        Dim oChkRow As DataRow
        Dim oCol As DataColumn
        Dim sBalance As String = "0"

        oSetDS = objClientData.PRunSelectCmd("SELECT tsb.*,tsg.Jlevel,tsg.JUserID,tsg.JCheckAmt,tsg.JCheckType FROM TSetLevelCheckBill tsb left outer join TSetLevelCheckgrid tsg on tsb.jid=tsg.jbillid WHERE tsb.JBillType=" & oBillRow("JBillType"), True)
        ' A level above the highest configured JCheckLevel is the final check. With a highest
        ' level of 3, iLevel 4 gives JChkrID and iLevel 3 gives JchkrID3.
        If iLevel > CType(oSetDS.Tables(0).Compute("max(JCheckLevel)", ""), Integer) Then
            sFileName = "JChkrID"
        Else
            sFileName = "JchkrID" & iLevel
        End If
        ' For the final check, any setting row of the user matches. For a level check, the row
        ' must also carry that Jlevel.
        Dim oSetRows() As DataRow = oSetDS.Tables(0).Select("JUserID=" & ClientPara.iUserID & IIf(sFileName = "JChkrID", "", " and Jlevel=" & iLevel))
        If oSetRows.Length = 0 Then
            ' A user not configured for the final check gets 0 with no message, while one not
            ' configured for a middle level is refused.
            If sFileName = "JChkrID" Then Return 0
            objMsg.PMsgIDFromXml(610019)
            Return 2
        End If

        '审核设置与单据合为一行，供 PReMulitLevelChk 检查
        Dim oChkTable As DataTable = oSetDS.Tables(0).Clone()
        ' Bill columns missing from the setting schema are added with their own types, so one row
        ' can hold both.
        For Each oCol In oBillRow.Table.Columns
            If Not oChkTable.Columns.Contains(oCol.ColumnName) Then oChkTable.Columns.Add(oCol.ColumnName, oCol.DataType)
        Next
        oChkRow = oChkTable.NewRow()
        For Each oCol In oBillRow.Table.Columns
            oChkRow(oCol.ColumnName) = oBillRow(oCol.ColumnName)
        Next
        ' Setting values are copied after bill values, so for a column name in both tables the
        ' setting row's value is kept.
        For Each oCol In oSetDS.Tables(0).Columns
            oChkRow(oCol.ColumnName) = oSetRows(0)(oCol.ColumnName)
        Next
        oChkTable.Rows.Add(oChkRow)
        If oChkRow.Table.Columns.Contains("JBillAmt") Then sBalance = CStr(oChkRow("JBillAmt"))

        If Not PReMulitLevelChk(sFileName, oChkRow, iLevel - 1, sBalance) Then Return 2
        ' The final check writes nothing here and returns 0 once PReMulitLevelChk passes.
        If sFileName = "JChkrID" Then Return 0
        objClientData.PUpdateBillByCmd("Update " & sTName & " set " & sFileName & "=" & ClientPara.iUserID & " where JID=" & oBillRow("JID"), CType(oBillRow("JID"), Integer), oBillRow("JBillType"), CStr(oBillRow("JDeptID")), 0, "")
        Return 1
    End Function

    ''' <summary>
    ''' 工具栏不取键盘焦点（如 Windows 的工具栏）：点按钮后的 Enter、空格仍归窗体上有焦点的控件，
    ''' 不会再运行鼠标下的按钮。
    ''' </summary>
    Private Sub tlbUISupport_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlbUISupport.HandleCreated
        ' SetStyle is protected on Control, so it is reached by reflection as a non-public
        ' instance method.
        GetType(Control).GetMethod("SetStyle", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(sender, New Object() {ControlStyles.Selectable, False})
    End Sub

    ''' <summary>
    ''' Runs on Load, when the designer's controls exist, so each number box is adjusted once.
    ''' </summary>
    Private Sub UISupportForm_FitUpDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PFitUpDownText(Me)
    End Sub

    ''' <summary>
    ''' Mono 的数字框（NumericUpDown）里，文本框停靠时占满整个控件，上下按钮压在它的右端，
    ''' 右对齐的数字被按钮盖住：文本框移到最前，停靠时只占按钮左边。
    ''' </summary>
    Private Sub PFitUpDownText(ByVal oParent As Control)
        For Each oCtl As Control In oParent.Controls
            ' Number boxes are not searched inside. Other controls are searched recursively, so
            ' boxes in panels are reached.
            If TypeOf oCtl Is UpDownBase Then oCtl.Controls.OfType(Of TextBox)().First().BringToFront() Else PFitUpDownText(oCtl)
        Next
    End Sub

    ''' <summary>数据集有第一张表且表中有行。</summary>
    Protected Function PDSHasRows(ByVal oDataSet As DataSet) As Boolean
        ' AndAlso stops at the first failing test, so Nothing or a dataset without tables returns
        ' False without touching Tables(0).
        Return Not oDataSet Is Nothing AndAlso oDataSet.Tables.Count > 0 AndAlso oDataSet.Tables(0).Rows.Count > 0
    End Function

End Class
