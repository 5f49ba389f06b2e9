Namespace Attr.Daten
''' <summary>
''' KeySize defaults to 8 when this attribute is applied without setting it.
''' </summary>
<AttributeUsage(AttributeTargets.Property, Inherited:=True, AllowMultiple:=False)> _
Public Class IsClientKeyAttribute
    Inherits Attribute


    ' <summary> 8 Stellen incl. '=' oder meistens 2 Stellen zum Check </summary>
    Property KeySize As Integer = 8
End Class
End Namespace
