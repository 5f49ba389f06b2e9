' Request payload carrying a numeric action code and an untyped action value.
Imports System.Text.Json.Serialization

Namespace Models
<Serializable>
Public Class ActionSource
    Inherits SeldeRia.Base.SourceWithAccount

    Public Property ActionCode As Integer

    Public Property Action As Object
End Class
End Namespace
