' Result payload that adds a single free-text Info field to the shared result.
Imports DorraLor.Web.Helpers

Namespace Models
<Serializable>
Public Class ActionResult
    Inherits WebResultBase

    Public Property Info As String

End Class
End Namespace
