Public Class FktMail
	''' <summary>
	''' Eine einzelne Email versenden.
	''' </summary>
	''' <param name="ToEmail">Empfänger Emailadresse</param>
	''' <param name="subject">Betreff</param>
	''' <param name="message">Text</param>
	''' <param name="Smtp">SMTP-Server information</param>
	Public Shared Sub SendEmail(ToEmail As String, subject As String, message As String, ByVal Smtp As Infos.Mail.SmtpServerInfo)
		Try
			Dim mailMessage = New Infos.Mail.MailMessage With {
			.Subject = subject,
			.Body = message
		}
			mailMessage.ToAdressList.AddRange(New String() {ToEmail})
			Dim client As DorraLor.Mail.SmtpSendNetMail = New DorraLor.Mail.SmtpSendNetMail()
			client.SendEmail(Smtp, New Infos.Mail.MailMessage() {mailMessage})
		Catch ex As Exception
			Throw
		End Try

	End Sub
End Class
