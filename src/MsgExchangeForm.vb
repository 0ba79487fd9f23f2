' A single shared window lets the current user send text notices to other users and shows the
' notices received. PLoad must run first: it builds the upload dataset, loads the recipient list
' into cmbJUserID, picks a default recipient and fills up to four link labels from the login
' message data. Choosing a recipient sets iUserID to a real user id, to 0 for everyone, or to -1
' for a group send whose ids the group dialog leaves in sUserID. PUpMsgTxt reads these to add one
' row per recipient before uploading. Incoming text is placed in sText and shown by
' PDisplayRecMsg, and closing only hides the form, so getMyInstance returns it with its history
' intact.
Imports ClientDataManage
Imports SystemShare

Public Class MsgExchangeForm
    Inherits ClientShare.UIBrowseForm

    ''' <summary>
    ''' Selected recipient: a user id, 0 meaning every listed user, or -1 meaning the group chosen
    ''' in frmGroupSend.
    ''' </summary>
    Private iUserID As Integer
    ''' <summary>
    ''' Text waiting to be appended to the conversation by PDisplayRecMsg, set by the caller before
    ''' that call.
    ''' </summary>
    Public sText As String
    ''' <summary>
    ''' Targets for the four link labels, filled by PPGetMsg in row order; any link without a row
    ''' keeps Nothing.
    ''' </summary>
    Private sLinkAddress1 As String, sLinkAddress2 As String, sLinkAddress3 As String, sLinkAddress4 As String
    Dim oClientLog As New SystemShare.ClientLog
    ''' <summary>
    ''' True only while PLoad runs, so that setting the default selection cannot pop up the
    ''' group-send dialog.
    ''' </summary>
    Dim bFormLond As Boolean                    '是正在装载窗体
    Dim oFrmGroupSend As frmGroupSend           '群发用户
    Dim sUserID() As String                     '群发选择的用户ID
    ''' <summary>
    ''' Last combo text already resolved, so the selection handler skips repeated runs for the same
    ''' text.
    ''' </summary>
    Dim sTmp As String
    Dim oUserDS As DataSet                      '用户列表
    Dim oUpInfoDS As DataSet
    ''' <summary>
    ''' Held by getMyInstance; since closing only hides the form, the same object is reused.
    ''' </summary>
    Dim Shared instance As MsgExchangeForm = Nothing

    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Creates the form on first call only; later calls return the same object.
    ''' </summary>
    Public Shared Function getMyInstance() As MsgExchangeForm
        If instance Is Nothing Then
            instance = New MsgExchangeForm
        End If
        getMyInstance = instance
    End Function 'getMyInstance

    '热键处理单击与按钮热键对应
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Ctrl+S and Escape run the button handlers by name; Enter is neither handled here nor
        ' passed to the base class. These cases fall through to the function's default False, so
        ' the key continues to normal processing.
        Select Case keyData
            Case Keys.Enter
            Case Keys.Control Or Keys.S
                '发送按钮
                If ClientDataManage.ClientPara.iSendInformID <> 0 Then
                    PInvokeMethod(Me, "btnPSend_Click")
                End If
            Case Keys.Escape
                PInvokeMethod(Me, "btnPClose_Click")
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    'Esc：关闭窗口。窗体只有一个（getMyInstance），关闭时隐藏，下次显示时消息仍在
    Public Sub btnPClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Lets outside code trigger actions by key type; only one key type is handled, and it sends
    ''' the typed message.
    ''' </summary>
    Public Sub PMyInvokeMethod(ByVal iKeyType As Integer)
        Select Case iKeyType
            Case KT.S
                PUpMsgTxt()
        End Select

    End Sub


    '选用某用户
    Private Sub cmbJUserID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJUserID.SelectedIndexChanged
        ' Setting cmbJUserID.Text below can raise this event again; the guard stops the repeated
        ' run for unchanged text.
        If sTmp = cmbJUserID.Text.Trim Then Return
        sTmp = cmbJUserID.Text.Trim
        sUserID = Nothing
        ' Matches the typed text against either code or name, doubling single quotes so the filter
        ' stays valid: typing a'b becomes 'a''b'.
        Dim oRows() As DataRow = oUserDS.Tables(0).Select("JUserCode = '" & Trim(cmbJUserID.Text).Replace("'", "''") & "' or JUserName = '" & Trim(cmbJUserID.Text).Replace("'", "''") & "'")
        If oRows Is Nothing Then
            iUserID = oUserDS.Tables(0).Rows(0)("JID")
            cmbJUserID.Text = oUserDS.Tables(0).Rows(0)("JUserName")
        ElseIf oRows.Length > 0 Then
            iUserID = oRows(0)("JID")
            cmbJUserID.Text = oRows(0)("JUserName")
            '如果是群发的
            If iUserID = -1 And Not bFormLond Then
                oFrmGroupSend = New frmGroupSend
                oFrmGroupSend.ShowDialog()
                sUserID = oFrmGroupSend.UserID
                If sUserID Is Nothing Then
                    iUserID = oUserDS.Tables(0).Rows(0)("JID")
                    cmbJUserID.Text = oUserDS.Tables(0).Rows(0)("JUserName")
                    Return
                End If

            End If

        Else
            ' No match for the typed text: fall back to the first listed row.
            iUserID = oUserDS.Tables(0).Rows(0)("JID")
            cmbJUserID.Text = oUserDS.Tables(0).Rows(0)("JUserName")
        End If


    End Sub

    ''' <summary>
    ''' Leaving the box resolves whatever was typed, so free text is turned into a listed user or
    ''' the first row.
    ''' </summary>
    Private Sub cmbJUserID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJUserID.Leave
        '如没有选先用户，则默认为第一个用户
        cmbJUserID_SelectedIndexChanged(sender, e)
    End Sub

    '上传信息通知文本
    Public Sub btnPSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPSend.Click
        PUpMsgTxt()

    End Sub

    '上传信息通知文本
    Private Sub PUpMsgTxt()
        Dim oRow As DataRow
        If Trim(rtxInput.Text) = "" Then Return
        ' objDataSet exists only after PBiuldDS in PLoad, so sending earlier does nothing.
        If objDataSet Is Nothing Then Return
        ' Rows from an earlier send are dropped, so each upload carries only this message.
        If objDataSet.Tables(0).Rows.Count > 0 Then objDataSet.Clear()
        If iUserID = 0 Then
            ' With list ids -1, 0, 5 and 7, only users 5 and 7 get a row, because the two special
            ' rows have ids of 0 or less.
            For Each Row As DataRow In oUserDS.Tables(0).Rows
                '排除“全部”与“群发”
                If Row("JID") > 0 Then

                    objRow = objSystemLogic.PInsertRows(objDataSet)
                    objSystemLogic.PClearRows(objRow, iFunctionID)
                    objRow("JUserID") = Row("JID")
                    objRow("JSenderID") = ClientDataManage.ClientPara.iUserID
                    objRow("JText") = rtxInput.Text
                    objRow("JSenderDate") = Format(Now(), "yyyy-MM-dd HH:mm:ss")

                End If
            Next
        ElseIf iUserID = -1 Then

            ' Group send writes one row per id picked in frmGroupSend; if none were picked, no row
            ' is added.
            If Not sUserID Is Nothing Then
                For Each str As String In sUserID
                    oRow = objSystemLogic.PInsertRows(objDataSet)
                    objSystemLogic.PClearRows(oRow, 0)
                    oRow("JUserID") = str
                    oRow("JSenderID") = ClientDataManage.ClientPara.iUserID
                    oRow("JText") = rtxInput.Text
                    oRow("JsenderDate") = Format(Now(), "yyyy-MM-dd HH:mm:ss")
                Next
            End If

        Else
            objRow = objSystemLogic.PInsertRows(objDataSet)
            objSystemLogic.PClearRows(objRow, iFunctionID)
            objRow("JUserID") = iUserID
            objRow("JSenderID") = ClientDataManage.ClientPara.iUserID
            objRow("JText") = rtxInput.Text
            objRow("JSenderDate") = Format(Now(), "yyyy-MM-dd HH:mm:ss")

        End If

        ' The echo and clearing of the input happen only when the upload reports success, so
        ' failed text stays in the box for another try.
        If UISupportForm.objClientData.PUpdateNotChk(objDataSet, 0, 0) Then
            '显示发送的消息
            rtxDisplay.AppendText(ControlChars.NewLine & ClientDataManage.ClientPara.sUserName & " " & Now() & ControlChars.NewLine & rtxInput.Text & ControlChars.NewLine)
            rtxDisplay.Focus()
            rtxInput.Text = ""
            rtxInput.Focus()
        End If

    End Sub

    '创建数据集
    Private Sub PBiuldDS()
        objDataSet = objSystemLogic.PBiuldInformTextDS()

    End Sub

    '填入用户列表
    Public Sub PGetUserDSData()

        ' Lists the recipients linked to the current user in TUserInfoObject, labelling ids -1 and
        ' 0 as group send and everyone, which have no matching TUser row.
        oUserDS = UISupportForm.objClientData.PRunSelectCmd("SELECT JID=JInfoUserID, " & _
                                              "JUserCode =CASE JInfoUserID " & _
                                              "WHEN -1 THEN '群发' " & _
                                              "WHEN 0 THEN '全部' " & _
                                              "ELSE s.JUserCode " & _
                                              "end, " & _
                                              "JUserName =CASE JInfoUserID " & _
                                              "WHEN -1 THEN '群发' " & _
                                              "WHEN 0 THEN '全部' " & _
                                              "ELSE s.JUserName " & _
                                              "end " & _
                                              " FROM TUserInfoObject i LEFT outer JOIN TUser s ON i.JInfoUserID=s.JID  WHERE i.JUserID =" & ClientDataManage.ClientPara.iUserID & " order by JUserCode", True)
        ' The combo is bound to this table, so its items and indexes follow the query's order by
        ' JUserCode.
        cmbJUserID.DataSource = oUserDS.Tables(0)
        cmbJUserID.DisplayMember = "JUserName"
    End Sub

    '显示新接收到的消息
    Public Sub PDisplayRecMsg(ByVal bChangeUser As Boolean)
        ' Appends sText as given; the caller supplies any line breaks.
        rtxDisplay.Text = rtxDisplay.Text & sText

        rtxInput.Focus()

    End Sub

    '每次打开窗口时，最小化返回原来大小
    Private Sub MsgExchangeForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.WindowState = FormWindowState.Normal
    End Sub

    '在登录时装载
    Public Sub PLoad()
        ' Must be set before the selection changes below and cleared only at the end.
        bFormLond = True
        ' The list of users in use is loaded once and then kept in ClientPara for later use.
        If ClientDataManage.ClientPara.oAllInUseUserDS Is Nothing Then
            ClientDataManage.ClientPara.oAllInUseUserDS = UISupportForm.objClientData.PSelect("TUser", " Where JNoUse =0", True)
        End If


        '初始化字段
        PBiuldDS()
        '获取用户列表
        PGetUserDSData()

        '默认选择第一个用户
        If cmbJUserID.Items.Count > 1 Then
            cmbJUserID.SelectedIndex = 1
        ElseIf cmbJUserID.Items.Count > 0 Then
            cmbJUserID.SelectedIndex = 0
        End If
        '填写链接
        PPGetMsg()
        bFormLond = False

    End Sub

    '设置pnlsele的大小时触发用以隐藏用户输入栏
    Private Sub pnlSele_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Below a width of 120 the recipient box is hidden rather than squeezed.
        If pnlSele.Size.Width < 120 Then
            cmbJUserID.Visible = False
        Else
            cmbJUserID.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' All four link handlers open the address PPGetMsg stored for their label; any failure to
    ''' start it is caught and only a message box is shown.
    ''' </summary>
    Private Sub lklbl1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklbl1.LinkClicked
        ' Determine which link was clicked within the LinkLabel.
        Try
            ' Change the color of the link text by setting LinkVisited
            ' to True.
            lklbl1.LinkVisited = True
            ' Call the Process.Start method to open the default browser 
            ' with a URL:
            System.Diagnostics.Process.Start(sLinkAddress1)
        Catch ex As Exception
            ' An error occurred. Display a message box.
            MessageBox.Show("Unable to open link that was clicked.")
        End Try
    End Sub

    Private Sub lklbl2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklbl2.LinkClicked
        ' Determine which link was clicked within the LinkLabel.
        Try
            ' Change the color of the link text by setting LinkVisited
            ' to True.
            lklbl2.LinkVisited = True
            ' Call the Process.Start method to open the default browser 
            ' with a URL:
            System.Diagnostics.Process.Start(sLinkAddress2)
        Catch ex As Exception
            ' An error occurred. Display a message box.
            MessageBox.Show("Unable to open link that was clicked.")
        End Try
    End Sub

    Private Sub Lklbl3_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklbl3.LinkClicked
        ' Determine which link was clicked within the LinkLabel.
        Try
            ' Change the color of the link text by setting LinkVisited
            ' to True.
            lklbl3.LinkVisited = True
            ' Call the Process.Start method to open the default browser 
            ' with a URL:
            System.Diagnostics.Process.Start(sLinkAddress3)
        Catch ex As Exception
            ' An error occurred. Display a message box.
            MessageBox.Show("Unable to open link that was clicked.")
        End Try
    End Sub

    ''' <summary>
    ''' Any change to the conversation, sent or received, hides pnlMsg.
    ''' </summary>
    Private Sub rtxDisplay_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtxDisplay.TextChanged
        pnlMsg.Visible = False
    End Sub

    Private Sub lklbl4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklbl4.LinkClicked
        ' Determine which link was clicked within the LinkLabel.
        Try
            ' Change the color of the link text by setting LinkVisited
            ' to True.
            lklbl4.LinkVisited = True
            ' Call the Process.Start method to open the default browser 
            ' with a URL:
            System.Diagnostics.Process.Start(sLinkAddress4)
        Catch ex As Exception
            ' An error occurred. Display a message box.
            MessageBox.Show("Unable to open link that was clicked.")
        End Try
    End Sub

    Private Sub PPGetMsg()
        Dim i As Integer = 0
        ' Link data is skipped entirely when SystemPara.bLocalTry is set.
        If Not SystemPara.bLocalTry Then

            Dim dsMsg As DataSet = oClientLog.PGetClientLoginMsg
            ' Any error here, including a missing dataset or column, is swallowed, so labels not
            ' yet filled keep their designer text.
            Try
                If dsMsg.Tables.Count > 1 Then
                    ' Only the second table is read; its first four rows fill labels 1 to 4 in
                    ' order and any further rows are ignored.
                    For Each objRow As DataRow In dsMsg.Tables(1).Rows
                        i = i + 1
                        If i = 1 Then
                            lblTitle1.Text = objRow("JTitle")
                            lklbl1.Text = objRow("JDescription")
                            sLinkAddress1 = objRow("JLinkAddress")
                            lblTitle1.AutoSize = True
                            lklbl1.AutoSize = True
                        End If
                        If i = 2 Then
                            lblTitle2.Text = objRow("JTitle")
                            lklbl2.Text = objRow("JDescription")
                            sLinkAddress2 = objRow("JLinkAddress")
                            lblTitle2.AutoSize = True
                            lklbl2.AutoSize = True
                        End If
                        If i = 3 Then
                            lbltitle3.Text = objRow("JTitle")
                            lklbl3.Text = objRow("JDescription")
                            sLinkAddress3 = objRow("JLinkAddress")
                            lbltitle3.AutoSize = True
                            lklbl3.AutoSize = True
                        End If
                        If i = 4 Then
                            lblTitle4.Text = objRow("JTitle")
                            lklbl4.Text = objRow("JDescription")
                            sLinkAddress4 = objRow("JLinkAddress")
                            lblTitle4.AutoSize = True
                            lklbl4.AutoSize = True
                        End If
                    Next
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub


    ''' <summary>
    ''' pnlMsg starts hidden; rtxDisplay_TextChanged hides it again whenever the conversation
    ''' changes.
    ''' </summary>
    Private Sub MsgExchangeForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        pnlMsg.Visible = False
    End Sub


    ''' <summary>
    ''' Lets the owner resize the selection panel; pnlSele_SizeChanged holds the width rule for the
    ''' recipient box.
    ''' </summary>
    Public Sub SetPanelSeleSize(ByVal thesize As Size)
        pnlSele.Size = thesize
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A new QueryMsg is created and shown modally on each click.
        Dim fom As New QueryMsg
        fom.ShowDialog()
    End Sub
End Class
