' Preset SmtpServerInfo with port 25, overriding the base default of 465, whose sender, user name
' and server hold encrypted text.
Namespace Infos.Mail
  <Serializable>
  Public Class SmtpServerInfoMy
    Inherits SmtpServerInfo

    Public Shared Function GetMyAddress() As String
      Return "QKpicZoqfl0nwIjUvTiC2GA0d4dn9Sskl+Krb9ZVBbqnrmYxBIab+sX65PdsM/tU"
    End Function

    Public Sub New()
      Me.FromAdress = GetMyAddress()
      Me.Servername = "+NDDBqzWcRZqQ5uKCdgrp9QOBmwC0Xlu/l24UKX24Ps="
      Me.Port = 25
      Me.Username = Me.FromAdress
      Me.Password = "<ENCRYPTED_SMTP_PASSWORD>"
    End Sub

  End Class
End Namespace
