' Describes demo registration. The source sends a product number and three client info strings
' with the account data, and it declares the one API client right it needs. The result returns the
' demo window, two counts, a license file, info text and a success flag.
Imports System.Text.Json.Serialization
Imports DorraLor
Imports SeldeRia.Base
Imports SeldeRia.ApiActions

Namespace Models

    ''' <summary>
    ''' entpricht API: /api/License/RegisterDemoForProduct
    ''' </summary>
    <Serializable()>
    Public Class RegisterDemoForProductSource
        Inherits SourceWithAccount

        Public Property ProductNumber As Integer

        Public Property ClientInfo1 As String
        Public Property ClientInfo2 As String
        Public Property ClientInfo3 As String


        Public Overrides Iterator Function GetNeededApiClientRights() As IEnumerable(Of En.ApiClientRightEnum)
            ' Only RegisterSoftwareDemo is yielded here, while RegisterProductSource yields
            ' RegisterSoftware, so demo and full registration ask for different rights.
            Yield En.ApiClientRightEnum.RegisterSoftwareDemo
        End Function

    End Class

    ''' <summary>
    ''' entpricht API: /api/License/RegisterDemoForProduct
    ''' </summary>
    <Serializable()>
    Public Class RegisterDemoForProductResult
        Inherits Web.Helpers.WebResultBase

        Public Property DateUtcStart As Date
        Public Property DateUtcEnd As Date
        Public Property CountActivations As Integer
        Public Property CountDemoDays As Integer


        Public Property LicenseFile As DorraLor.License.LicenseFile

        Public Property InfoText As String

        Public Property Success As Boolean

    End Class

End Namespace
