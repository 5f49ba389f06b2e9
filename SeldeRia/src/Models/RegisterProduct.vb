' Describes full product registration. The source sends a product number and three client info
' strings with the account data and requires one API client right. The result returns a license
' file and info text.
Imports System.Text.Json.Serialization
Imports DorraLor
Imports SeldeRia.Base
Imports SeldeRia.ApiActions

Namespace Models

    ''' <summary>
    ''' entpricht API: /api/License/RegisterProduct
    ''' </summary>
    <Serializable()>
    Public Class RegisterProductSource
        Inherits SourceWithAccount

        Public Property ProductNumber As Integer

        Public Property ClientInfo1 As String
        Public Property ClientInfo2 As String
        Public Property ClientInfo3 As String


        Public Overrides Iterator Function GetNeededApiClientRights() As IEnumerable(Of En.ApiClientRightEnum)
            ' This is the only right yielded, while RegisterDemoForProductSource yields
            ' RegisterSoftwareDemo instead.
            Yield En.ApiClientRightEnum.RegisterSoftware
        End Function

    End Class

    ''' <summary>
    ''' entpricht API: /api/License/RegisterProduct
    ''' </summary>
    <Serializable()>
    Public Class RegisterProductResult
        Inherits Web.Helpers.WebResultBase

        Public Property LicenseFile As DorraLor.License.LicenseFile

        Public Property InfoText As String

    End Class

End Namespace
