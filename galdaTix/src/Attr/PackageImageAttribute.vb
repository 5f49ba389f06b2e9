Namespace Attr
''' <summary>
''' Marks a DrawInfos property as a setting of the package image.
''' </summary>
<AttributeUsage(AttributeTargets.Property)>
Public Class PackageImageAttribute
    Inherits Attribute
End Class
End Namespace
