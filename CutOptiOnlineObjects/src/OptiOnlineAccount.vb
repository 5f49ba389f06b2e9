' Holds an account's e-mail and password and converts them into a DorraLor account. The password
' is kept only in encrypted form in PasswordCrypted; Password decrypts and encrypts through
' DorraLor.GlobalSettings.Crt on every read and write. XmlIgnore leaves the plaintext Password out
' of XML serialization, while PasswordCrypted, a plain public property, is still written.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Helpers

<Serializable>
Public Class OptiOnlineAccount
    Inherits PropertyChangedBase

    Public Sub New()

    End Sub

    Private _AccoutEmail As String
    ''' <summary>
    ''' Email-Addresse des Users
    ''' </summary>
    <Display(Name:="Email-Addresse", ShortName:="Email-Addresse")>
    <Description("Email-Addresse")>
    Public Property AccoutEmail As String
        Get
            Return _AccoutEmail
        End Get
        Set(value As String)
            SetValue(_AccoutEmail, value)
        End Set
    End Property


    <TypeConverter(GetType(DorraLor.TypeConverter.ConverterDisable))>
    <PasswordPropertyText(True)>
    <System.Xml.Serialization.XmlIgnore>
    <Display(Name:="Kennwort", ShortName:="Kennwort")>
    <Description("Kennwort")>
    Public Property Password As String
        Get
            Return DorraLor.GlobalSettings.Crt.DeCrypt(PasswordCrypted)
        End Get
        Set(value As String)
            ' Writes straight to the auto-property, so only the encrypted value is stored.
            PasswordCrypted = DorraLor.GlobalSettings.Crt.EnCrypt(value)
        End Set
    End Property

    <Browsable(False)>
    <PasswordPropertyText>
    <[ReadOnly](True)>
    Public Property PasswordCrypted As String

    <Browsable(False)>
    Public ReadOnly Property IsValid As Boolean
        Get
            ' Each check decrypts the password; in VB a Nothing string equals "", so Nothing and
            ' empty values both make this False.
            Return AccoutEmail <> "" AndAlso Password <> ""
        End Get
    End Property

    Public Overrides Function ToString() As String
        ' Returns an empty string, so the account shows no text wherever it is displayed as a
        ' string.
        Return ""
    End Function

    Public Function ToAccount() As DorraLor.Models.Account
        ' Password is read through the decrypting getter, so the account receives the plaintext.
        Return New DorraLor.Models.Account() With {.UserName = AccoutEmail, .Password = Password}
    End Function
End Class
