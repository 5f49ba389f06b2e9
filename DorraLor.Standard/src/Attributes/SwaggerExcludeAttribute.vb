Namespace Attributes
' nur um diese properties nicht im Postman anzuzeigen
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)>
Public Class SwaggerExcludeAttribute
    Inherits Attribute

End Class
End Namespace
