' Marker attribute for properties; it holds no data, so only its presence counts.
Namespace Attr.Daten
<AttributeUsage(AttributeTargets.Property, Inherited:=True, AllowMultiple:=False)> _
Public Class IsColor
    Inherits Attribute


End Class
End Namespace
