' Generic IList helpers for front insertion, first-item access, removal by value, shallow copy,
' in-place duplicate removal, taking off the last item, and pairwise duplicate search.
' RemoveDuplicates here is the in-place worker that ExtensionsIEnumerableOfT.RemoveDuplicates
' calls on its copied list.
Namespace Extensions
Public Module ExtensionsIListOfT

#Region "Item an Pos 0"

    <System.Runtime.CompilerServices.Extension()>
    Public Sub Insert0(Of T)(List As IList(Of T), Item As T)
        If List.Count = 0 Then List.Add(Item) Else List.Insert(0, Item)
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Function FirstOrNothing(Of tItem)(Items As IList(Of tItem)) As tItem
        ' An empty list gives the default of tItem instead of throwing.
        If Items.Count = 0 Then Return Nothing
        Return Items(0)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function GetItem0IfCount1(Of tItem)(List As System.Collections.IList) As tItem
        ' Takes a non-generic IList and converts its single element to tItem; any other count
        ' gives the default.
        If List.Count = 1 Then Return List(0)
        Return Nothing
    End Function

#End Region

#Region "Remove/Clone"

    <System.Runtime.CompilerServices.Extension()>
    Public Sub RemoveItems(Of tItems)(Value As IList(Of tItems), ParamArray Items() As tItems)
        For Each Item In Items
            Value.Remove(Item)
        Next
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Function CloneList(Of tItem)(Values As IList(Of tItem)) As List(Of tItem)
        ' A shallow copy: the new list holds the same elements, so for reference types both lists
        ' share the objects.
        Dim ListReturn As New List(Of tItem)
        For Each Item In Values
            ListReturn.Add(Item)
        Next
        Return ListReturn
    End Function

    ''' <summary>
    ''' Entfernt Duplikate aus TheList und gibt die entfernten Items zurück
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function RemoveDuplicates(Of T)(TheList As IList(Of T)) As List(Of T)
        Dim ListDuplicates As New List(Of T)
        Dim i = 0
        While i < TheList.Count - 1
            ' Value1 is held as Object so the shared Object.Equals compares through T's own Equals
            ' override. The loop otherwise follows the IsEquals overload in ExtensionsIList,
            ' keeping the first occurrence and returning the removed items.
            Dim Value1 As Object = TheList(i)
            For j = TheList.Count - 1 To i + 1 Step -1
                Dim Value2 = TheList(j)
                If Equals(Value2, Value1) Then
                    TheList.RemoveAt(j)
                    ListDuplicates.Add(Value2)
                End If
            Next
            i += 1
        End While
        Return ListDuplicates
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function RemoveLast(Of T)(source As IList(Of T)) As T
        ' An empty list returns the default of T instead of throwing, so for value types a removed
        ' 0 looks the same as no item.
        If source.Count = 0 Then Return Nothing
        Dim Index = source.Count - 1
        Dim Item = source(Index)
        source.RemoveAt(Index)
        Return Item
    End Function

#End Region

#Region "Find"

    ''' <summary>
    ''' Sucht Paare von Items, deren von FuncGetValueToCheck gelieferte Werte übereinstimmen
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function FindDuplicatesByMatchValue(Of tItem)(List As IList(Of tItem), FuncGetValueToCheck As Func(Of tItem, Object), FirstOnly As Boolean) As DorraLor.Lists.Items2List(Of tItem)
        ' Every matching pair is added, not each item once: three items with equal values give the
        ' pairs (0,1), (0,2) and (1,2). FirstOnly returns after the first pair. Values are
        ' compared with the shared Object.Equals, so two Nothing values match.
        Dim ListTgt As New DorraLor.Lists.Items2List(Of tItem)
        For i = 0 To List.Count - 2
            Dim Item1 = List(i)
            Dim Value1 = FuncGetValueToCheck.Invoke(Item1)
            For j = i + 1 To List.Count - 1
                Dim Item2 = List(j)
                Dim Value2 = FuncGetValueToCheck.Invoke(Item2)
                If Equals(Value1, Value2) Then
                    ListTgt.Add(Item1, Item2)
                    If FirstOnly Then Return ListTgt
                End If
            Next
        Next
        Return ListTgt
    End Function

#End Region

End Module
End Namespace
