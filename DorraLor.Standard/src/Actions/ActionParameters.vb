' Carries named objects for an action, kept sorted by key.
Namespace Actions
Public Class ActionParameters
    Inherits System.EventArgs

    Public Property Objects As New Generic.SortedDictionary(Of String, Object)

End Class
End Namespace
