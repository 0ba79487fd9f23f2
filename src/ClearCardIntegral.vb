''' <summary>
''' Gathers the scope for a member-card points reset and passes it to
''' objClientData.PClearCardIntegral. A department and a member card are picked through chooser
''' forms or typed as codes, and each resolves to an ID. The department ID is held in iJID(1), and
''' the card becomes an " and JID=" filter in sCondition(2). On confirm, btnSure_Click puts the
''' optional bill-date range in slot 1, the two quantity flags in slots 3 and 4 and the clear date
''' in slot 5, then asks the user before calling. Picking a department blanks the card, because the
''' card lookup depends on the department.
''' </summary>
Public Class ClearCardIntegral
    ''' <summary>
    ''' Index 1 holds the chosen department ID (0 means none) and index 2 holds the card ID returned
    ''' by the chooser.
    ''' </summary>
    Public iJID(91) As Integer              '主要字段ID存储(基本信息内容)
    ''' <summary>
    ''' Set by each chooser button just before the chooser opens, so PIsChoose knows which condition
    ''' to write.
    ''' </summary>
    Public iBillFunctionID As Integer       '单据类型
    Public sSelectCondition(91) As String   '保存查找选择条件
    Private sCmdText As String              'SQL语句
    ''' <summary>
    ''' Slots used: 1 is the date WHERE clause, 2 is the card filter, 3 and 4 are the "1"/"0"
    ''' quantity flags, and 5 is the clear date.
    ''' </summary>
    Private sCondition(10) As String        '条件数组
    Private oDataAnalyse As New DataAnalyse 'sCmdText分析 
    '窗体加载
    Private Sub ClearCardIntegral_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failure here is swallowed, leaving the pickers at their designer values.
        Try
            ' Today's day number is capped at the last day of the working month (the 31st
            ' becomes the 30th in a 30-day month), so the constructor accepts it and the
            ' remaining lines run, leaving the range pickers disabled.
            dtpJClearDate.Value = New Date(ClientPara.iCurYear, ClientPara.iCurMonth, Math.Min(Now.Day, DateTime.DaysInMonth(ClientPara.iCurYear, ClientPara.iCurMonth)))
            dtpJEndDate.Value = New Date(ClientPara.iCurYear, ClientPara.iCurMonth, Math.Min(Now.Day, DateTime.DaysInMonth(ClientPara.iCurYear, ClientPara.iCurMonth)))
            ' The default range covers the two years ending on the working-month date.
            dtpJBeginDate.Value = dtpJEndDate.Value.AddYears(-2)
            dtpJBeginDate.Enabled = False
            dtpJEndDate.Enabled = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' 键盘处理
    ''' </summary>
    ''' <returns>键盘处理后的返回值</returns>
    ''' <remarks>对键盘响应事件进行处理</remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Enter is turned into a Tab keystroke so it moves focus to the next field, and every
        ' other key goes to the base handling.
        Select Case keyData
            Case Keys.Enter '回车
                SendKeys.Send("{tab}")
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select

    End Function
    '部门按下钮
    Private Sub btnJDeptID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJDeptID.Click
        iBillFunctionID = 30631        '单据类型
        PShowChooseForm(30101)
        PIsChoose(idxJDeptID, "JClassName", 1)
        ' The card filter depends on the department (see txtJCardCode_Leave and the iJID(1) passed
        ' to the card chooser), so a new department invalidates the current card.
        txtJCardCode.Text = ""
        sCondition(2) = ""
    End Sub
    '会员名称按钮
    Private Sub btnJCardCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJCardCode.Click
        iBillFunctionID = 30632        '单据类型
        ' The current department ID is passed so the card chooser can be limited to that
        ' department.
        PShowChooseForm1(30635, iJID(1))
        PIsChoose(txtJCardCode, "JEmpName", 2)
    End Sub
    ''' <summary>
    ''' 从选择窗体取值
    ''' </summary>
    ''' <param name="oidxControl">显示名称的文本框</param>
    ''' <param name="sRecFieldName">名称对应的字段名</param>
    ''' <param name="iJIDNumber">JID的数组号</param>
    ''' <remarks>接收选择窗体返回的值</remarks>
    Protected Sub PIsChoose(ByVal oidxControl As TextBox, ByVal sRecFieldName As String, ByVal iJIDNumber As Integer)
        Try
            ' oRecRow is the row the chooser left behind. Its ID column may be named JDeptID or
            ' JID, and if neither exists iJID keeps its old value.
            Select Case iJIDNumber                                  'JID的数组号
                Case 1
                    If oRecRow.Table.Columns.Contains("JDeptID") Then
                        iJID(iJIDNumber) = oRecRow.Item("JDeptID")  '取值
                    ElseIf oRecRow.Table.Columns.Contains("JID") Then
                        iJID(iJIDNumber) = oRecRow.Item("JID")  '取值
                    End If
                Case 2
                    If oRecRow.Table.Columns.Contains("JID") Then
                        iJID(iJIDNumber) = oRecRow.Item("JID")  '取值
                    End If
            End Select
            Select Case iBillFunctionID
                Case 30631
                    ' Mid from position 4 drops the three-letter prefix, so "idxJDeptID" with ID
                    ' 12 gives " and JDeptID = 12".
                    sSelectCondition(iJIDNumber) = " and " & Mid(oidxControl.Name, 4) & " = " & iJID(iJIDNumber)
                Case 30632
                    sCondition(2) = " and JID= " & iJID(iJIDNumber)
            End Select
            oidxControl.Text = oRecRow.Item(sRecFieldName)          '显示割名称
            ' Moves focus on as if the user had tabbed out of the field.
            SendKeys.Send("{TAB}")
        Catch ex As Exception
        End Try
    End Sub
    '确定
    Private Sub btnSure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSure.Click
        Try
            ' PGetDataTime returns False only when the range is on and the begin date is after the
            ' end date.
            If Not PGetDataTime() Then                                      '判断是否有时段
                objMsg.PMsgIDFromXml(60037)
                Exit Sub
            End If
            If idxJDeptID.Text.Trim = "" Then                               '没有选择，设定为0
                iJID(1) = 0
            End If
            ' Always the last day of the clear date's month, e.g. a February clear date in a
            ' leap year gives day 29; "HH" is the 24-hour clock.
            sCondition(5) = Format(dtpJClearDate.Value, "yyyy-MM-" & DateTime.DaysInMonth(dtpJClearDate.Value.Year, dtpJClearDate.Value.Month) & " HH:mm:ss")
            ' If neither quantity box is ticked, the routine stops here without any message.
            If Not PGetCondition() Then Exit Sub
            ' The reset runs only if the user answers yes to the confirmation.
            If Not objMsg.PMsgAskIDFromXmlBybtn2(60802) Then Exit Sub       '如果否的话，退出
            If objClientData.PClearCardIntegral(sCondition, iJID(1), ClientPara.iUserID) Then
                objMsg.PMsgIDFromXml(6080)                                  '清零成功
                Me.Close()

            Else
                objMsg.PMsgIDFromXml(6081)
            End If

        Catch ex As Exception
            ' An exception anywhere in the sequence shows the same failure message as a False
            ' result.
            objMsg.PMsgIDFromXml(6081)
        End Try
    End Sub
    '取消
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Function PGetDataTime() As Boolean
        ' With the range switched off, slot 1 is blank, so the bill date adds no restriction.
        If Not chkTip.Checked = True Then
            sCondition(1) = ""
            Return True
        End If
        If dtpJBeginDate.Value > dtpJEndDate.Value Then
            ' Exit Function returns the default False, which makes the caller show message 60037.
            Exit Function
        End If
        Dim iBeginDate As Integer = Format(dtpJBeginDate.Value, "yyyyMMdd")
        Dim iEndDate As Integer = Format(dtpJEndDate.Value, "yyyyMMdd")
        ' Each bill date is reduced to the same yyyyMMdd integer, so month 3 day 5 becomes
        ' yyyy0305, and the dates are compared as plain numbers.
        sCondition(1) = " WHERE  YEAR(JBillDate) * 10000 + MONTH(JBillDate)*100 + DAY(JBillDate) >= " & iBeginDate & " AND YEAR(JBillDate) * 10000 + MONTH(JBillDate) * 100 + DAY(JBillDate) <= " & iEndDate & ""
        Return True
    End Function
    Private Sub idxJDeptID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJDeptID.Leave
        PidxJDeptID_Leave(sender, e)
    End Sub
    ''' <summary>
    ''' 机构
    ''' </summary>
    ''' <remarks>将部门选择中的数据取出</remarks>
    Protected Sub PidxJDeptID_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clearing the text also clears the department ID, even when the code check below is
        ' skipped.
        If idxJDeptID.Text.Trim = "" Then         '没有选择，设定为0
            iJID(1) = 0
        End If
        If PChkIdxText(idxJDeptID.Text) Then            '处理数据
            ' Single quotes are doubled before the code goes into SQL, and the lookup is limited
            ' to VUserDeptFunc rows for the current user.
            sVSelectCondition = " Where JClassCode = '" & Replace(Trim(idxJDeptID.Text), "'", "''") & "' and JUserID = " & ClientPara.iUserID
            Dim sTableName As String = "VUserDeptFunc"
            oIDName = PCodetoIDName(sVSelectCondition, sTableName, "JClassName", "JDeptID")
            ' An ID of 0 means no matching code, so the field is cleared and focus stays on it.
            If oIDName.iID = 0 Then                     '判断是否存在
                idxJDeptID.Focus()
                idxJDeptID.Text = ""                    '不存在清空
                iJID(1) = 0
            Else
                idxJDeptID.Text = oIDName.sName         '存在显示名称
                iJID(1) = oIDName.iID
            End If
            txtJCardCode.Text = ""
            sCondition(2) = ""
        End If
    End Sub
    Private Function PGetCondition() As Boolean
        Dim bflag As Boolean = False
        If chkJEndQty.Checked = True Then
            sCondition(3) = "1"
            bflag = True
        Else
            sCondition(3) = "0"
        End If
        If chkJYearQty.Checked = True Then
            sCondition(4) = "1"
            bflag = True
        Else
            sCondition(4) = "0"
        End If
        Return bflag
    End Function

    Private Sub idxJDeptID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJDeptID.GotFocus
        ' Keeps the trimmed text as it was on entry in the shared sIdxTxChange.
        sIdxTxChange = Trim(idxJDeptID.Text)                        '当前文本值
    End Sub
    Private Sub txtJCardCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJCardCode.GotFocus
        sIdxTxChange = Trim(txtJCardCode.Text)                        '当前文本值
    End Sub
    Private Sub txtJCardCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJCardCode.Leave
        If txtJCardCode.Text.Trim = "" Then
            sCondition(2) = ""
        End If
        If PChkIdxText(txtJCardCode.Text) Then
            ' Without a department, the card code is looked up across all of TMemberCard;
            ' otherwise it must also match JDeptID.
            If iJID(1) = 0 Then
                sVSelectCondition = " Where JEmpCode='" & Replace(txtJCardCode.Text, "'", "''") & "'" '检查代码
            Else
                sVSelectCondition = " Where JEmpCode='" & Replace(txtJCardCode.Text, "'", "''") & "' and JDeptID=" & iJID(1) '检查代码
            End If
            Dim sTableName As String = "TMemberCard"
            oIDName = PCodetoIDName(sVSelectCondition, sTableName, "JEmpName", "JID")
            If oIDName.iID = 0 Then                     '判断是否存在
                txtJCardCode.Focus()
                txtJCardCode.Text = ""                    '不存在清空
                sCondition(2) = ""
            Else
                txtJCardCode.Text = oIDName.sName         '存在显示名称
                ' Produces the same kind of filter as the chooser path in PIsChoose.
                sCondition(2) = " and JID=" & oIDName.iID
            End If
        End If
    End Sub

    Private Sub chkTip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTip.CheckedChanged
        ' The range pickers are usable only while the date-range box is ticked, which matches the
        ' disabled state set at load.
        If chkTip.Checked = True Then
            dtpJBeginDate.Enabled = True '显示开始日期和结束日期
            dtpJEndDate.Enabled = True '显示开始日期和结束日期
        Else
            dtpJBeginDate.Enabled = False '显示开始日期和结束日期
            dtpJEndDate.Enabled = False '显示开始日期和结束日期
        End If

    End Sub
End Class
