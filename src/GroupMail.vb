' Sends one HTML email to each address in a client table, using an SMTP account read from a sender
' data row. PSendEmail stores its inputs in fields. PSetSenderInfo then builds the SMTP client and
' From address, PSetEmailInfo fills in the subject and body, and PSetAttachmentInfo adds an
' optional file. PGroupSend sends once per client, with only that client in Bcc, and copies each
' failed row into an error dataset. The error count, compared with the client count, decides the
' result code, and every success or failure is shown to the user in a dialog.
Option Explicit On
Imports System.Net.Mail
Imports SystemShare

Public Class GroupMail
    Dim oMailMessage As MailMessage
    Dim client As SmtpClient
    Dim oDSClientInfo As DataSet
    Dim oDRSenderInfo As DataRow
    Dim oDSSendError As DataSet
    Dim sSubject As String
    Dim sBody As String
    Dim sAttachment As String
    Dim objmsg As New MsgShow
    Sub New()
        If oMailMessage Is Nothing Then
            oMailMessage = New MailMessage()
        End If
    End Sub
    ''' <summary>
    ''' Returns 1 when no send failed (including an empty client list), -1 when every client failed
    ''' or the sender row can't be used, and 2 when only some failed.
    ''' </summary>
    Public Function PSendEmail(ByVal sSubjectText As String, ByVal sBodyText As String, ByVal sAttachText As String, _
                              ByVal oSenderDataRow As DataRow, ByVal oClientDataset As DataSet) As Integer
        Dim iSum As Integer
        Dim iError As Integer
        Dim iReturn As Integer = 1
        sSubject = sSubjectText
        sBody = sBodyText
        sAttachment = sAttachText
        oDRSenderInfo = oSenderDataRow
        oDSClientInfo = oClientDataset
        ' If the sender row can't be used, no message is built or sent and the client dataset is
        ' not read.
        If PSetSenderInfo(oDRSenderInfo) = False Then
            objmsg.PMsgIDFromXml(60223)
            iReturn = -1
        Else
            PSetEmailInfo()
            PSetAttachmentInfo(sAttachment)
            PGroupSend(oDSClientInfo)
            ' Example: 5 clients with 2 failures gives 2 (5 > 2), 5 failures gives -1, and 0
            ' failures gives 1.
            iSum = oDSClientInfo.Tables(0).Rows.Count
            iError = oDSSendError.Tables(0).Rows.Count
            If iError = 0 Then
                iReturn = 1
            ElseIf iSum = iError Then
                iReturn = -1
            ElseIf iSum > iError Then
                iReturn = 2
            End If
        End If
        ' After a send, this acts on the fresh message that PGroupSend created.
        oMailMessage.Attachments.Clear()
        ' Reset so that the next call's PGroupSend clones a new, empty error table.
        oDSSendError = Nothing
        Return iReturn
    End Function
    Private Function PSetSenderInfo(ByVal oSenderDataRow As DataRow) As Boolean
        Dim bSeted As Boolean = False
        Try
            ' A missing column, malformed address or bad port throws inside this Try, which shows
            ' the exception and returns False.
            oMailMessage.From = New MailAddress(oSenderDataRow("JEmail"), "Hello")
            oMailMessage.Priority = MailPriority.High
            ' The client field outlives each call, so the previous client is disposed before it is
            ' replaced.
            If client IsNot Nothing Then client.Dispose()
            client = New SmtpClient(oSenderDataRow("JSmtpServer"), oSenderDataRow("JSmtpPort"))
            client.Credentials = New System.Net.NetworkCredential(CStr(oSenderDataRow("JEmail")), CStr(oSenderDataRow("JPassWord")))
            client.EnableSsl = True
            bSeted = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
        Return bSeted
    End Function
    Private Sub PSetEmailInfo()
        oMailMessage.IsBodyHtml = True
        oMailMessage.BodyEncoding = System.Text.Encoding.UTF8
        oMailMessage.Body = sBody
        oMailMessage.SubjectEncoding = System.Text.Encoding.UTF8
        oMailMessage.Subject = sSubject
        oMailMessage.Priority = MailPriority.High
    End Sub
    Private Sub PSetAttachmentInfo(ByVal txtAttachments As String)
        Dim theAttachmentPath As Attachment
        ' An empty path means no attachment. New Attachment opens the file, and a missing file
        ' throws out of PSendEmail without being caught here.
        If sAttachment = "" Then
            Exit Sub
        End If
        If txtAttachments <> String.Empty Then
            theAttachmentPath = New Attachment(txtAttachments)
            oMailMessage.Attachments.Add(theAttachmentPath)
            theAttachmentPath.TransferEncoding = System.Net.Mime.TransferEncoding.Base64
        Else
        End If
    End Sub
    Private Sub PGroupSend(ByVal dsBcc As DataSet)
        If oDSSendError Is Nothing Then
            ' Clone copies only the schema, so failures collect in an empty table with the client
            ' columns.
            oDSSendError = oDSClientInfo.Clone
        End If
        Dim drError As DataRow
        Dim drClientInfo As DataRow
        For Each drClientInfo In dsBcc.Tables(0).Rows
            Try
                ' Clearing Bcc keeps one address per send, so earlier clients are left off later
                ' messages.
                oMailMessage.Bcc.Clear()
                oMailMessage.Bcc.Add(New MailAddress(drClientInfo("JEmail")))
                ' Each send reads the attachments' streams to their end: rewound for the next client.
                For Each oAttachment As Attachment In oMailMessage.Attachments
                    oAttachment.ContentStream.Position = 0
                Next
                client.Send(oMailMessage)
                MessageBox.Show("邮件已经成功发送到" + oMailMessage.Bcc.ToString)
            Catch ex As Exception
                drError = oDSSendError.Tables(0).NewRow()
                ' Values are copied because a DataRow belongs to one table and can't be added to
                ' another.
                drError.ItemArray = drClientInfo.ItemArray
                oDSSendError.Tables(0).Rows.Add(drError)
                MsgBox(ex.Message, MsgBoxStyle.Critical, "抱歉。邮件发送失败")
            End Try
        Next
        ' Disposing releases the attachment streams, and later calls configure the new message.
        oMailMessage.Dispose()
        oMailMessage = New MailMessage()
    End Sub
End Class
