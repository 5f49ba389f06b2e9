Namespace Attr
''' <summary>
''' Language key of a text property (Key) and how it is used (Typ); nothing reads them back.
''' </summary>
<AttributeUsage(AttributeTargets.Property)>
Public Class KeySpracheAttribute
    Inherits Attribute

    Public Sub New(Key As String, Typ As EN.TypKeySprache)
    End Sub
End Class
End Namespace
