Namespace Base.Email

    ''' <summary>
    ''' Basisklasse zum Versenden von mails
    ''' </summary>
    Public MustInherit Class SmtpSendBase

        ''' <summary>
        ''' Callers go through this method rather than DoSendEmail; a SmtpServerInfoMy (or any
        ''' subclass) is replaced by the object its Clone returns, and DeCrypt runs on that object,
        ''' not on the instance passed in.
        ''' </summary>
        Public Sub SendEmail(ByVal SmtpServerInfo As DorraLor.Infos.Mail.SmtpServerInfo, ByVal MailMessages As IEnumerable(Of DorraLor.Infos.Mail.MailMessage))
            Dim Info As DorraLor.Infos.Mail.SmtpServerInfo = SmtpServerInfo
            If GetType(DorraLor.Infos.Mail.SmtpServerInfoMy).IsAssignableFrom(SmtpServerInfo.GetType) Then
                Dim InfoDecrypted As DorraLor.Infos.Mail.SmtpServerInfoMy = DirectCast(SmtpServerInfo.Clone, DorraLor.Infos.Mail.SmtpServerInfoMy)
                InfoDecrypted.DeCrypt()
                Info = InfoDecrypted
            End If
            DoSendEmail(Info, MailMessages)
        End Sub

        ''' <summary>
        ''' Receives either the caller's info or the clone prepared by SendEmail, along with the
        ''' unchanged message sequence.
        ''' </summary>
        Protected MustOverride Sub DoSendEmail(ByVal SmtpServerInfo As DorraLor.Infos.Mail.SmtpServerInfo, ByVal MailMessages As IEnumerable(Of DorraLor.Infos.Mail.MailMessage))

    End Class

End Namespace
