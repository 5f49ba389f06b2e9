' Stores one binding field name for a property, and ToString returns that name unchanged, so an
' unset name yields Nothing.
Namespace Attr.Daten
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> Public Class BindingFieldNameAttribute
    Inherits Attribute
    Public Property BindingFieldName As String

    Public Sub New(BindingFieldName As String)
        Me.BindingFieldName = BindingFieldName
    End Sub

    Public Overrides Function ToString() As String
        Return BindingFieldName
    End Function

End Class
End Namespace
