' List helpers over IList(Of T): the two Sort overloads cast to List(Of T) and sort in place,
' while SortColl sorts a copy and refills the collection.
Imports System.Runtime.CompilerServices
Imports System.Collections.Generic

Public Module ExtensionsIList

    <Extension> Public Sub AddRange(Of T)(Lst As IList(Of T), LstToAdd As IEnumerable(Of T))
        For Each Item In LstToAdd
            Lst.Add(Item)
        Next
    End Sub
    ''' <summary>
    ''' It´s a casting!
    ''' </summary>
    <Extension> Public Sub Sort(Of T)(Lst As IList(Of T), comparer As IComparer(Of T))
        ' Throws InvalidCastException unless Lst is really a List(Of T).
        Dim LstTyped As List(Of T) = CType(Lst, List(Of T))
        LstTyped.Sort(comparer)
    End Sub
    ''' <summary>
    ''' List(Of T).Sort(Comparison(Of T)) use the QuickSort algorithm.
    ''' </summary>
    <Extension> Public Sub Sort(Of T)(Lst As IList(Of T), Comparison As Comparison(Of T))
        Dim LstTyped As List(Of T) = CType(Lst, List(Of T))
        LstTyped.Sort(Comparison)
    End Sub

    <Extension> Public Sub SortColl(Of T)(Collection As ICollection(Of T), comparer As IComparer(Of T))
        ' OrderBy is lazy, so ToList must run before Clear; AddItemRange then needs the collection
        ' to be an IList.
        Dim Lst As List(Of T) = Collection.OrderBy(Function(x) x, comparer).ToList
        Collection.Clear()
        Collection.AddItemRange(Lst)
    End Sub

End Module
