' Sends one message to one or more addresses. The single-address overload wraps its address in an
' array and calls the list overload. The list overload builds a single MailMessage with all
' recipients and hands it to SmtpSendMailKit's async sender.
Imports System.Threading
Imports System.Threading.Tasks
Imports DorraLor.Infos.Mail

Public Class FktMail

    Public Shared Async Function SendEmailAsync(ToEmail As String, subject As String, message As String, CancellationToken As CancellationToken) As Task
        Await SendEmailAsync({ToEmail}, subject, message, CancellationToken)
    End Function

    Public Shared Async Function SendEmailAsync(ToEmailLst As IEnumerable(Of String), subject As String, message As String, CancellationToken As CancellationToken) As Task
        Dim MailMessage As New MailMessage
        MailMessage.Subject = subject
        MailMessage.Body = message
        MailMessage.ToAdressList.AddRange(ToEmailLst)

        Dim sendMail As New SmtpSendMailKit
        Dim SvrInfo As New SmtpServerInfoMy
        ' DeCrypt runs on the server settings before they reach the sender, which reads
        ' Servername, Port, Username, Password and FromAdress from them.
        SvrInfo.DeCrypt()

        Try
            Await sendMail.DoSendEmailAsync(SvrInfo, {MailMessage}, CancellationToken)
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
