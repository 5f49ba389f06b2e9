' Property marker with no members; only its presence carries meaning.
Namespace Attr.Daten
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> Public Class BindableReadOnly
    Inherits Attribute
End Class
End Namespace
