Namespace Attributes

    ''' <summary>
    ''' The default of an enum property as its integer value.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class DefaultValueIntegerAttribute
        Inherits Attribute

        Public Property Value As Integer

        Public Sub New(ByVal Value As Integer)
            Me.Value = Value
        End Sub
    End Class

End Namespace
