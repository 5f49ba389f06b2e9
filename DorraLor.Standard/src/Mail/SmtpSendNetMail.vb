Imports System.Net.Mail
Imports DorraLor.Infos.Mail

Namespace Mail

    Public Class SmtpSendNetMail
        Inherits Base.Email.SmtpSendBase

#Region "Konstruktor"
    Public Sub New()
    End Sub
#End Region

#Region "DoSendEmail"
        Protected Overrides Sub DoSendEmail(ByVal SmtpServerInfo As DorraLor.Infos.Mail.SmtpServerInfo, ByVal MailMessages As IEnumerable(Of DorraLor.Infos.Mail.MailMessage))
            ' An empty sequence returns before any client is created. Count may enumerate the
            ' sequence once before the loop enumerates it again.
            If MailMessages.Count = 0 Then Exit Sub
            ' One client with the same host, port, credentials and SSL setting sends every message
            ' of the call.
            Using Client As System.Net.Mail.SmtpClient = New System.Net.Mail.SmtpClient
                Client.Port = SmtpServerInfo.Port
                Client.Credentials = New System.Net.NetworkCredential(SmtpServerInfo.Username, SmtpServerInfo.Password)
                Client.EnableSsl = SmtpServerInfo.EnableSsl
                Client.Host = SmtpServerInfo.Servername
                For Each MailMessage As DorraLor.Infos.Mail.MailMessage In MailMessages
                    ' Disposing each message after Send also disposes its attachments.
                    Using Mail As System.Net.Mail.MailMessage = New System.Net.Mail.MailMessage
                    ' The sender address comes from the server info, so every message shares it.
                    Mail.From = New MailAddress(SmtpServerInfo.FromAdress)
                    For Each ToAdress As String In MailMessage.ToAdressList
                        Mail.To.Add(ToAdress)
                    Next
                    Mail.Subject = MailMessage.Subject
                    Mail.Body = MailMessage.Body
                    Mail.IsBodyHtml = MailMessage.IsBodyHtml
                    If MailMessage.FileAttachmentList.Count > 0 Then
                        For Each Fattach As FileAttachment In MailMessage.FileAttachmentList
                            Mail.Attachments.Add(New System.Net.Mail.Attachment(Fattach.Filename, Fattach.MediaTypeFullName))
                        Next
                    End If
                    ' Send is synchronous; if it throws, messages already sent stay sent and the
                    ' rest are skipped.
                    Client.Send(Mail)
                    End Using
                Next
            End Using
        End Sub
#End Region

    End Class

End Namespace
