' Request payload asking for demo limits of a product number. The type and demo type default to
' Anwendungssoftware and Stunden unless the caller changes them.
Imports System.Text.Json.Serialization

Namespace Models
<Serializable>
Public Class GetProductDemoLimitsInfoSource
    Inherits SeldeRia.Base.SourceWithAccount

    Public Property ProductNumber As Integer
    Public Property ProductType As DorraLor.En.ProductTypeEnum = DorraLor.En.ProductTypeEnum.Anwendungssoftware
    Public Property ProductDemoType As DorraLor.En.ProductDemoTypeEnum = DorraLor.En.ProductDemoTypeEnum.Stunden

End Class
End Namespace
