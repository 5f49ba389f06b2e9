' Re-declares UserName and Password from AccountBase with validation: a required name of 4 to 10
' characters and a password of 6 to 100.
Imports System.ComponentModel.DataAnnotations

Namespace Models
  <Serializable>
  Public Class Account
    Inherits AccountBase

    Public Sub New()
      ' Nop
    End Sub

    Public Sub New(Username As String, Password As String)
      MyBase.New(Username, Password)
    End Sub

    <Required, StringLength(10, MinimumLength:=4)>
    Public Overrides Property UserName As String

    <Required, StringLength(100, MinimumLength:=6)>
    Public Overrides Property Password As String

  End Class

End Namespace
