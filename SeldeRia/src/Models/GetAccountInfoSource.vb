' Request payload with no fields beyond the shared account source members.
Imports System.Text.Json.Serialization

Namespace Models
<Serializable>
Public Class GetAccountInfoSource
    Inherits SeldeRia.Base.SourceWithAccount

End Class
End Namespace
