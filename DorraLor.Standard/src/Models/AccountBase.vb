' Holds a user name and password with change notification. Each setter passes its backing field
' and property name to SetValue. Init and the two-argument constructor assign through the
' overridable properties, so overrides in a subclass receive the values. Infotext exposes only the
' user name.
Imports System.ComponentModel.DataAnnotations

Namespace Models

  <Serializable>
  Public Class AccountBase
    Inherits Helpers.PropertyChangedBase
    Implements Interfaces.IInfoText, Interfaces.IAccount

    Public Sub New()
      ' Nop
    End Sub

    Public Sub New(Username As String, Password As String)
      Init(Username, Password)
    End Sub


    Public Sub Init(Username As String, Password As String)
      Me.UserName = Username
      Me.Password = Password
    End Sub

    <Display(Name:="Nutzername")>
    Public Overridable Property UserName As String Implements Interfaces.IAccount.UserName
      Get
        Return _UserName
      End Get
      Set(value As String)
        SetValue(_UserName, value, NameOf(UserName))
      End Set
    End Property
    Private _UserName As String

    <DataType(DataType.Password), Display(Name:="Kennwort")>
    Public Overridable Property Password As String Implements Interfaces.IAccount.Password
      Get
        Return _Password
      End Get
      Set(value As String)
        SetValue(_Password, value, NameOf(Password))
      End Set
    End Property
    Private _Password As String

    ''' <summary>
    ''' VB string equality treats Nothing and "" as equal, so an unset name matches an empty one.
    ''' </summary>
    Public Function IsEqualTo(Username As String, Password As String) As Boolean
      Return Me.UserName = Username AndAlso Me.Password = Password
    End Function

    ''' <summary>
    ''' Returns an empty string instead of the user name. Infotext carries the descriptive text.
    ''' </summary>
    Public Overrides Function ToString() As String
      Return ""
    End Function

    Public ReadOnly Property Infotext As String Implements Interfaces.IInfoText.Infotext
      Get
        Return $"Username: {UserName}"
      End Get
    End Property

  End Class

End Namespace
