' Typed UniqueList of wrappers, with constructors that start it empty, with one wrapper, or from
' an array.
Namespace Helpers
Public Class cUseComponentscUnique
    Inherits DorraLor.Lists.UniqueList(Of cUseComponent)
    Public Sub New()
        MyBase.New
    End Sub
    Public Sub New(ByVal UseComponent As cUseComponent)
        Me.New()
        Me.Add(UseComponent)
    End Sub
    Public Sub New(ByVal UseComponents As cUseComponent())
        Me.New()
        AddRange(UseComponents)
    End Sub
End Class
End Namespace
