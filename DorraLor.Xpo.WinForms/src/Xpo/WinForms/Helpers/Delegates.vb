' Holds two delegates as given, one returning an XPO collection and one returning a single XPO
' object, so holders can fetch them when needed.
Imports DevExpress.Xpo

Namespace Xpo.WinForms.Helpers
    Friend Class Delegates
        Friend FuncGetXPBaseCollection As Func(Of XPBaseCollection)
        Friend FuncGetXPObject As Func(Of XPBaseObject)

        Public Sub New(FuncGetXPBaseCollection As Func(Of XPBaseCollection), FuncGetXPObject As Func(Of XPBaseObject))
            Me.FuncGetXPBaseCollection = FuncGetXPBaseCollection
            Me.FuncGetXPObject = FuncGetXPObject
        End Sub

    End Class
End Namespace
