' Extension methods that treat any IEnumerable(Of T) as a list. FindFirstItemByMatch and ForEachRs
' read the sequence directly, while the index-based and changing methods go through GetIList, so
' the object behind the sequence must implement the non-generic IList. Sorting sorts a List(Of T)
' copy, then clears and refills the original, so callers keep the same collection instance.
Imports System.Runtime.CompilerServices
Imports System.Collections.Generic
Imports System.Collections
Imports System

''' <summary>
''' You should avoid the use of an extension method with the same name or signature as a member method of a class
''' </summary>
Public Module ExtensionIEnumerable

    ''' <summary>
    ''' Lst is passed ByRef, so when it is Nothing the caller's own variable is replaced by the
    ''' object the factory creates; otherwise the sequence is returned unchanged.
    ''' </summary>
    <Extension> Public Function Check(Of T)(ByRef Lst As IEnumerable(Of T), Factory As IFactory) As IEnumerable(Of T)
        If Lst Is Nothing Then Lst = Factory.CreateOptiObject(Of IEnumerable(Of T))
        Return Lst
    End Function

    ''' <summary>
    ''' Returns the first item in order for which Func is true, or the default of T when the
    ''' sequence is Nothing or nothing matches.
    ''' </summary>
    <Extension> Public Function FindFirstItemByMatch(Of T)(Lst As IEnumerable(Of T), Func As Func(Of T, Boolean)) As T
        If Lst IsNot Nothing Then
            For Each Item In Lst
                If Func(Item) Then Return Item
            Next
        End If
        Return Nothing
    End Function

    <Extension> Public Sub ForEachRs(Of T)(ByVal Lst As IEnumerable(Of T), _
                                                 ByVal TheSub As Action(Of T))
        For Each Item In Lst
            TheSub(Item)
        Next
    End Sub


    <Extension> Public Sub AddItem(Of T)(ByVal Lst As IEnumerable(Of T), NewItem As T)
        GetIList(Lst).Add(NewItem)
    End Sub
    <Extension> Public Sub ClearItems(Of T)(ByVal Lst As IEnumerable(Of T))
        GetIList(Lst).Clear()
    End Sub
    <Extension> Public Function GetItem(Of T)(ByVal Lst As IEnumerable(Of T), ByVal Index As Integer) As T
        Return GetIList(Lst).Item(Index)
    End Function
    <Extension> Public Sub RemoveItemAt(Of T)(ByVal Lst As IEnumerable(Of T), ByVal Index As Integer)
        GetIList(Lst).RemoveAt(Index)
    End Sub


    <Extension> Public Sub AddItemRange(Of T)(ByVal Lst As IEnumerable(Of T), NewItems As IEnumerable(Of T))
        Dim TheList = GetIList(Lst)
        For Each Item In NewItems
            TheList.Add(Item)
        Next
    End Sub
    <Extension> Public Sub ClearAndAddItemRange(Of T)(ByVal Lst As IEnumerable(Of T), NewItems As IEnumerable(Of T))
        ClearItems(Lst)
        AddItemRange(Lst, NewItems)
    End Sub

    ''' <summary>
    ''' Throws InvalidCastException when the sequence is not an IList; an array passes the cast but
    ''' rejects Add, Clear and RemoveAt.
    ''' </summary>
    Friend Function GetIList(Lst As IEnumerable) As IList
        Return CType(Lst, IList)
    End Function
    Friend Function GetNewListOfT(Of T)(Lst As IEnumerable(Of T)) As List(Of T)
        Return New List(Of T)(Lst)
    End Function

    <Extension> Public Sub SortItems(Of T)(Lst As IEnumerable(Of T), Comparison As Comparison(Of T))
        ' The copy is needed because ClearAndAddItemRange empties Lst before refilling it.
        Dim LocalList As List(Of T) = GetNewListOfT(Lst)
        LocalList.Sort(Comparison)
        ClearAndAddItemRange(Lst, LocalList)
    End Sub

    <Extension> Public Sub SortItems(Of T)(Lst As IEnumerable(Of T), Comparer As IComparer(Of T))
        Dim LocalList As List(Of T) = GetNewListOfT(Lst)
        LocalList.Sort(Comparer)
        ClearAndAddItemRange(Lst, LocalList)
    End Sub

End Module
'​ https://stackoverflow.com/questions/2944517/c-sharp-extension-method-to-implement-sort-for-ienumerablet
'​ https://code.msdn.microsoft.com/SortExtesionMethod-a2e8d458/sourcecode?fileId=49215&pathId=1767625273
