' Holds registration input with DataAnnotations rules. The name must be 4 to 10 characters, the
' email must be in address form, the password 6 to 100 characters, and ConfirmPassword must equal
' Password through Compare. Display Order fixes the field sequence 0, 2, 3, 4.
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Extensions

Namespace Models

  <Serializable>
  Public Class RegisterUserModel
    Implements Interfaces.IInfoText

    Public Sub New()

    End Sub

    <Attr.Daten.ColumnInfo, Required, StringLength(10, MinimumLength:=4)>
    <Display(Name:="Nutzername (für Anmeldung)", Order:=0)>
    Public Property UserName As String

    <Attr.Daten.ColumnInfo, Required, EmailAddress>
    <Display(Name:="Email-Adresse", Order:=2)>
    Public Property Email As String

    <Attr.Daten.ColumnInfo, Required, StringLength(100, MinimumLength:=6)>
    <DataType(DataType.Password), Display(Name:="Kennwort (für Anmeldung)", Order:=3)>
    Public Property Password As String

    <Attr.Daten.ColumnInfo, Attr.Daten.NotInNewItem>
    <DataType(DataType.Password), Display(Name:="Kennwort wiederholen", Order:=4)>
    <Compare("Password")>
    Public Property ConfirmPassword As String

    Public ReadOnly Property Infotext As String Implements Interfaces.IInfoText.Infotext
      Get
        ' Builds the text from the user name and email through ThRef with ", " as separator. The
        ' password fields are left out.
        Dim ret As String = ""
        ret.ThRef($"Username: {UserName}", ", ")
        ret.ThRef($"Email: {Email}", ", ")

        Return ret
      End Get
    End Property
  End Class

End Namespace
