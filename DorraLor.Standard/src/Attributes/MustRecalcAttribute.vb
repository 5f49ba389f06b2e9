' Property marker with no members; only its presence matters.
Namespace Attributes
<AttributeUsage(AttributeTargets.Property)> Public Class MustRecalcAttribute
    Inherits Attribute

End Class
End Namespace
