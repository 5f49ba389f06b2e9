' Result payload listing license key descriptions, each item able to format itself as one readable
' line.
Imports DorraLor.Web.Helpers

Namespace Models
<Serializable>
Public Class GetLicenseKeysForProductResult
    Inherits WebResultBase

#Region "parameters"

    Public Property Licenses As IEnumerable(Of LicenseItem)
    Public Class LicenseItem
        Public Property Key As String
        Public Property Description As String
        Public Property ShortTitel As String
        Public Property ValueType As String
        Public Property ValueTextEmpty As String

        Public Overrides Function ToString() As String
            Dim Str = $"{Key} ({ValueType}): {Description}"
            ' In VB a Nothing title equals "", so it is skipped; Key "A", ValueType "Int",
            ' Description "d", ShortTitel "s" gives "A (Int): d(s)".
            If ShortTitel <> "" Then Str &= $"({ShortTitel})"
            Return Str
        End Function
    End Class
#End Region

End Class
End Namespace
