' Binds a form's controls to the first table of a DataSet by naming convention: the first three
' letters of a control's name pick the bound property, and the rest of the name is the column.
' Controls prefixed idx and idp are not bound. Their text is filled once from the first row, by
' looking up a name for the stored ID through the CIdxList.XML mapping, ClientLogic or
' listDataset. The remaining helpers set public fields on child forms, show them modally and read
' back a returned row. They also map a grid's current row back to a DataRow, resolve typed class
' codes to ID and name pairs, and check bill relations. Shared state comes from the form's fields
' iFunctionID, listDataset and sIdxTxChange.
Partial Public Class UISupportForm
    Inherits SystemShare.ImeForm

    'Ë«»÷Êý¾ÝÐÐID
#Region "==============================groupControl========================================"
    ''' <summary>
    ''' Handles the direct children of objContol; with bRepeat it first descends into any control
    ''' that has children, whatever its name, so nested controls are bound at every depth. Each
    ''' control's remainder after the prefix is the column, e.g. txtJSalePrice binds Text to column
    ''' JSalePrice. idx and idp cases read Rows(0), so the table must hold at least one row whenever
    ''' such controls exist.
    ''' </summary>
    Protected Sub PAutoBind(ByRef objContol As Control, ByRef MyDataset As DataSet, Optional ByVal bRepeat As Boolean = False)
        Dim objComtrol As Control
        Dim sColName, sControlName As String
        For Each objComtrol In objContol.Controls
            ' The container is recursed into before its own name is checked, so a container named
            ' with a known prefix is also handled itself.
            If objComtrol.HasChildren And bRepeat Then
                PAutoBind(objComtrol, MyDataset, bRepeat)
            End If
            sControlName = objComtrol.Name
            ' A name shorter than three characters matches no case and is skipped.
            Select Case Strings.Left(sControlName, 3)
                Case "txt"
                    sColName = Mid(sControlName, 4)
                    objComtrol.DataBindings.Clear()
                    ' Clearing before the column check removes stale bindings even when the new
                    ' table lacks the column; the control is then left unbound.
                    If MyDataset.Tables(0).Columns.Contains(sColName) = False Then Continue For
                    Dim oBindingTxt As New Binding("Text", MyDataset.Tables(0), sColName)
                    ' Only columns ending in Price, Amt or Disc get a Format handler, and
                    ' txtJClrAmt alone uses PDecToStr2. No Parse handler is added here, unlike
                    ' PAutoBindRecursion.
                    If Strings.Right(sColName, 5) = "Price" Or Strings.Right(sColName, 3) = "Amt" Or Strings.Right(sColName, 4) = "Disc" Then
                        If sControlName = "txtJClrAmt" Then
                            AddHandler oBindingTxt.Format, AddressOf PDecToStr2
                        Else
                            AddHandler oBindingTxt.Format, AddressOf PDecToStr '·¢Ê¾£”£”£”£¤£¬”£
                        End If
                    End If
                    objComtrol.DataBindings.Add(oBindingTxt)
                Case "chk"
                    sColName = Mid(sControlName, 4)
                    objComtrol.DataBindings.Clear()
                    If MyDataset.Tables(0).Columns.Contains(sColName) = False Then Continue For
                    ' chk and rdb both bind Checked, so the column must hold values the Binding
                    ' can convert to Boolean.
                    objComtrol.DataBindings.Add(New Binding("Checked", MyDataset.Tables(0), sColName))
                Case "rdb"
                    sColName = Mid(sControlName, 4)
                    objComtrol.DataBindings.Clear()
                    If MyDataset.Tables(0).Columns.Contains(sColName) = False Then Continue For
                    objComtrol.DataBindings.Add(New Binding("Checked", MyDataset.Tables(0), sColName))
                Case "idx"
                    sColName = Mid(sControlName, 4)
                    ' A nonzero ID is turned into a display name. CIdxList.XML maps each idx
                    ' control name to the table and field holding that name. A missing column, a
                    ' null ID or a zero ID clears the text.
                    If MyDataset.Tables(0).Columns.Contains(sColName) AndAlso (Not IsDBNull(MyDataset.Tables(0).Rows(0)(sColName))) AndAlso Not MyDataset.Tables(0).Rows(0)(sColName) = 0 Then
                        Dim drSelect As DataRow()
                        Dim sTempTab, sTFieldName As String
                        Dim sDs As DataSet
                        ' The mapping file is reread for every idx control on each call.
                        sDs = ClientLogic.PSelectFromHostXml("CIdxList.XML", "")
                        drSelect = sDs.Tables(0).Select("JControlName = '" & sControlName & "'")
                        ' When no mapping row names this control, its text is left as it was
                        ' rather than cleared.
                        If drSelect.Length > 0 Then
                            sTempTab = drSelect(0)("JTable")
                            sTFieldName = drSelect(0)("JField")
                            ' For function 1312 the idxJSupClientID control shows JClassName from
                            ' TDepartment instead of the mapped table and field.
                            If iFunctionID = 1312 AndAlso sControlName = "idxJSupClientID" Then
                                sTempTab = "TDepartment"
                                sTFieldName = "JClassName"
                            End If
                            ' A mapping whose table is CFixInfo.XML is read through
                            ' PSelectFromHostXml with the filter "JID =" plus the ID, and the
                            ' first row's field is shown; if nothing comes back the text stays
                            ' unchanged.
                            If sTempTab = "CFixInfo.XML" Then
                                '¹Ì¶¨×Ê²úÈ¡×Ê²úÃû³ÆÊ±£¬ÓÃ×Ê²ú±í ID È¡ µÚÒ»ÌõÔ­¼Û Ä¬ÈÏÊ× ¿¨Æ¬µÄ Ô­¼ÛÎª×Ê²ú½ð¶îÊ×¿¨Æ¬£¨*)
                                '¸Ä³É ÓÃ  Ô­¼Ûµ¥¾Ý±í ID È¡ µÚÒ»ÌõÔ­¼Û Ä¬ÈÏÊ× ¿¨Æ¬µÄ Ô­¼ÛÎª×Ê²ú½ð¶îÊ×¿¨Æ¬£¨*)
                                '¸Ä³É ÓÃ  Ô­¼Û ID È¡ Ô­¼ÛÃû³Æ
                                Dim sDsrep As DataSet = ClientLogic.PSelectFromHostXml(sTempTab, "JID =" & MyDataset.Tables(0).Rows(0)(sColName))
                                If Not sDsrep Is Nothing Then
                                    If sDsrep.Tables(0).Rows.Count > 0 Then
                                        objComtrol.Text = sDsrep.Tables(0).Rows(0)(sTFieldName)
                                    End If
                                End If
                            Else
                                ' Every other mapped table resolves the name through PIDtoName
                                ' with the ID, table and field.
                                objComtrol.Text = objClientLogic.PIDtoName(MyDataset.Tables(0).Rows(0)(sColName), sTempTab, sTFieldName)
                            End If

                        End If
                    Else
                        ' Reached for a missing column, a null ID or a zero ID.
                        objComtrol.Text = ""
                    End If
                Case "idp"
                    sColName = Mid(sControlName, 4)
                    If MyDataset.Tables(0).Columns.Contains(sColName) Then
                        ' A zero or null parent ID shows blank. Otherwise the name comes from
                        ' listDataset, which must already be loaded.
                        If IsDBNull(MyDataset.Tables(0).Rows(0)(sColName)) OrElse MyDataset.Tables(0).Rows(0)(sColName) = 0 Then
                            objComtrol.Text = ""
                        Else
                            ' PGetParentName matches the ID against JID in listDataset's first
                            ' table and returns an empty string when none matches.
                            objComtrol.Text = PGetParentName(listDataset, MyDataset.Tables(0).Rows(0)(sColName))
                        End If
                    End If
                    'ETUçåË´Ã÷
                Case "lst"
                    sColName = Mid(sControlName, 4)
                    objComtrol.DataBindings.Clear()
                    If MyDataset.Tables(0).Columns.Contains(sColName) = False Then Continue For
                    ' Binds the ValueMember property, not the selected value, to the column.
                    objComtrol.DataBindings.Add(New Binding("ValueMember", MyDataset.Tables(0), sColName))
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Format handler that shows a number with no decimals. DBNull is shown as 0; 36.4 becomes
    ''' "36". Conversions to any type other than String pass through untouched.
    ''' </summary>
    Private Sub PDecToStr3(ByVal sender As Object, _
    ByVal cevent As ConvertEventArgs)
        'Ð¡Êý×ª»»ÎªÎÄ±¾
        If (cevent.DesiredType IsNot GetType(String)) Then
            Return
        End If
        If cevent.Value Is System.DBNull.Value Then cevent.Value = 0
        cevent.Value = CDec(cevent.Value).ToString("0")
    End Sub

    ''' <summary>
    ''' Same scheme as PAutoBind, but it descends only into controls prefixed pnl, pnx, tab or tbc.
    ''' It also binds dtp controls and formats more column suffixes, and on its general numeric path
    ''' it adds a Parse handler so edited text is converted back.
    ''' </summary>
    Protected Sub PAutoBindRecursion(ByRef objContol As Control, ByRef MyDataset As DataSet)
        Dim objComtrol As Control
        Dim sControlName As String
        Dim sColName As String

        For Each objComtrol In objContol.Controls
            sControlName = objComtrol.Name
            Select Case Strings.Left(sControlName, 3)
                Case "txt"
                    sColName = Mid(sControlName, 4)
                    objComtrol.DataBindings.Clear()
                    If MyDataset.Tables(0).Columns.Contains(sColName) = False Then Continue For
                    Dim oBindingTxt As New Binding("Text", MyDataset.Tables(0), sColName)
                    ' Adds Rate, Value and Month to the suffix list, e.g. JNewUseableMonth ends in
                    ' Month and enters this branch.
                    If Strings.Right(sColName, 5) = "Price" Or Strings.Right(sColName, 3) = "Amt" Or Strings.Right(sColName, 4) = "Disc" _
                        Or Strings.Right(sColName, 4) = "Rate" Or Strings.Right(sColName, 5) = "Value" Or Strings.Right(sColName, 5) = "Month" Then
                        If sControlName = "txtJClrAmt" Then
                            AddHandler oBindingTxt.Format, AddressOf PDecToStr2
                        Else
                            '¶Ô¹Ì¶¨×Ê²úÒÆ¶¯±ä¸üµ¥ÖÐÔ­¼ÛÇóºÚÈý½Ç£¬ºó¿¨Æ¬ËÄÃûÕÕÔ­£¬Ó¯×ÜÔ­¼ÛÇóÆäËûÕÕÔ­£¬Æä父ÒÔÏÂ¼à¿Ø£¨16£©
                            'Ôö¼Ó¹Ì¶¨×Ê²ú¼ì²é µ÷Õû¼ì²éÈÕÆÚ´ÓÈë¿â ÖÁÉÏÒ»»á¼ü²» ¸ñÊ½»¯
                            Dim iAddNew As Integer = If( _
                        MyDataset.Tables(0).TableName = "TFixAssetChangeBill" AndAlso _
                        Not IsDBNull(MyDataset.Tables(0).Rows(0)("JOldDeprecMethod")), 1, 0)
                            'Èç¹ûÕâÌõ¼ÇÂ¼Ô­Ê¼µÄÕÛ¾Ö²»ÊÇÉÏÒ»ÆÚµÄ£¬¾Í°´Ô­Ê¼µÄÇé¿öÊä³ö£¬²»¼ÓÆäËûÐÍ²»È»ÏÔÊ¾Æäâ¿É±ä´ï
                            If (iAddNew <> 0) AndAlso _
                        ((MyDataset.Tables(0).Rows(0)("JOldDeprecMethod") <> 2 And _
                        (sControlName = "txtJOldUseableMonth")) Or (sControlName = "txtJNewUseableMonth")) Then

                                AddHandler oBindingTxt.Format, AddressOf PDecToStr3
                            Else
                                ' Same guard as iAddNew, applied to JNewDeprecMethod.
                                Dim iAddNew1 As Integer = If( _
                            MyDataset.Tables(0).TableName = "TFixAssetChangeBill" AndAlso _
                            Not IsDBNull(MyDataset.Tables(0).Rows(0)("JNewDeprecMethod")), 1, 0)

                                'Èç¹ûÕâÌõ¼ÇÂ¼Ô­Ê¼µÄÕÛ¾Ö²»ÊÇÉÏÒ»ÆÚµÄ£¬¾Í°´Ô­Ê¼µÄÇé¿öÊä³ö£¬²»¼ÓÆäËûÐÍ²»È»ÏÔÊ¾Æäâ¿É±ä´ï
                                If ((iAddNew1 <> 0) AndAlso _
                                     (MyDataset.Tables(0).Rows(0)("JNewDeprecMethod") <> 2)) And _
                                     ((sControlName = "txtJUseableMonth") Or (sControlName = "txtJUsedMonth")) Then

                                    AddHandler oBindingTxt.Format, AddressOf PDecToStr3
                                Else
                                    ' Only this fallback path adds PStrToDec for Parse; the
                                    ' whole-number paths and txtJClrAmt format for display only.
                                    AddHandler oBindingTxt.Format, AddressOf PDecToStr '·¢Ê¾£”£”£”£¤£¬”£
                                    AddHandler oBindingTxt.Parse, AddressOf PStrToDec 'ÄæÏòÊý¾Ý°ó¶¨
                                End If
                            End If
                        End If
                    End If
                    objComtrol.DataBindings.Add(oBindingTxt)
                Case "chk"
                    sColName = Mid(sControlName, 4)
                    objComtrol.DataBindings.Clear()
                    If MyDataset.Tables(0).Columns.Contains(sColName) = False Then Continue For
                    objComtrol.DataBindings.Add(New Binding("Checked", MyDataset.Tables(0), sColName))
                Case "rdb"
                    sColName = Mid(sControlName, 4)
                    objComtrol.DataBindings.Clear()
                    If MyDataset.Tables(0).Columns.Contains(sColName) = False Then Continue For
                    objComtrol.DataBindings.Add(New Binding("Checked", MyDataset.Tables(0), sColName))
                Case "idx"
                    sColName = Mid(sControlName, 4)
                    If MyDataset.Tables(0).Columns.Contains(sColName) AndAlso (Not IsDBNull(MyDataset.Tables(0).Rows(0)(sColName))) AndAlso Not MyDataset.Tables(0).Rows(0)(sColName) = 0 Then
                        Dim drSelect As DataRow()
                        Dim sTempTab, sTFieldName As String
                        Dim sDs As DataSet
                        sDs = ClientLogic.PSelectFromHostXml("CIdxList.XML", "")
                        drSelect = sDs.Tables(0).Select("JControlName = '" & sControlName & "'")
                        If drSelect.Length > 0 Then
                            sTempTab = drSelect(0)("JTable")
                            sTFieldName = drSelect(0)("JField")
                            If iFunctionID = 1312 AndAlso sControlName = "idxJSupClientID" Then
                                sTempTab = "TDepartment"
                                sTFieldName = "JClassName"
                            End If
                            If sTempTab = "CFixInfo.XML" Then
                                '¹Ì¶¨×Ê²úÈ¡×Ê²úÃû³ÆÊ±£¬ÓÃ×Ê²ú±í ID È¡ µÚÒ»ÌõÔ­¼Û Ä¬ÈÏÊ× ¿¨Æ¬µÄ Ô­¼ÛÎª×Ê²ú½ð¶îÊ×¿¨Æ¬£¨*)
                                '¸Ä³É ÓÃ  Ô­¼Ûµ¥¾Ý±í ID È¡ µÚÒ»ÌõÔ­¼Û Ä¬ÈÏÊ× ¿¨Æ¬µÄ Ô­¼ÛÎª×Ê²ú½ð¶îÊ×¿¨Æ¬£¨*)
                                '¸Ä³É ÓÃ  Ô­¼Û ID È¡ Ô­¼ÛÃû³Æ
                                Dim sDsrep As DataSet = ClientLogic.PSelectFromHostXml(sTempTab, "JID =" & MyDataset.Tables(0).Rows(0)(sColName))
                                If Not sDsrep Is Nothing Then
                                    If sDsrep.Tables(0).Rows.Count > 0 Then
                                        objComtrol.Text = sDsrep.Tables(0).Rows(0)(sTFieldName)
                                    End If
                                End If
                            Else
                                objComtrol.Text = objClientLogic.PIDtoName(MyDataset.Tables(0).Rows(0)(sColName), sTempTab, sTFieldName)
                            End If

                        End If
                    Else
                        objComtrol.Text = ""
                    End If
                Case "idp"
                    sColName = Mid(sControlName, 4)
                    If MyDataset.Tables(0).Columns.Contains(sColName) Then
                        If IsDBNull(MyDataset.Tables(0).Rows(0)(sColName)) OrElse MyDataset.Tables(0).Rows(0)(sColName) = 0 Then
                            objComtrol.Text = ""
                        Else
                            objComtrol.Text = PGetParentName(listDataset, MyDataset.Tables(0).Rows(0)(sColName))
                        End If
                    End If
                    'ETUçåË´Ã÷
                Case "lst"
                    sColName = Mid(sControlName, 4)
                    objComtrol.DataBindings.Clear()
                    If MyDataset.Tables(0).Columns.Contains(sColName) = False Then Continue For
                    objComtrol.DataBindings.Add(New Binding("ValueMember", MyDataset.Tables(0), sColName))
                Case "dtp"
                    sColName = Mid(sControlName, 4)
                    objComtrol.DataBindings.Clear()
                    If MyDataset.Tables(0).Columns.Contains(sColName) = False Then Continue For
                    ' The fourth argument turns formatting on, so the Binding applies its type
                    ' conversion between the column value and the picker's Value.
                    objComtrol.DataBindings.Add(New Binding("Value", MyDataset.Tables(0), sColName, True))
                ' Only these prefixes trigger recursion, so children of containers with any other
                ' name are not bound.
                Case "pnl", "pnx", "tab", "tbc"
                    If objComtrol.HasChildren Then
                        PAutoBindRecursion(objComtrol, MyDataset)
                    End If
                Case Else
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Looks up the first row in the first table with JID equal to sID and returns its JClassName,
    ''' or an empty string when none matches.
    ''' </summary>
    Private Function PGetParentName(ByVal myDataset As DataSet, ByVal sID As Integer) As String

        Dim dr As DataRow() = myDataset.Tables(0).Select("JID = " & sID)
        If dr.Length > 0 Then
            Return dr(0)("JClassName")
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Fields are set late-bound on an Object before ShowDialog, which blocks until the child form
    ''' closes. The operation ID is always 35020 here.
    ''' </summary>
    Protected Function PUseModifyForm(ByVal myEditForm As Object, ByVal iFuncID As Integer, ByVal iRetID As Integer, ByVal iUseType As Integer) As Boolean
        myEditForm.iJVID = iRetID
        myEditForm.iFunctionID = iFuncID
        myEditForm.iUseTypeID = iUseType
        myEditForm.iOperationID = 35020
        myEditForm.ShowDialog()

    End Function
    ''' <summary>
    ''' Fixes iChooseID and iDoubleClickID at 1, then returns whatever oReturnRow holds after the
    ''' dialog closes.
    ''' </summary>
    Protected Function PUseBrowseForm(ByVal oForm As Object, ByVal iFuncID As Integer) As DataRow
        oForm.iFunctionid = iFuncID
        oForm.iChooseID = 1
        oForm.iDoubleClickID = 1
        oForm.ShowDialog()
        Return oForm.oReturnRow

    End Function
    ''' <summary>
    ''' Hands the caller's DataSet and row to the form through oDoubleClickInsDS and
    ''' oDoubleClickInsRow and returns nothing. Any result comes back through those shared objects,
    ''' and oDS itself is never reassigned here.
    ''' </summary>
    Protected Sub PUseGoodsBrowseForm(ByVal oForm As Object, ByVal iFuncID As Integer, ByRef oDS As DataSet, _
                                ByVal oMyRow As DataRow)
        oForm.iFunctionid = iFuncID
        oForm.iChooseID = 1
        oForm.iDoubleClickID = 1
        oForm.oDoubleClickInsDS = oDS
        oForm.oDoubleClickInsRow = oMyRow
        oForm.ShowDialog()

    End Sub
    ''' <summary>
    ''' Same as the two-argument overload, except the caller chooses iChooseID.
    ''' </summary>
    Protected Function PUseBrowseForm(ByVal oForm As Object, ByVal iFuncID As Integer, ByVal iChooID As Integer) As DataRow
        oForm.iFunctionid = iFuncID
        oForm.iChooseID = iChooID
        oForm.iDoubleClickID = 1
        oForm.ShowDialog()
        Return oForm.oReturnRow

    End Function
    ''' <summary>
    ''' iReportID is set only when positive, so the default of 0 leaves the form's own value in
    ''' place.
    ''' </summary>
    Protected Function PUseBrowseForm(ByVal oForm As Object, ByVal iFuncID As Integer, ByVal iChooID As Integer, _
                                    ByVal iTempID As Integer, Optional ByVal iReportID As Integer = 0) As DataRow
        oForm.iFunctionid = iFuncID
        oForm.iChooseID = iChooID
        oForm.iDoubleClickID = 1
        oForm.iTempID = iTempID
        If iReportID > 0 Then oForm.iReportID = iReportID
        oForm.ShowDialog()
        Return oForm.oReturnRow

    End Function
    ''' <summary>
    ''' Opens a new QueryForm on each call through the four-argument PUseBrowseForm, so no report ID
    ''' is passed.
    ''' </summary>
    Protected Function POpenQueryFrom(ByVal iFuncID As Integer, ByVal iChooID As Integer, _
                                ByVal iTempID As Integer) As DataRow
        Dim oForm As New QueryForm
        Return PUseBrowseForm(oForm, iFuncID, iChooID, iTempID)

    End Function
    ''' <summary>
    ''' Passes the caller's DataSet and list DataSet into a new QueryForm and returns no row;
    ''' results come back only through what the form does to those objects.
    ''' </summary>
    Protected Sub POpenQueryFrom(ByRef oDS As DataSet, ByVal myListDS As DataSet, ByVal iFuncID As Integer, ByVal iChooID As Integer, _
                                  ByVal iTempID As Integer)
        Dim oForm As New QueryForm
        oForm.iFunctionID = iFuncID
        oForm.iChooseID = iChooID
        oForm.objDataSet = oDS
        oForm.listDataset = myListDS
        oForm.iDoubleClickID = 1
        oForm.iTempID = iTempID
        oForm.ShowDialog()


    End Sub

    ''' <summary>
    ''' Uses the grid's current row number directly as an index into the DataView, so the result is
    ''' right only when the grid shows that view in the same order. It returns Nothing for an empty
    ''' view or a row number at or past the view's count; with 3 rows, row number 3 gives Nothing.
    ''' </summary>
    Protected Function PGetDoubleClickRow(ByVal myDataView As DataView, ByVal myDataGrid As DataGrid) As DataRow
        Dim iCount As Integer
        Dim iRowID As Integer
        Dim dr As DataRow = Nothing
        iCount = myDataView.Count
        If iCount > 0 Then
            iRowID = myDataGrid.CurrentCell.RowNumber
            If iRowID < iCount Then
                dr = myDataView.Item(iRowID).Row
                Return dr
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Reads the current row's cell in the column styled with MappingName sColID, then searches the
    ''' view's underlying table, not the view, for the first row holding that value. String columns
    ''' are quoted and others are written raw, e.g. sColID JID and cell 42 give the filter "JID
    ''' =42". It returns Nothing when the view is empty, the row index is out of range or nothing
    ''' matches.
    ''' </summary>
    Protected Function PGetDoubleClickRow(ByVal myDataView As DataView, ByVal myDataGrid As DataGrid, ByVal sColID As String) As DataRow
        Dim iCount As Integer
        Dim iRowID As Integer
        Dim dr As DataRow()
        Dim sColValue As Object = Nothing
        Dim drReturn As DataRow = Nothing
        iCount = myDataView.Count
        If iCount > 0 Then
            iRowID = myDataGrid.CurrentRowIndex
            If iRowID >= 0 AndAlso iRowID < iCount Then
                If iRowID < iCount Then
                    sColValue = myDataGrid.Item(iRowID, myDataGrid.TableStyles(0).GridColumnStyles.IndexOf(myDataGrid.TableStyles(0).GridColumnStyles(sColID)))
                End If
                If myDataView.Table.Columns(sColID).DataType Is GetType(String) Then
                    dr = myDataView.Table.Select(sColID & " ='" & sColValue & "'")
                Else
                    dr = myDataView.Table.Select(sColID & " =" & sColValue)
                End If
                If dr.Length > 0 Then
                    drReturn = dr(0)
                End If
            End If
        End If
        Return drReturn
    End Function

#End Region

#Region "=============================ÐÞ¸ÄÊÂ¼þ==========================================="

    ''' <summary>
    ''' Matches the trimmed text against JClassCode and returns the first row's JClassName and JID.
    ''' </summary>
    Protected Function PGetIdpControlName(ByRef sControlText As String, ByVal myDataset As DataSet) As IDName
        Dim matchbool As Boolean = False
        Dim tmpObj As IDName
        ' Trimming and doubling single quotes keep the filter literal intact, so O'Neil is
        ' searched as 'O''Neil'.
        Dim dr As DataRow() = myDataset.Tables(0).Select("JClassCode = '" & Trim(sControlText).Replace("'", "''") & "'")

        If dr.Length > 0 Then matchbool = True
        If matchbool = True Then
            tmpObj.sName = dr(0)("JClassName")
            tmpObj.iID = dr(0)("JID")
            Return tmpObj
        Else ''·ñÔò²ÎÕÕÏÔÊ¾
            ' On no match it shows message 60001, returns an empty name with ID 0 and sends
            ' Shift+Tab to move focus back one control.
            objMsg.PMsgIDFromXml(60001)
            tmpObj.sName = ""
            tmpObj.iID = 0
            SendKeys.Send("+{TAB}")
            Return tmpObj
        End If
    End Function

    ''' <summary>
    ''' sTempCondition is appended raw after the quoted code, so it must begin with a connective
    ''' such as AND to form a valid filter. Unlike the other overload, a failed match leaves focus
    ''' where it is.
    ''' </summary>
    Protected Function PGetIdpControlName(ByRef sControlText As String, ByVal myDataset As DataSet, _
                            ByVal sTempCondition As String) As IDName
        Dim matchbool As Boolean = False
        Dim tmpObj As IDName
        Dim dr As DataRow() = myDataset.Tables(0).Select("JClassCode = '" & Trim(sControlText).Replace("'", "''") & "' " & _
                                                    sTempCondition)
        If dr.Length > 0 Then matchbool = True
        If matchbool = True Then
            tmpObj.sName = dr(0)("JClassName")
            tmpObj.iID = dr(0)("JID")
            Return tmpObj
        Else
            objMsg.PMsgIDFromXml(60001)
            tmpObj.sName = ""
            tmpObj.iID = 0
            Return tmpObj
        End If
    End Function

    ''' <summary>
    ''' Selects from table sTName the rows whose JUseID is the given ID or -(ID*10+5), with matching
    ''' JUseBillType and JBillType. It returns 0 when there are no rows or the first row's JUseID is
    ''' 0. Otherwise it shows a message for bill type 1104 or 1204 and returns that row's JID.
    ''' </summary>
    Protected Function PChkBillRelation(ByVal iRelaID As Integer, ByVal iRelaBillType As Integer, ByVal sTName As String, ByVal iBillType As Integer) As Integer
        '¼ì²éµ¥¾Ý¹ØÁª¶ÔÊÜ¼ì²éµ¥¾Ý²»ÄÜ½øÐÐÐÞ¸Ä£¬½«½«²»ÄÜ½øÐÐÐÞ¸Ä£¬·µ»ØÊÜ¼ì²éµ¥¾ÝID£¬·Ç¹ØÁª·µ»Ø0
        Dim iBillID As Integer = 0
        Dim DSBillRela As New DataSet
        Dim drSelect() As DataRow
        ' For iRelaID 12 the condition reads JUseID = 12 or JUseID = -125.
        Dim sSQlstr As String = " Where (JUseID = " & iRelaID & _
                     "  or JUseID = " & -(iRelaID * 10 + _
                                                 5) & ") and JUseBillType = " & _
                                                 iRelaBillType & " and JBillType = " & iBillType
        DSBillRela = objClientData.PSelect(sTName, sSQlstr, True)
        drSelect = DSBillRela.Tables(0).Select
        If Not (drSelect Is Nothing) Then
            If drSelect.Length = 0 Then Return 0
            ' Only the first returned row is examined.
            If drSelect(0)("JUseID") = 0 Then
                Return 0
            Else
                If iBillType = 1104 Then
                    objMsg.PMsgIDFromXml(60794)
                ElseIf iBillType = 1204 Then
                    objMsg.PMsgIDFromXml(60795)
                End If

                Return drSelect(0)("JID")
            End If
        End If
    End Function
#End Region

    ''' <summary>
    ''' Returns True only when the trimmed text is non-empty and differs from sIdxTxChange; with
    ''' sIdxTxChange "ABC", the text "  ABC " gives False.
    ''' </summary>
    Protected Function PChkIdxText(ByVal sControlText As String) As Boolean
        Dim bchk As Boolean = False
        If Not Trim(sControlText) = sIdxTxChange And Not Trim(sControlText) = "" Then '²»ÐÞ¸Ä
            bchk = True
        End If
        Return bchk
    End Function


End Class
