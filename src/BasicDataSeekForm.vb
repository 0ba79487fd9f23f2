''' <summary>
''' The seek dialog's events: each idx box takes a code, checked on Leave and turned into its id;
''' each button opens the matching picker; btnPSure builds sVSelectCondition for iOperationID.
''' </summary>
Partial Public Class BasicDataSeekForm

    ''' <summary>
    ''' InitializeComponent builds the panels and boxes that the Load handler shows and sizes.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub BasicDataSeekForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the fields the condition of iOperationID reads are shown; the buttons follow them.
        Dim oShown() As Panel
        ' Only the listed panels are set visible. For 31220 these are the goods and class fields,
        ' for 30909 the goods code and name, and for any other id the customer/supplier fields.
        Select Case iOperationID
            Case 31220
                oShown = New Panel() {pnlJGoodsCode, pnlJGoodsName, pnlJClassCode, pnlJClassName2, pnlJClassName3}
            Case 30909
                oShown = New Panel() {pnlJGoodsCode, pnlJGoodsName}
            Case Else
                oShown = New Panel() {pnlJCode, pnlJName, pnlJDeptID, pnlJClassID, pnlJAreaID}
        End Select
        For Each p As Panel In oShown
            p.Visible = True
        Next
        ' The layout is done first so that Bottom of each shown panel is current. The condition
        ' area then ends 8 pixels below the lowest of them. oShown is never empty, so Max always
        ' has a value.
        pnlCondition.PerformLayout()
        pnlCondition.Height = oShown.Max(Function(p) p.Bottom) + 8
        pnlBtn.Top = pnlCondition.Bottom
        ' The form's height follows the moved button row, with 12 pixels to spare.
        ClientSize = New Size(ClientSize.Width, pnlBtn.Top + pnlOKCacel.Bottom + 12)
        ' bSure stays False unless btnPSure runs. A caller can use it to tell OK from any other
        ' close.
        bSure = False
    End Sub

    ''' <summary>Checks the code typed in idx (sCodeCol of sTable, plus sCon): the box then shows the name and
    ''' the id is returned; an unknown code clears the box and keeps the focus there; an empty box gives 0.
    ''' The refocus sets bPressQuickKey, as the query dialogs' PGetOrClearCondition does: Mono raises the Leave
    ''' of the box being moved to inside it, which is then skipped.</summary>
    Private Function PIdxLeave(ByVal idx As TextBox, ByVal iOld As Integer, ByVal sTable As String, ByVal sCon As String, _
            Optional ByVal sCodeCol As String = "JClassCode", Optional ByVal sNameCol As String = "JClassName", Optional ByVal sIDCol As String = "JID") As Integer
        ' While the flag is set, the box's text and the old id are left untouched.
        If bPressQuickKey Then Return iOld
        If PChkIdxText(idx.Text) Then
            ' The code is trimmed and its quotes doubled. sCon is appended after the code test, so
            ' it must be empty or begin with " and".
            oIDName = PCodetoIDName(" Where " & sCodeCol & " = '" & Replace(Trim(idx.Text), "'", "''") & "'" & sCon, sTable, sNameCol, sIDCol)
            If oIDName.iID = 0 Then
                bPressQuickKey = True : idx.Focus() : bPressQuickKey = False
                idx.Text = ""
            Else
                ' On success the box shows the name instead of the code, and the found id replaces
                ' iOld.
                idx.Text = oIDName.sName
                iOld = oIDName.iID
            End If
        End If
        ' GotFocus and PPicked set sIdxTxChange to the text the box starts with; it is cleared
        ' after each check.
        sIdxTxChange = ""
        ' An empty box gives 0 whatever id it held before.
        If Trim(idx.Text) = "" Then Return 0
        Return iOld
    End Function

    ''' <summary>The row a picker returned (oRecRow) into idx: its name shown, its id returned.</summary>
    Private Function PPicked(ByVal idx As TextBox, ByVal iOld As Integer, Optional ByVal sNameCol As String = "JClassName", Optional ByVal sIDCol As String = "JID") As Integer
        ' A picker that returns no row keeps both the old id and the text.
        If oRecRow Is Nothing Then Return iOld
        idx.Text = oRecRow(sNameCol)
        ' The shown name is stored as the box's starting text, as GotFocus does.
        sIdxTxChange = Trim(idx.Text)
        Return oRecRow(sIDCol)
    End Function

    Private Function PClassListPick(ByVal idx As TextBox, ByVal iOld As Integer) As Integer
        oBasicDataListForm = New BasicDataListForm
        oBasicDataListForm.iAllowChinldClass = 1
        oRecRow = PUseBrowseForm(oBasicDataListForm, FunctionConst.SortFnID, 0)
        ' For the class-code box, the chosen class's code goes to sClassCode. btnPSure filters by
        ' that code as a prefix.
        If oRecRow IsNot Nothing AndAlso idx Is idxJClassCode Then sClassCode = oRecRow("JClassCode")
        Return PPicked(idx, iOld)
    End Function

    Private Sub idx_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJAreaID.GotFocus, idxJBrandID.GotFocus, _
            idxJClassCode.GotFocus, idxJClassID.GotFocus, idxJClassName2.GotFocus, idxJClassName3.GotFocus, idxJDeptID.GotFocus, _
            idxJGoodsClassID.GotFocus, idxJSeasonID.GotFocus, idxJSecondDeptID.GotFocus, idxJStockID.GotFocus, idxJSupClientID.GotFocus
        sIdxTxChange = Trim(CType(sender, TextBox).Text)
    End Sub

    Private Sub idxJAreaID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJAreaID.Leave
        ' Areas are TBasicSort rows of function 30300, the same id btnJAreaID_Click gives its
        ' ChooseForm.
        iSeekAreaID = PIdxLeave(idxJAreaID, iSeekAreaID, "TBasicSort", " and JFunctionID = 30300")
    End Sub
    Private Sub idxJBrandID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJBrandID.Leave
        iBrandID = PIdxLeave(idxJBrandID, iBrandID, "TBrand", "")
    End Sub
    Private Sub idxJClassCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJClassCode.Leave
        ' The text is read before PIdxLeave, because PIdxLeave replaces a found code with its
        ' name.
        Dim sCode As String = Trim(idxJClassCode.Text)
        If bPressQuickKey Then Exit Sub
        If PChkIdxText(sCode) Then sClassCode = sCode
        If PIdxLeave(idxJClassCode, 1, "TBasicSort", " and JFunctionID = " & FunctionConst.SortFnID) = 0 Then sClassCode = ""
    End Sub
    Private Sub idxJClassID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJClassID.Leave
        ' Classes are checked against this dialog's own operation id, as btnJClassID_Click does.
        iSeekClassID = PIdxLeave(idxJClassID, iSeekClassID, "TBasicSort", " and JFunctionID = " & iOperationID)
    End Sub
    Private Sub idxJClassName2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJClassName2.Leave
        ' Class names of the second and third level are TBasicSort rows of functions 31221 and
        ' 31222. Their ids go to iJItemClassName1 and iJItemClassName2.
        iJItemClassName1 = PIdxLeave(idxJClassName2, iJItemClassName1, "TBasicSort", " and JFunctionID = 31221")
    End Sub
    Private Sub idxJClassName3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJClassName3.Leave
        iJItemClassName2 = PIdxLeave(idxJClassName3, iJItemClassName2, "TBasicSort", " and JFunctionID = 31222")
    End Sub
    Private Sub idxJDeptID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJDeptID.Leave
        ' Only departments of the current user are accepted, and the id is read from JDeptID. The
        ' name shown is kept in sDeptName.
        iSeekDeptID = PIdxLeave(idxJDeptID, iSeekDeptID, "VUserDeptFunc", " and JUserID = " & ClientPara.iUserID, , , "JDeptID")
        sDeptName = idxJDeptID.Text
    End Sub
    Private Sub idxJGoodsClassID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJGoodsClassID.Leave
        iGoodsClassID = PIdxLeave(idxJGoodsClassID, iGoodsClassID, "TBasicSort", " and JFunctionID = " & FunctionConst.SortFnID)
    End Sub
    Private Sub idxJSeasonID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJSeasonID.Leave
        iSeasonID = PIdxLeave(idxJSeasonID, iSeasonID, "TClothingSeason", "")
    End Sub
    Private Sub idxJSecondDeptID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJSecondDeptID.Leave
        iSeekSecondDeptID = PIdxLeave(idxJSecondDeptID, iSeekSecondDeptID, "TDepartment", "")
    End Sub
    Private Sub idxJStockID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJStockID.Leave
        ' Stocks are checked within the department in iSeekDeptID. With no department set, the
        ' condition reads JDeptID = 0.
        iSeekStockID = PIdxLeave(idxJStockID, iSeekStockID, "TStock", " and JDeptID = " & iSeekDeptID)
    End Sub
    Private Sub idxJSupClientID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles idxJSupClientID.Leave
        ' This table uses its own code and name columns in place of the JClass defaults.
        iSeekSupCliID = PIdxLeave(idxJSupClientID, iSeekSupCliID, "TSupClient", "", "JSupClientCode", "JSupClientName")
        sSupClientName = idxJSupClientID.Text
    End Sub

    Private Sub btnJAreaID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJAreaID.Click
        oChooseForm = New ChooseForm With {.iChooseID = 30000, .iFuncID = 30300}
        oChooseForm.ShowDialog()
        ' The returned row is read before Dispose. PPicked then takes it from oRecRow.
        oRecRow = oChooseForm.oReturnRow
        oChooseForm.Dispose()
        iSeekAreaID = PPicked(idxJAreaID, iSeekAreaID)
    End Sub
    Private Sub btnJDeptID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJDeptID.Click
        PShowChooseForm(30101)
        ' The department's id is read from JDeptID, as in the Leave check.
        iSeekDeptID = PPicked(idxJDeptID, iSeekDeptID, , "JDeptID")
        sDeptName = idxJDeptID.Text
    End Sub
    Private Sub btnJClassID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJClassID.Click
        oChooseForm = New ChooseForm With {.iChooseID = 30000, .iFuncID = iOperationID}
        oChooseForm.ShowDialog()
        oRecRow = oChooseForm.oReturnRow
        oChooseForm.Dispose()
        iSeekClassID = PPicked(idxJClassID, iSeekClassID)
    End Sub
    Private Sub btnJBrandID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJBrandID.Click
        PShowChooseForm(30640)
        iBrandID = PPicked(idxJBrandID, iBrandID)
    End Sub
    Private Sub btnJClassCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJClassCode.Click
        ' The result is dropped: for this box only sClassCode, set in PClassListPick, matters.
        PClassListPick(idxJClassCode, 0)
    End Sub
    Private Sub btnJClassName2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJClassName2.Click
        PShowChooseForm(31221)
        iJItemClassName1 = PPicked(idxJClassName2, iJItemClassName1)
    End Sub
    Private Sub btnJClassName3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJClassName3.Click
        PShowChooseForm(31222)
        iJItemClassName2 = PPicked(idxJClassName3, iJItemClassName2)
    End Sub
    Private Sub btnJGoodsClassID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJGoodsClassID.Click
        iGoodsClassID = PClassListPick(idxJGoodsClassID, iGoodsClassID)
    End Sub
    Private Sub btnJSeasonID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJSeasonID.Click
        PShowChooseForm(30630)
        iSeasonID = PPicked(idxJSeasonID, iSeasonID)
    End Sub
    Private Sub btnJSecondDeptID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJSecondDeptID.Click
        PShowChooseForm(30100)
        iSeekSecondDeptID = PPicked(idxJSecondDeptID, iSeekSecondDeptID)
    End Sub
    Private Sub btnJStockID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJStockID.Click
        ' A department's stocks: the department comes first.
        If iSeekDeptID = 0 Then
            ' The department box gets the focus so the user can fill it in first.
            objMsg.PMsgIDFromXml(60002)
            idxJDeptID.Focus()
            Exit Sub
        End If
        ' The stock picker gets the department id so it lists only that department's stocks.
        PShowChooseForm1(30200, iSeekDeptID)
        iSeekStockID = PPicked(idxJStockID, iSeekStockID)
    End Sub
    Private Sub btnJSupClientID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJSupClientID.Click
        oSupClientBrowseForm = New SupClientBrowseForm
        oRecRow = PUseBrowseForm(oSupClientBrowseForm, 30800, 1)
        ' This picker's row carries the name in JSupClientName. The id comes from JID.
        iSeekSupCliID = PPicked(idxJSupClientID, iSeekSupCliID, "JSupClientName")
    End Sub

    Private Sub chkJStockOverZero_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkJStockOverZero.CheckedChanged
        ' 1 while checked, 0 otherwise.
        iSeekStockOverZeroID = IIf(chkJStockOverZero.Checked, 1, 0)
    End Sub
    Private Sub cmbGoodsState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGoodsState.SelectedIndexChanged
        iGoodsState = cmbGoodsState.SelectedIndex       '0 全部 1 使用 2 已停用
    End Sub
    Private Sub cmbJMainProductsMark_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJMainProductsMark.SelectedIndexChanged
        iMainProductsMark = cmbJMainProductsMark.SelectedIndex
    End Sub
    Private Sub cmbJSex_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJSex.SelectedIndexChanged
        iSexID = cmbJSex.SelectedIndex                  '0 全部 1 男 2 女 3 不区分
    End Sub
    Private Sub txtJBarCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJBarCode.TextChanged
        sSeekBarCode = Trim(txtJBarCode.Text)
    End Sub
    Private Sub txtJModel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJModel.TextChanged
        sSeekModel = Trim(txtJModel.Text)
    End Sub

    ''' <summary>Builds " Where ..." from the filled fields ("" when none); the caller lists its rows by it.</summary>
    Private Sub btnPSure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPSure.Click
        Dim sCon As String = ""
        ' Empty text adds nothing. Otherwise the column must contain the text, with quotes
        ' doubled: "O'Neil" gives " and JGoodsName LIKE '%O''Neil%'".
        Dim sLike = Function(sCol As String, sText As String) If(Trim(sText) = "", "", " and " & sCol & " LIKE '%" & Replace(Trim(sText), "'", "''") & "%'")
        Select Case iOperationID
            Case 31220, 30909   '组合商品（构成）
                sCon = sLike("JGoodsCode", txtJGoodsCode.Text) & sLike("JGoodsName", txtJGoodsName.Text)
                ' The class code is matched as a prefix, so "01" also matches "0101".
                If sClassCode <> "" Then sCon &= " and JClassCode LIKE '" & Replace(sClassCode, "'", "''") & "%'"
                ' These compare with the name shown in the box. PIdxLeave and PPicked put the name
                ' there and set the id tested here.
                If iJItemClassName1 > 0 Then sCon &= " and JClassName2 = '" & Replace(idxJClassName2.Text, "'", "''") & "'"
                If iJItemClassName2 > 0 Then sCon &= " and JClassName3 = '" & Replace(idxJClassName3.Text, "'", "''") & "'"
                ' 30909 lists relation groups: those holding a goods item that matches
                If iOperationID = 30909 AndAlso sCon <> "" Then sCon = " and JGroup in (select JGroup from VGoodsRelation where " & sCon.Substring(5) & ")"
            Case Else           '往来单位：30400 客户、30401 潜在客户、30402 货运公司、30500 供应商
                ' The typed code and name are kept for the caller as entered, untrimmed; sLike
                ' trims them.
                sSeekCode = txtJCode.Text : sSeekName = txtJName.Text
                sCon = sLike("JSupClientCode", sSeekCode) & sLike("JSupClientName", sSeekName)
                If iSeekClassID > 0 Then sCon &= " and JClassID = " & iSeekClassID
                If iSeekAreaID > 0 Then sCon &= " and JAreaID = " & iSeekAreaID
                ' Units belong to departments through TSupplyDept, so the department filter goes
                ' through that link.
                If iSeekDeptID > 0 Then sCon &= " and JID in (select JSupplyID from TSupplyDept where JDeptID = " & iSeekDeptID & ")"
                If iNoUseID = 1 Then sCon &= " and JNoUse = 0"
                ' the scope of the browse form's tree: the kind (freight companies apart) and the user's departments
                Select Case iOperationID
                    Case 30400 : sCon &= " and JFunctionID = 30700 and JPropertiesID = 0"
                    Case 30402 : sCon &= " and JFunctionID = 30700 and JPropertiesID = 1"
                    Case 30401 : sCon &= " and JFunctionID = 30750 and JPropertiesID = 0"
                    Case 30500
                        Select Case iReportID
                            Case 61507, 61506, 61517, 61516, 61601, 61602, 1501, 1502 : sCon &= " and (JFunctionID = 30800 or (JFunctionID = 30700 and JPropertiesID = 1))"
                            Case Else : sCon &= " and JFunctionID = 30800 and JPropertiesID = 0"
                        End Select
                End Select
                ' With no department chosen, only units linked to at least one of the current
                ' user's departments are listed, and only departments with JNoUse = 0 count.
                If iSeekDeptID = 0 Then sCon &= " and JID in (select JSupplyID from TSupplyDept where JDeptID in (select JDeptID from VUserDeptFunc where JNoUse = 0 and JUserID = " & ClientPara.iUserID & "))"
        End Select
        ' For example, " and JClassID = 5 and JNoUse = 0" becomes " Where JClassID = 5 and JNoUse
        ' = 0". The 30909 wrapper also begins with " and", so the cut holds there too. Only an
        ' empty goods search gives "".
        sVSelectCondition = If(sCon = "", "", " Where " & sCon.Substring(5))
        bSure = True
        Me.Close()
    End Sub

    Private Sub btnPCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPCancel.Click
        ' Closing this way leaves sVSelectCondition as it was. Only bSure tells the caller that
        ' nothing was confirmed.
        bSure = False
        Me.Close()
    End Sub

End Class
