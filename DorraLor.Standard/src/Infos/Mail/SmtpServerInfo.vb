' Describes an SMTP connection (server, port, SSL flag, credentials and sender address) as a
' settings object implementing ISmtpServer, built on PropertyChangedBase. All six setters go
' through SetValue with the property name. AssignFrom and AssignTo copy values between this object
' and any other ISmtpServer. EnCrypt and DeCrypt rewrite the four string values in place through
' GlobalSettings.Crt, so callers must know whether an instance currently holds plain or encrypted
' text.
Imports System.ComponentModel
Imports System.Reflection
Imports DorraLor.Extensions
Imports DorraLor.Interfaces
Imports System.ComponentModel.DataAnnotations

Namespace Infos.Mail
  ''' <summary>
  ''' Infos zu einem Smnptserver zum Versand von Emails
  ''' </summary>
  <Serializable> <TypeConverter(GetType(ExpandableObjectConverter))>
  Public Class SmtpServerInfo
    Inherits DorraLor.Helpers.PropertyChangedBase
    Implements ISmtpServer

    Private _Servername As String
    Private _Username As String
    Private _Password As String
    Private _FromAdress As String
    Private _Port As Integer
    Private _EnableSsl As Boolean

    Public Sub New()
      ' DefaultValue attributes alone set nothing, so the public instance properties are handed to
      ' FktClasses.SetAllDefaultValuesLautAttribut. Without this step Port would start at 0 and
      ' EnableSsl at False instead of 465 and True.
      FktClasses.SetAllDefaultValuesLautAttribut(Me, BindingFlags.Instance Or BindingFlags.Public)
    End Sub

    ''' <summary>
    ''' Server-Name des Smtp-Servers
    ''' </summary>
    ''' <returns></returns>
    <Display(Name:="Servername")>
    Public Property Servername As String Implements ISmtpServer.Servername
      Get
        Return _Servername
      End Get
      Set(value As String)
        ' This literal must equal the property name, because SetValue receives it as the name of
        ' the changed property. Renaming the property without updating the string breaks that
        ' link.
        SetValue(_Servername, value, "Servername")
      End Set
    End Property

    ''' <summary>
    ''' Anmeldename
    ''' </summary>
    ''' <returns></returns>
    <Display(Name:="Nutzername")>
    Public Property Username As String Implements ISmtpServer.Username
      Get
        Return _Username
      End Get
      Set(value As String)
        SetValue(_Username, value, "Username")
      End Set
    End Property

    ''' <summary>
    ''' Kennwort (password)
    ''' </summary>
    ''' <returns></returns>
    <PasswordPropertyText(True)> <Xml.Serialization.XmlIgnore>
    <Display(Name:="Kennwort")>
    Public Overridable Property Password As String Implements ISmtpServer.Password
      Get
        Return _Password
      End Get
      Set(value As String)
        SetValue(_Password, value, "Password")
      End Set
    End Property

    ''' <summary>
    ''' Absenderadresse der ausgehenden Mails
    ''' </summary>
    ''' <returns></returns>
    <Display(Name:="Adresse")>
    Public Property FromAdress As String Implements ISmtpServer.FromAdress
      Get
        Return _FromAdress
      End Get
      Set(value As String)
        SetValue(_FromAdress, value, "FromAdress")
      End Set
    End Property

    ''' <summary>
    ''' Port für den Zugriff
    ''' </summary>
    ''' <returns></returns>
    <DefaultValue(465)>
    <Display(Name:="Port")>
    Public Property Port As Integer Implements ISmtpServer.Port
      Get
        Return _Port
      End Get
      Set(value As Integer)
        SetValue(_Port, value, "Port")
      End Set
    End Property

    ''' <summary>
    ''' SSL zum Verschlüseln verwennden.
    ''' </summary>
    ''' <returns></returns>
    <DefaultValue(True)>
    <Display(Name:="SSL nutzen")>
    Public Property EnableSsl As Boolean Implements ISmtpServer.EnableSsl
      Get
        Return _EnableSsl
      End Get
      Set(value As Boolean)
        SetValue(_EnableSsl, value, "EnableSsl")
      End Set
    End Property

    Public Overrides Function ToString() As String
      Dim r = Servername
      r.ThRef(FromAdress, ", ")
      Return r
    End Function

    ''' <summary>
    ''' Übernimmt die Werte aus der angegebenen Smtp-Server-Info.
    ''' </summary>
    Public Sub AssignFrom(SmtpServerInfo As ISmtpServer)
      ' Source first, target second; AssignTo makes the same call with the two swapped.
      FktClasses.UebernehmeProperties(Of ISmtpServer)(SmtpServerInfo, Me)
    End Sub

    ''' <summary>
    ''' Überträgt die Werte in die angegebene Smtp-Server-Info.
    ''' </summary>
    Public Sub AssignTo(SmtpServerInfo As ISmtpServer)
      FktClasses.UebernehmeProperties(Of ISmtpServer)(Me, SmtpServerInfo)
    End Sub

    ''' <summary>
    ''' Verschlüsselt Adresse, Server, Nutzer und Kennwort über GlobalSettings.Crt
    ''' </summary>
    Public Sub EnCrypt()
      ' Each assignment goes through a setter and therefore through SetValue. Port and EnableSsl
      ' are left unchanged. Calling EnCrypt twice encrypts twice, so each EnCrypt needs its own
      ' DeCrypt to get the plain values back. A value is only read back correctly when the same
      ' GlobalSettings.Crt instance handles both directions.
      FromAdress = GlobalSettings.Crt.EnCrypt(FromAdress)
      Servername = GlobalSettings.Crt.EnCrypt(Servername)
      Username = GlobalSettings.Crt.EnCrypt(Username)
      Password = GlobalSettings.Crt.EnCrypt(Password)
    End Sub

    ''' <summary>
    ''' Entschlüsseln
    ''' </summary>
    Public Sub DeCrypt()
      FromAdress = GlobalSettings.Crt.DeCrypt(FromAdress)
      Servername = GlobalSettings.Crt.DeCrypt(Servername)
      Username = GlobalSettings.Crt.DeCrypt(Username)
      Password = GlobalSettings.Crt.DeCrypt(Password)
    End Sub
  End Class
End Namespace
