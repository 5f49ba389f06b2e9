' Turns an exception into an HTML mail and sends it through SmtpSendNetMail using the preset
' SmtpServerInfoMy. SendToMe builds the message and then either sends it synchronously or starts
' it on Task.Run without awaiting it, so errors from that send never reach the caller. When no
' recipient is given, the constructor decrypts SmtpServerInfoMy.GetMyAddress and uses that.
Imports DorraLor.Extensions
Imports DorraLor.Mail
Imports System.Threading.Tasks

Namespace Infos.Mail
  ''' <summary>
  ''' Sendet eine Fehlermeldung an Die AdresseAus
  ''' </summary>
  Public Class ExceptionMailMessage
    Inherits MailMessage
    Public Shared Sub SendToMe(Ex As Exception, Optional SubjectPraefix As String = "Fehler", Optional InNewTask As Boolean = True)
      Dim ErrorMail As New ExceptionMailMessage(Ex, SubjectPraefix)
      Dim client As New SmtpSendNetMail
      If InNewTask Then
        Task.Run(Sub() client.SendEmail(New SmtpServerInfoMy(), New MailMessage() {ErrorMail}))
      Else
        client.SendEmail(New SmtpServerInfoMy(), New MailMessage() {ErrorMail})
      End If
    End Sub
    Public Sub New(Ex As Exception, Optional SubjectPraefix As String = "Fehler", Optional ToAdress As String = Nothing)
      Subject = SubjectPraefix & ": " & Ex.Message
      ' Line breaks become <br /> because the body is flagged as HTML; otherwise the collected
      ' messages would run together on one line.
      Body = ExtensionsException.GetAllMessages(Ex, True, True, True).Ok.Replace(vbCrLf, "<br />")
      IsBodyHtml = True
      If ToAdress Is Nothing Then
        ToAdress = GlobalSettings.Crt.DeCrypt(SmtpServerInfoMy.GetMyAddress())
      End If

      ToAdressList.Add(ToAdress)
    End Sub

  End Class

End Namespace
