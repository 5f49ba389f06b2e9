' Holds the account number and password for a live license as a PropertyChangedBase model. Both
' setters go through SetValue with the property name. Password carries FlagInt 34212, the same tag
' value as LicenseFile.Password.
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Attributes
Imports DorraLor.Helpers

Namespace License

  ''' <summary>
  ''' Zugangdaten für eine Live-Lizenz
  ''' </summary>
  <Serializable>
  Public Class LiveLicenseInfo
    Inherits PropertyChangedBase

#Region "Properties"

    Private _LicenseNumber As String
    Private _Password As String

    ''' <summary>
    ''' Die Nummer des Accounts.
    ''' </summary>
    ''' <returns></returns>
    <FlagInt(34219)>
    <Display(Name:="Lizenz-Nummer")>
    Public Property LicenseNumber As String
      Get
        Return _LicenseNumber
      End Get
      Set(value As String)
        ' The string must match the property name, since SetValue receives it as the name of the
        ' changed property.
        SetValue(_LicenseNumber, value, "LicenseNumber")
      End Set
    End Property

    ''' <summary>
    ''' Kennwort für Live-Lizenz-Zugang
    ''' </summary>
    ''' <returns></returns>
    <FlagInt(34212)>
    <Display(Name:="Kennwort")>
    Public Property Password As String
      Get
        Return _Password
      End Get
      Set(value As String)
        SetValue(_Password, value, "Password")
      End Set
    End Property

#End Region

  End Class

End Namespace
