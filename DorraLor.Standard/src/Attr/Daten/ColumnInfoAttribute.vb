' ColumnInfoAttribute is a bare property marker, while ColumnInfoFromReferenceAttribute records a
' Type and an optional property name, both fixed by its constructors.
Namespace Attr.Daten
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> Public Class ColumnInfoAttribute
    Inherits Attribute
End Class

<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> Public Class ColumnInfoFromReferenceAttribute
    Inherits Attribute
    Public ReadOnly Property Type As Type
    Public ReadOnly Property PropertyName As String

    Public Sub New(Type As Type)
        ' Omitting the property name stores an empty string, not Nothing.
        Me.New(Type, "")
    End Sub
    Public Sub New(Type As Type, PropertyName As String)
        Me._Type = Type
        Me._PropertyName = PropertyName
    End Sub
End Class
End Namespace
