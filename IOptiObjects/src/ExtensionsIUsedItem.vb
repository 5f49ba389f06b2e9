' Keeps used items unique per SourceItemId: AddSourceId finds or creates the entry and raises its
' Count, and RemoveItemsWithCount0 drops entries whose Count is 0.
Imports System.Runtime.CompilerServices
Imports System.Collections.Generic

Public Module ExtensionsIUsedItem


    <Extension> Public Function ItemBySourceItemId(Of T As IUsedItem)(Lst As IEnumerable(Of T), SourceItemId As Integer) As T
        Return Lst.FirstOrDefault(Function(x) x.SourceItemId = SourceItemId)
    End Function

    ''' <summary>
    ''' Sum all <Count> fields
    ''' </summary>
    <Extension> Public Function GetCountTotal(Lst As IEnumerable(Of IUsedItem)) As Integer
        Dim Value As Integer = 0
        For Each Item In Lst
            Value += Item.Count
        Next
        Return Value
    End Function

    <Extension> Public Function AddSourceId(Of T As IUsedItem)(Lst As IEnumerable(Of T), Factory As IFactory, SourceItemId As Integer, Count As Integer) As T
        Dim UItem As T = ItemBySourceItemId(Lst, SourceItemId)
        If UItem Is Nothing Then
            ' A new item is appended through AddItem, so Lst must be an IList; its Count is then
            ' raised like an existing one.
            UItem = Factory.CreateOptiObject(Of T)
            UItem.SourceItemId = SourceItemId
            Lst.AddItem(UItem)
        End If
        ' E.g. a Count of 2 plus 3 gives 5.
        UItem.Count += Count
        Return UItem
    End Function

    <Extension> Public Sub RemoveItemsWithCount0(Of T As IUsedItem)(LstEnu As IEnumerable(Of T))
        ' Delete empty snips or blancs
        Dim Lst = GetIList(LstEnu)
        Dim MaxIndex As Integer = Lst.Count - 1
        ' Walking backwards keeps unvisited indexes valid after RemoveAt; counts 0, 5, 0 leave
        ' only 5.
        For Index As Integer = MaxIndex To 0 Step -1
            Dim UItem = CType(Lst(Index), T)
            If UItem.Count = 0 Then Lst.RemoveAt(Index)
        Next
    End Sub

End Module
