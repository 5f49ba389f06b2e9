' Sorted dictionary of IMaterial values keyed by string, adding no members.
Namespace Helpers
Public Class MaterialDictionary
    Inherits SortedDictionary(Of String, IMaterial)
End Class
End Namespace
