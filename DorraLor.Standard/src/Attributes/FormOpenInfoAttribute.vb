' Class attribute whose only constructor always sets CanOpenMulti, so the True initializer never
' decides.
Namespace Attributes
<AttributeUsage(AttributeTargets.Class)> Public Class FormOpenInfoAttribute
    Inherits Attribute
    Public Property CanOpenMulti As Boolean = True

    Public Sub New(CanOpenMulti As Boolean)
        Me.CanOpenMulti = CanOpenMulti
    End Sub
End Class
End Namespace
