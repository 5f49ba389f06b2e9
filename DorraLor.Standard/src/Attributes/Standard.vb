Namespace Attributes
' Standartkonstruktor in std.Base.BaseDaten, std.Base.BaseUserDaten
<AttributeUsage(AttributeTargets.Constructor)> Public Class Standard
    Inherits Attribute
End Class
End Namespace
