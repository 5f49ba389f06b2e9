' Names a target property for mapping; it is set once in the constructor and read-only afterwards.
Namespace Attributes
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> Public Class MappingAttribute
    Inherits Attribute
    Public ReadOnly Property MapToPropertyName As String

    Public Sub New(MapToPropertyName As String)
        Me._MapToPropertyName = MapToPropertyName
    End Sub
End Class
End Namespace
