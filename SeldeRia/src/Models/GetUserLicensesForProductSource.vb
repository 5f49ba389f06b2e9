' Request payload naming a product number, and unlike the base it reports RegisterSoftware as the
' API client right it needs.
Imports System.Text.Json.Serialization

Namespace Models
<Serializable>
Public Class GetUserLicensesForProductSource
    Inherits SeldeRia.Base.SourceWithAccount

    Public Property ProductNumber As Integer

    Public Overrides Function GetNeededApiClientRights() As IEnumerable(Of En.ApiClientRightEnum)
        Return {En.ApiClientRightEnum.RegisterSoftware}
    End Function

End Class
End Namespace
