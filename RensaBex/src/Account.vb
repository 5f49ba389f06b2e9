' Serializable account record that exposes a user id and a license key through IAccount; its text
' form is only the user id, so two accounts with equal ids print alike.
Imports System.ComponentModel
Imports IOptiObjects
Imports System.ComponentModel.DataAnnotations

<Serializable>
<Description("Zugangsdaten")>
Public Class Account
    Inherits RensaBex.Base.ObjectBase
    Implements IAccount

#Region "Properties"
    Public Property UserId As Integer Implements IAccount.UserId
    Public Property LizenzKey As String Implements IAccount.LizenzKey

#End Region ' Properties

#Region "Methods"


#End Region ' Methods


#Region "Base"
    ''' <summary>
    ''' Returns just the user id as text; the license key never appears in the output.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return UserId.ToString
    End Function

#End Region ' Base

End Class
