' Serializable account record whose Display attributes give German labels and a column order from
' 5 to 40. The "\n" in the registration date's short name is a literal backslash and n, because VB
' strings have no escapes.
Imports System.ComponentModel.DataAnnotations

Namespace Web
<Serializable>
Public Class WebAccountInfo
  <Display(Name:="Email-Addresse", ShortName:="Email-Addresse", Description:="Email-Addresse", Order:=5)>
  Public Property AccoutEmail As String
  <Display(Name:="Firma", ShortName:="", Order:=10)>
  Public Property CompanyName As String
  <Display(Name:="Name", ShortName:="", Order:=20)>
  Public Property FirstName As String
  <Display(Name:="Namchname", ShortName:="", Order:=30)>
  Public Property LastName As String
  <Display(Name:="Datum-Anmeldung", ShortName:="Datum\nAnmeldung", Description:="das UTC-Datum, an dem der Nutzer sich registriert hat", Order:=40)>
  Public Property DateUtcRegistration As Date
End Class
End Namespace
