Imports NUnit.Framework
Imports ClientDataManage
Imports ClientShare

''' <summary>Messages between users, the recipient chooser and group mail (to the local SMTP server of mail.sh).</summary>
<TestFixture>
Public Class MessageTests
    Inherits DbFixture
    ''' <summary>
    ''' This is the Maildir folder of new mail on the local SMTP server. The mail test compares the
    ''' files here before and after sending.
    ''' </summary>
    Private Const sMailDir As String = "/var/lib/clientshare-mail/Maildir/new"

    ''' <summary>Answers every modal window (the mail's message boxes) while it lives, counting them.</summary>
    Private Class ModalCloser
        Implements IDisposable
        ''' <summary>
        ''' The timer is enabled on construction and ticks on the UI thread every 50 ms, so it fires
        ''' inside any modal message loop while the closer lives.
        ''' </summary>
        Private WithEvents oTimer As New Timer With {.Interval = 50, .Enabled = True}
        ''' <summary>
        ''' HashSet.Add returns False for a form already seen, so each modal window is answered and
        ''' counted once. iCount is the number of distinct windows.
        ''' </summary>
        Private oAnswered As New HashSet(Of Form)
        Public ReadOnly Property iCount As Integer
            Get
                Return oAnswered.Count
            End Get
        End Property
        Private Sub oTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles oTimer.Tick
            For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                If oForm.Modal AndAlso oAnswered.Add(oForm) Then oForm.DialogResult = DialogResult.OK
            Next
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            oTimer.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Only messages whose text starts with "test " are counted, the prefix every message in this
    ''' fixture uses.
    ''' </summary>
    Private Function PMsgCount() As Integer
        Return UISupportForm.objClientData.PRunSelectCmd("select count(*) from TInformText where JText like 'test %'", True).Tables(0).Rows(0)(0)
    End Function

    <Test>
    Public Sub MessageToAllStoresOneRowPerUserAndShowsIt()
        UISupportForm.objClientData.PRunSelectCmdNoReturn("delete from TInformText where JText like 'test %'")
        Dim f = MsgExchangeForm.getMyInstance()
        f.PLoad()
        f.cmbJUserID.Text = "全部"
        f.cmbJUserID.Focus()
        ' Input of spaces only stores nothing: the count just after stays 0.
        f.rtxInput.Text = "   "
        f.btnPSend_Click(Nothing, Nothing)
        Assert.AreEqual(0, PMsgCount())
        f.cmbJUserID.SelectedIndex = f.cmbJUserID.FindStringExact("全部")
        f.rtxInput.Text = "test 全部"
        f.btnPSend_Click(Nothing, Nothing)
        ' Sending to 全部 stores one row for each other user: sender 1 to users 2 and 3.
        Assert.AreEqual(2, UISupportForm.objClientData.PRunSelectCmd("select count(*) from TInformText where JText = 'test 全部' and JSenderID = 1 and JUserID in (2, 3)", True).Tables(0).Rows(0)(0))
        Assert.AreEqual(2, PMsgCount())
        StringAssert.Contains("test 全部", f.rtxDisplay.Text)
        Assert.AreEqual("", f.rtxInput.Text)
        f.cmbJUserID.SelectedIndex = f.cmbJUserID.FindStringExact("李四")
        f.rtxInput.Text = "test 李四"
        ' KT.S through PMyInvokeMethod sends the message just as the button does, storing one row
        ' for user 3.
        f.PMyInvokeMethod(SystemShare.KT.S)
        Assert.AreEqual(1, UISupportForm.objClientData.PRunSelectCmd("select count(*) from TInformText where JText = 'test 李四' and JUserID = 3", True).Tables(0).Rows(0)(0))
        f.sText = "张三: 收到"
        f.PDisplayRecMsg(False)
        StringAssert.EndsWith("张三: 收到", f.rtxDisplay.Text)
        ' a user with no contacts gets an empty list
        ClientPara.iUserID = 99
        Try
            f.PLoad()
            Assert.AreEqual(0, f.cmbJUserID.Items.Count)
        Finally
            ClientPara.iUserID = 1
        End Try
    End Sub

    ''' <summary>
    ''' Ticking the 营业组 node returns its users 2 and 3. In account mode under parent 9000, ticking
    ''' the root returns only leaf account 9101, not its parent 9100. With nothing ticked, UserID is
    ''' Nothing.
    ''' </summary>
    <Test>
    Public Sub GroupChooserReturnsTheTickedUsersOrAccounts()
        Using f As New frmGroupSend
            f.Show()
            Dim trv = CType(f.Controls.Find("trvUserGroup", True)(0), TreeView)
            Dim oGroup = trv.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "营业组")
            oGroup.Checked = True
            CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
            CollectionAssert.AreEquivalent(New String() {"2", "3"}, f.UserID)
        End Using
        UISupportForm.objClientData.PRunSelectCmdNoReturn("delete from TAccount where JAccCode like 'T9%'")
        UISupportForm.objClientData.PRunSelectCmdNoReturn("insert into TAccount (JID, JAccCode, JAccName, JParentID, JDeptID) values (9100, 'T91', '现金', 9000, 1), (9101, 'T9101', '人民币', 9100, 1)")
        Using f As New frmGroupSend With {.iUseType = 1, .iParentID = 9000}
            f.Show()
            Dim trv = CType(f.Controls.Find("trvUserGroup", True)(0), TreeView)
            trv.Nodes(0).Checked = True
            CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
            ' Single fails if more than one row comes back, so this also proves parent account
            ' 9100 is not returned.
            Assert.AreEqual(9101, f.oSelectedRow.Single()("JID"))
        End Using
        Using f As New frmGroupSend
            f.Show()
            CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
            Assert.IsNull(f.UserID)
        End Using
    End Sub

    <Test>
    Public Sub GroupMailSendsOneMailPerClientAndTellsFailures()
        Dim oSender = UISupportForm.objClientData.PSelect("TMailSender", "", True).Tables(0).Rows(0)
        Dim sAttach = IO.Path.Combine(IO.Path.GetTempPath(), "价目表.txt")
        IO.File.WriteAllText(sAttach, "price list")
        Dim oClients As New DataSet
        oClients.Tables.Add().Columns.Add("JEmail")
        oClients.Tables(0).Rows.Add("jia@example.com")
        oClients.Tables(0).Rows.Add("yi@example.com")
        Dim oBefore = IO.Directory.GetFiles(sMailDir), iBefore = oBefore.Length
        Using o As New ModalCloser
            ' The return codes follow the cases below: 1 when every address received a mail, 2
            ' when the bad address fails next to good ones, and -1 when nothing could be sent.
            Assert.AreEqual(1, New GroupMail().PSendEmail("新品", "<b>New arrivals</b>", sAttach, oSender, oClients))
            Dim oMails = IO.Directory.GetFiles(sMailDir).Except(oBefore).Select(Function(s) IO.File.ReadAllText(s)).ToList()
            Assert.AreEqual(iBefore + 2, IO.Directory.GetFiles(sMailDir).Length)
            Assert.IsTrue(oMails.Any(Function(s) s.Contains("X-RcptTo: jia@example.com")) And oMails.Any(Function(s) s.Contains("X-RcptTo: yi@example.com")))
            ' The UTF-8 file name is sent as a base64 encoded word in the header, and the
            ' attachment body is base64 of the file's UTF-8 bytes.
            Assert.IsTrue(oMails.All(Function(s) s.Contains("X-MailFrom: shop@example.com") And s.Contains("filename=""=?utf-8?B?5Lu355uu6KGoLnR4dA==?=""") And s.Contains(Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("price list")))))
            oClients.Tables(0).Rows.Add("not an address")
            Assert.AreEqual(2, New GroupMail().PSendEmail("新品", "<b>New arrivals</b>", "", oSender, oClients))
            oClients.Tables(0).Rows.RemoveAt(0) : oClients.Tables(0).Rows.RemoveAt(0)
            Assert.AreEqual(-1, New GroupMail().PSendEmail("新品", "x", "", oSender, oClients))
            oSender("JSmtpServer") = DBNull.Value
            Dim iShown = o.iCount
            Assert.AreEqual(-1, New GroupMail().PSendEmail("新品", "x", "", oSender, oClients))
            ' With no SMTP server, the failure shows two message boxes, which the closer answers
            ' and counts.
            Assert.AreEqual(iShown + 2, o.iCount)
        End Using
        ' The total rises by four: two mails from the first send and two from the second, whose
        ' invalid address gets none.
        Assert.AreEqual(iBefore + 4, IO.Directory.GetFiles(sMailDir).Length)
    End Sub
End Class
