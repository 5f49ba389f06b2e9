' Extensions for the non-generic IList and a few generic lists: reading position 0, inserting at
' the front, swapping, index checks, and removal by value, predicate or runtime type. Others pull
' values out of DataRow collections. RemoveItemsWithType builds a type predicate and hands it to
' RemoveItems, and IsOkIndex guards ItemsTauschen when CheckIndex is set. GetItem0IfCount1 and
' ItemOrNothing return Nothing for a missing position instead of throwing.
Namespace Extensions
Public Module ExtensionsIList

#Region "Item an Pos 0"

    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetItem0IfCount1(List As System.Collections.IList) As Object
        ' Returns the element only when Count is exactly 1; an empty list, or one with two or more
        ' items, gives Nothing.
        If List.Count = 1 Then Return List(0)
        Return Nothing
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Sub Insert0(List As System.Collections.IList, Item As Object)
        ' Both branches put Item at index 0; an empty list receives it through Add.
        If List.Count = 0 Then List.Add(Item) Else List.Insert(0, Item)
    End Sub

#End Region

#Region "Items Tauschen"

    <System.Runtime.CompilerServices.Extension()> _
    Public Sub ItemsTauschen(Lst As System.Collections.IList, Index1 As Integer, Index2 As Integer, CheckIndex As Boolean)
        ' With CheckIndex False no bounds test is made, and an invalid index makes the list's
        ' indexer throw. With CheckIndex True an invalid index silently skips the swap. Swapping
        ' an index with itself leaves the list unchanged.
        If CheckIndex AndAlso IsOkIndex(Lst, Index1) = False Then Exit Sub
        If CheckIndex AndAlso IsOkIndex(Lst, Index2) = False Then Exit Sub
        Dim Copy = Lst(Index1)
        Lst(Index1) = Lst(Index2)
        Lst(Index2) = Copy
    End Sub

#End Region

#Region "Has/HasNot"
    ''' <summary>
    ''' Gibt zurück ob Index in Lst gültig ist
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function IsOkIndex(Lst As System.Collections.IList, Index As Integer) As Boolean
        ' Valid means 0 <= Index < Count. Example: Count 3 accepts 0, 1 and 2 and rejects -1 and
        ' 3; an empty list accepts no index.
        If (Index > -1) AndAlso (Index < Lst.Count) Then Return True
        Return False
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function ItemOrNothing(Value As System.Collections.IList, Index As Integer) As Object
        ' Same range test as IsOkIndex, but returns Nothing for an out-of-range index instead of
        ' raising.
        If Index > -1 Then If Index < Value.Count Then Return Value(Index)
        Return Nothing
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function HasItems(Value As System.Collections.IList) As Boolean
        ' A Nothing list counts as having no items, so HasNoItems returns True for it.
        If Value Is Nothing Then Return False
        Return (Value.Count > 0)
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function HasNoItems(Value As System.Collections.IList) As Boolean
        Return HasItems(Value) = False
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Sub RemoveItemsOb(Value As System.Collections.IList, ParamArray Items() As Object)
        ' IList.Remove takes out the first occurrence per argument and ignores values not in the
        ' list; passing a value twice removes two occurrences.
        For Each Item In Items
            Value.Remove(Item)
        Next
    End Sub

#End Region

#Region "IList(Of T)"

    ''' <summary>
    ''' Entfernt alle Items vom Typ Type aus Values
    ''' </summary>
    ''' <remarks>
    ''' gibt die entfernten Items zurück
    ''' </remarks>
    <System.Runtime.CompilerServices.Extension()>
    Public Function RemoveItemsWithType(Of tItem)(Values As IList(Of tItem), Type As Type) As List(Of tItem)
        ' IsAssignableFrom keeps items of Type, its subclasses and implementers; the removed items
        ' come back exactly as RemoveItems returns them.
        Return RemoveItems(Values, Function(x) Type.IsAssignableFrom(x.GetType))
    End Function

    ''' <summary>
    ''' Entfernt alle Items aus Value, für die Match erfüllt ist
    ''' </summary>
    ''' <remarks>
    ''' gibt die entfernten Items zurück
    ''' </remarks>
    <System.Runtime.CompilerServices.Extension()>
    Public Function RemoveItems(Of tItem)(Value As IList(Of tItem), Match As Func(Of tItem, Boolean)) As List(Of tItem)
        Dim ListReturn As New List(Of tItem)
        ' Walks backwards so that RemoveAt only shifts elements already visited. The returned list
        ' is therefore in reverse order: removing all of {a,b,c} yields {c,b,a}.
        For i = Value.Count - 1 To 0 Step -1
            Dim Item = Value(i)
            If Match.Invoke(Item) Then
                Value.RemoveAt(i)
                ListReturn.Add(Item)
            End If
        Next
        Return ListReturn
    End Function

#End Region

#Region "ToString/Get"

    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToStringLst(Value As System.Collections.IList) As String
        ' Reports only the count, for example Count=3, not the contents.
        Return $"Count={Value.Count}"
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetFieldValueForAllRows(Of tFieldValue)(Value As IEnumerable(Of DataRow), Fieldname As String) As tFieldValue()
        ' The array gets one slot per row. When Value is not an indexed list,
        ' ElementAtOrDefault(i) can re-walk the sequence each time. Each field value is converted
        ' to tFieldValue on assignment.
        Dim Arr(Value.Count - 1) As tFieldValue
        For i = 0 To Value.Count - 1
            Arr(i) = Value.ElementAtOrDefault(i)(Fieldname)
        Next
        Return Arr
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetDataRows(Of T As DataRow)(DRVs As IList(Of DataRowView)) As T()
        Dim Arr(DRVs.Count - 1) As T
        For i = 0 To DRVs.Count - 1
            ' Each view's underlying Row is cast to T, so the rows must actually be of type T.
            Arr(i) = DRVs(i).Row
        Next
        Return Arr
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function ConvertItemsToType(Of T)(Lst() As Object) As T()
        Dim Converted(Lst.Count - 1) As T
        Dim tumzutypen = GetType(T)
        For i = 0 To Lst.Count - 1
            Dim Value = Lst(i)
            ' Entries for which IsDbNullOrNothing is True keep the default of T. The others go
            ' through Convert.ChangeType, which throws when no conversion exists, for example
            ' "abc" to Integer.
            If IsDbNullOrNothing(Value) = False Then Converted(i) = Convert.ChangeType(Value, tumzutypen)
        Next
        Return Converted
    End Function

#End Region

#Region "GetMax"

    <System.Runtime.CompilerServices.Extension()>
    Public Function GetMaxInt(Of TSource)(source As IEnumerable(Of TSource), selector As Func(Of TSource, Integer)) As Integer
        ' Enumerable.Max throws on an empty sequence, so empty input returns 0 here, which cannot
        ' be told from a real maximum of 0.
        If source.Count = 0 Then Return Nothing
        Return Linq.Enumerable.Max(source, selector)
    End Function

    ''' <summary>
    ''' Entfernt Duplikate aus TheList und gibt die entfernten Items zurück
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function RemoveDuplicates(Of T)(TheList As IList(Of T), IsEquals As Func(Of T, T, Boolean)) As List(Of T)
        ' Keeps the first occurrence of each value under IsEquals. For each i the inner loop runs
        ' from the end down to i + 1, so RemoveAt(j) only moves items already checked, and the
        ' While re-reads Count after removals. Example: {1,2,1,1} becomes {1,2} and returns {1,1}.
        Dim ListDuplicates As New List(Of T)
        Dim i = 0
        While i < TheList.Count - 1
            Dim Value1 = TheList(i)
            For j = TheList.Count - 1 To i + 1 Step -1
                Dim Value2 = TheList(j)
                If IsEquals.Invoke(Value1, Value2) Then
                    TheList.RemoveAt(j)
                    ListDuplicates.Add(Value2)
                End If
            Next
            i += 1
        End While
        Return ListDuplicates
    End Function

#End Region

End Module
End Namespace
