' Turns MailMessage objects into MimeKit messages and sends them over a single MailKit SMTP
' connection. DoSendEmail does this synchronously as an override, and DoSendEmailAsync does it
' asynchronously. Both connect and authenticate once, then build sender, recipients, body and
' attachments for each message and send it. When a message has copy addresses, the same MIME
' message is sent again to them before the next message. The async path also checks the
' cancellation token after every awaited step.
Imports DorraLor.Infos.Mail
Imports System.Collections.Generic
Imports MimeKit
Imports MailKit.Net.Smtp
Imports DorraLor.Base.Email
Imports System.Threading
Imports System.Threading.Tasks

Public Class SmtpSendMailKit : Inherits SmtpSendBase

    Protected Overrides Sub DoSendEmail(SmtpServerInfo As SmtpServerInfo, MailMessages As IEnumerable(Of MailMessage))
        ' An empty sequence returns before any connection is opened, so nothing reaches the
        ' server.
        If MailMessages.Count = 0 Then Exit Sub

        Using client = New SmtpClient()
            ' Auto lets MailKit choose SSL or STARTTLS from the port and server capabilities;
            ' authentication and every send in the loop reuse this one connection.
            client.Connect(SmtpServerInfo.Servername, SmtpServerInfo.Port, MailKit.Security.SecureSocketOptions.Auto)
            client.Authenticate(SmtpServerInfo.Username, SmtpServerInfo.Password)

            For Each MailMessage In MailMessages
                Dim message = New MimeMessage()
                ' The from address serves as both display name and address, and recipients are
                ' built the same way.
                message.From.Add(New MailboxAddress(SmtpServerInfo.FromAdress, SmtpServerInfo.FromAdress))
                For Each ToAdress In MailMessage.ToAdressList
                    message.To.Add(New MailboxAddress(ToAdress, ToAdress))
                Next

                Dim builder = New BodyBuilder()
                message.Subject = MailMessage.Subject
                ' Only one body part is set: HTML when IsBodyHtml is true, otherwise plain text.
                If MailMessage.IsBodyHtml Then
                    builder.HtmlBody = MailMessage.Body
                Else
                    builder.TextBody = MailMessage.Body
                End If
                If MailMessage.FileAttachmentList.Count > 0 Then
                    For Each fileAttachment In MailMessage.FileAttachmentList
                        ' Each file is read fully into memory; an unreadable or missing file
                        ' throws and stops all remaining messages.
                        Dim bytes = System.IO.File.ReadAllBytes(fileAttachment.Filename)
                        builder.Attachments.Add(fileAttachment.Filename, bytes, New ContentType(fileAttachment.MediaTypeFullName, ""))
                    Next
                End If
                If MailMessage.BlobAttachmentList.Count > 0 Then
                    For Each blobAttachment In MailMessage.BlobAttachmentList
                        builder.Attachments.Add(blobAttachment.Filename, blobAttachment.Blob, New ContentType(blobAttachment.MediaTypeFullName, ""))
                    Next
                End If
                message.Body = builder.ToMessageBody()
                client.Send(message)

                'Sende Kopie an
                If MailMessage.ToAdressListCopy.Count > 0 Then
                    ' The copy reuses the already-sent MimeMessage, with a prefixed subject and
                    ' the To list replaced by the copy addresses, so body and attachments are not
                    ' rebuilt.
                    message.Subject = "Kopie: " & message.Subject
                    message.To.Clear()
                    For Each ToAdress In MailMessage.ToAdressListCopy
                        message.To.Add(New MailboxAddress(ToAdress, ToAdress))
                    Next
                    client.Send(message)
                End If
            Next

            ' Disconnect(True) ends the session politely; Using disposes the client even when a
            ' send throws.
            client.Disconnect(True)
        End Using
    End Sub

    ''' <summary>
    ''' Follows the same steps as DoSendEmail but returns the server response of the last SendAsync,
    ''' which is the copy send when copy addresses exist; with no messages it still connects and
    ''' authenticates, then returns an empty string.
    ''' </summary>
    Public Async Function DoSendEmailAsync(SmtpServerInfo As SmtpServerInfo, MailMessages As IEnumerable(Of MailMessage), CancellationToken As CancellationToken) As Task(Of String)

        Dim Msg As String = ""

        Using client = New SmtpClient()
            Try
                Await client.ConnectAsync(SmtpServerInfo.Servername, SmtpServerInfo.Port, MailKit.Security.SecureSocketOptions.Auto, CancellationToken)
                ' These checks stop further work once the token is cancelled, even if the awaited
                ' call itself completed.
                CancellationToken.ThrowIfCancellationRequested()

                Await client.AuthenticateAsync(SmtpServerInfo.Username, SmtpServerInfo.Password, CancellationToken)
                CancellationToken.ThrowIfCancellationRequested()

                For Each MailMessage In MailMessages
                    Dim message = New MimeMessage()
                    message.From.Add(New MailboxAddress(SmtpServerInfo.FromAdress, SmtpServerInfo.FromAdress))
                    For Each ToAdress In MailMessage.ToAdressList
                        message.To.Add(New MailboxAddress(ToAdress, ToAdress))
                    Next

                    Dim builder = New BodyBuilder()
                    message.Subject = MailMessage.Subject
                    If MailMessage.IsBodyHtml Then
                        builder.HtmlBody = MailMessage.Body
                    Else
                        builder.TextBody = MailMessage.Body
                    End If
                    If MailMessage.FileAttachmentList.Count > 0 Then
                        For Each fileAttachment In MailMessage.FileAttachmentList
                            Dim bytes = System.IO.File.ReadAllBytes(fileAttachment.Filename)
                            builder.Attachments.Add(fileAttachment.Filename, bytes, New ContentType(fileAttachment.MediaTypeFullName, ""))
                        Next
                    End If
                    If MailMessage.BlobAttachmentList.Count > 0 Then
                        For Each blobAttachment In MailMessage.BlobAttachmentList
                            builder.Attachments.Add(blobAttachment.Filename, blobAttachment.Blob, New ContentType(blobAttachment.MediaTypeFullName, ""))
                        Next
                    End If
                    message.Body = builder.ToMessageBody()
                    Msg = Await client.SendAsync(message, CancellationToken)
                    CancellationToken.ThrowIfCancellationRequested()

                    'Sende Kopie an
                    If MailMessage.ToAdressListCopy.Count > 0 Then
                        message.Subject = "Kopie: " & message.Subject
                        message.To.Clear()
                        For Each ToAdress In MailMessage.ToAdressListCopy
                            message.To.Add(New MailboxAddress(ToAdress, ToAdress))
                        Next
                        Msg = Await client.SendAsync(message, CancellationToken)
                        CancellationToken.ThrowIfCancellationRequested()
                    End If
                Next

                Await client.DisconnectAsync(True, CancellationToken)
                CancellationToken.ThrowIfCancellationRequested()

            Catch ex As Exception
                ' A failure raised while the token is cancelled gets an "Info" entry in its Data
                ' before being rethrown, so callers can tell a cancellation from other errors.
                If CancellationToken.IsCancellationRequested Then
                    ex.Data.Add("Info", "Nutzerabbruch")
                End If
                Throw
            End Try
        End Using

        Return Msg

    End Function

End Class
