Imports ClientDataManage
Imports ClientShare

''' <summary>
''' The host's group mail window: subject, body and attachment, sent by GroupMail from the sender row of
''' TMailSender to every client of the user's department (TSupplyDept) that has a mail address.
''' </summary>
Public Class GroupMailForm
    Inherits Form

    ''' <summary>
    ''' The three text boxes are read only when Send is clicked, and the attachment box holds a path
    ''' whose surrounding spaces are trimmed before sending.
    ''' </summary>
    Private txtSubject As New TextBox With {.Dock = DockStyle.Top}
    Private txtAttach As New TextBox With {.Dock = DockStyle.Top}
    Private txtBody As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True}
    Private WithEvents btnSend As New Button With {.Dock = DockStyle.Bottom, .Text = "发送(&S)"}
    Private lblResult As New Label With {.Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "群发邮件"
        Size = New Size(480, 360)
        ' Docked controls are laid out from the last added to the first. Adding the Fill body
        ' first and the subject label last stacks the labelled boxes top-down as subject,
        ' attachment, body, with the button and result label at the bottom.
        Controls.AddRange(New Control() {txtBody, New Label With {.Dock = DockStyle.Top, .Text = "内容："}, txtAttach,
            New Label With {.Dock = DockStyle.Top, .Text = "附件："}, txtSubject, New Label With {.Dock = DockStyle.Top, .Text = "主题："}, btnSend, lblResult})
    End Sub

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSend.Click
        Dim oSender As DataSet = UISupportForm.objClientData.PSelect("TMailSender", "", False)
        Dim oClientDS As DataSet = UISupportForm.objClientData.PRunSelectCmd("select s.JSupClientName, s.JEmail, d.JDeptID from TSupClient s" &
            " join TSupplyDept d on d.JSupplyID = s.JID where s.JEmail <> ''", True)
        Dim oClients As New DataSet
        ' Clients of every department are fetched, then a DataView keeps those of
        ' ClientPara.iDeptID. For department 5 the filter reads "JDeptID = 5", and ToTable copies
        ' the matching rows into the DataSet handed to PSendEmail.
        oClients.Tables.Add(New DataView(oClientDS.Tables(0), "JDeptID = " & ClientPara.iDeptID, "", DataViewRowState.CurrentRows).ToTable())
        If oSender Is Nothing Then Return
        ' The label shows the client count and whatever PSendEmail returns, with the first
        ' TMailSender row as the sender.
        lblResult.Text = "客户 " & oClients.Tables(0).Rows.Count & "，结果 " &
            New GroupMail().PSendEmail(txtSubject.Text, txtBody.Text, Trim(txtAttach.Text), oSender.Tables(0).Rows(0), oClients)
    End Sub
End Class
