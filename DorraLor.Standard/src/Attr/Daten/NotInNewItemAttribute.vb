' Marker attribute for properties; it has no settings, so only its presence counts.
Namespace Attr.Daten
<AttributeUsage(AttributeTargets.Property, Inherited:=True, AllowMultiple:=False)> _
Public Class NotInNewItemAttribute
    Inherits Attribute


End Class
End Namespace
