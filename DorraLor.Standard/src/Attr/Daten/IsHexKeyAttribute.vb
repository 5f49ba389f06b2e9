' Property attribute whose only setting, KeySize, has to be supplied through the constructor.
Namespace Attr.Daten
<AttributeUsage(AttributeTargets.Property, Inherited:=True, AllowMultiple:=False)> _
Public Class IsHexKeyAttribute
    Inherits Attribute

    Public Sub New(ByVal KeySize As Integer)
        Me.KeySize = KeySize
    End Sub

    Public Property KeySize As Integer

End Class
End Namespace
