' Assigns a property to a named settings group; the name is fixed at construction and returned by
' ToString.
Namespace Attributes
<AttributeUsage(AttributeTargets.Property)> Public Class SettingPropGroup
    Inherits Attribute

    Public ReadOnly Property Groupname As String
    Public Overrides Function ToString() As String
        Return Groupname
    End Function

    Public Sub New(Groupname As String)
        Me._Groupname = Groupname
    End Sub
End Class
End Namespace
