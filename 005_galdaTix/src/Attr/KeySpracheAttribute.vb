Namespace Attr
''' <summary>
''' Language key of a text property: Key is the key, Typ says how it is used.
''' </summary>
<AttributeUsage(AttributeTargets.Property)>
Public Class KeySpracheAttribute
    Inherits Attribute

    Public ReadOnly Property Key As String
    Public ReadOnly Property Typ As EN.TypKeySprache

    Public Sub New(Key As String, Typ As EN.TypKeySprache)
        Me.Key = Key
        Me.Typ = Typ
    End Sub
End Class
End Namespace
