' Carries one integer fixed at construction and exposed read-only; it may be applied to any target
' kind.
Namespace Attributes
<AttributeUsage(AttributeTargets.All)> Public Class FlagIntAttribute
    Inherits Attribute
    Private _Flag As Integer

    Public ReadOnly Property Flag As Integer
        Get
            Return _Flag
        End Get
    End Property

    Public Sub New(Flag As Integer)
        Me._Flag = Flag
    End Sub
End Class
End Namespace
