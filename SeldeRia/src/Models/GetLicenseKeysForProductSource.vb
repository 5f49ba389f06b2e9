' Request payload identifying a product by its number for key lookup.
Imports System.Text.Json.Serialization

Namespace Models
<Serializable>
Public Class GetLicenseKeysForProductSource
    Inherits SeldeRia.Base.SourceWithAccount

    Public Property ProductNumber As Integer

End Class
End Namespace
