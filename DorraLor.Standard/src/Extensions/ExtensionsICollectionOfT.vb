' Removes every element that matches a predicate from a collection and returns the removed
' elements.
#Region " Imports "

#End Region 'Imports

Namespace Extensions

    Public Module ExtensionsICollectionOfT

        <System.Runtime.CompilerServices.Extension()> _
        Function RemoveMatch(Of T)(Collection As ICollection(Of T), Match As Func(Of T, Boolean)) As List(Of T)
            ' Matches are gathered first so the collection is not changed while it is being
            ' enumerated.
            Dim Lst As List(Of T) = Collection.FindAll(Match)
            For Each ItemToRemove As T In Lst
                Collection.Remove(ItemToRemove)
            Next
            Return Lst
        End Function

    End Module

End Namespace
