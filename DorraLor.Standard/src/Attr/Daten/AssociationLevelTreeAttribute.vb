' Marks a property with one ShowInLevelTree flag; the parameterless constructor chains to the
' other with False, matching the property's default.
Namespace Attr.Daten
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> Public Class AssociationLevelTreeAttribute ' als assoziierte Eigenschaft für die Liste anzeigen.
    Inherits Attribute
    Public Property ShowInLevelTree As Boolean = False

    Public Sub New()
        Me.New(False)
    End Sub

    Public Sub New(ShowInLevelTree As Boolean)
        Me.ShowInLevelTree = ShowInLevelTree
    End Sub
End Class
End Namespace
