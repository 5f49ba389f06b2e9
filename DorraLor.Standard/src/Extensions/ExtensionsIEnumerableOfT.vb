' Extension helpers for generic sequences that search, filter, project, join into text and sort.
' Most of them walk the input in a For Each loop and collect results into a new list, dictionary,
' set or string. Predicates, projections and key selectors come in as delegates and are invoked
' once per visited item; FindDuplicatesByMatch is the exception and calls its delegate again for
' every pair. RemoveDuplicates hands a copied list to ExtensionsIListOfT.RemoveDuplicates. The
' text joins pass their accumulator and separator to ThRef from the DorraLor.En import.
Imports DorraLor.En

Namespace Extensions
Public Module ExtensionsIEnumerableOfT

#Region "Find /Where"

    ''' <summary>
    ''' Gibt Items zurück die in FindLst Items vorhanden sind
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ContainsAny(Of T)(Items As IEnumerable(Of T), FindLst As IEnumerable(Of T), OnlyFirst As Boolean) As List(Of T)
        ' The result follows the order of FindLst, not Items. A value listed twice in FindLst and
        ' present in Items is added twice, and with OnlyFirst the list holds at most one value.
        ' Example: Items {1,2,3} and FindLst {3,1,3} give {3,1,3}, or {3} with OnlyFirst.
        Dim Lst As New List(Of T)
        For Each Item In FindLst
            ' Contains uses the default equality for T and may walk all of Items for each entry of
            ' FindLst.
            If Items.Contains(Item) Then
                Lst.Add(Item)
                If OnlyFirst = True Then Exit For
            End If
        Next
        Return Lst
    End Function

    ''' <summary>
    ''' Projects each value through FuncValue into a new list of the same length and order;
    ''' ToNewListOfT and GetNewListOfT below do the same.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function CreateNewListWithValues(Of tItem, tResult)(Values As IEnumerable(Of tItem), FuncValue As Func(Of tItem, tResult)) As List(Of tResult)
        Dim ListTarget As New List(Of tResult)
        For Each Item In Values
            Dim ItemTgt = FuncValue.Invoke(Item)
            ListTarget.Add(ItemTgt)
        Next
        Return ListTarget
    End Function

    ''' <summary>
    ''' Gibt 1. Wert aus Values 
    ''' </summary>
    ''' <remarks>
    ''' Wenn Values leer ist wird Standard zurückgegeben
    ''' </remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function FirstOrStandard(Of T)(Values As IEnumerable(Of T), Optional Standard As T = Nothing) As T
        ' Count walks the whole sequence before First walks it again, so the input is enumerated
        ' twice. An empty input returns Standard, which defaults to Nothing, the default of T.
        If Values.Count = 0 Then Return Standard Else Return (Values.First)
    End Function

    ''' <summary>
    ''' Sucht in Liste Template Object das wo Vergleich erfüllt ist
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function FindObjectsByMatch(Of T)(List As IList(Of T), Match As Func(Of T, Boolean)) As List(Of T)
        ' Keeps every item for which Match returns True, in list order; no match yields an empty
        ' list, never Nothing.
        Dim ListTgt As New List(Of T)
        For Each Item In List
            If Match.Invoke(Item) Then
                ListTgt.Add(Item)
            End If
        Next
        Return ListTgt
    End Function

    ''' <summary>
    ''' Sucht in Liste Template Object das wo Vergleich erfüllt ist
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function FindFirstObjectByMatch(Of T)(List As IList(Of T), Match As Func(Of T, Boolean)) As T
        For Each Item In List
            If Match.Invoke(Item) Then
                Return Item
            End If
        Next
        ' With no match the default of T is returned, so for value types a miss cannot be told
        ' from a matching default item such as 0.
        Return Nothing
    End Function

    ''' <summary>
    ''' Sucht Duplikate in der Liste List anhand der Werte, die vom Delegate Match zurückgegeben werden
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function FindDuplicatesByMatch(Of tItem, tCheck)(List As IEnumerable(Of tItem),
                                                            Match As Func(Of tItem, tCheck), FirstOnly As Boolean) As List(Of tCheck)
        ' Compares the key of every pair (i, j) with i < j, calling Match again for each
        ' comparison, and records each duplicated key once. Example: keys {A,B,A,A} give {A}. With
        ' FirstOnly the method returns right after the first equal pair. Equals is the shared
        ' Object.Equals, so two Nothing keys count as equal.
        Dim ListTgt As New List(Of tCheck)
        ' VB resolves List(i) on an IEnumerable through ElementAtOrDefault, so each index access
        ' can re-enumerate the sequence. With these bounds a sequence of 0 or 1 items runs no
        ' pass.
        For i = 0 To List.Count - 2
            Dim Item1 = Match.Invoke(List(i))
            For j = i + 1 To List.Count - 1
                Dim Item2 = Match.Invoke(List(j))
                If Equals(Item1, Item2) Then
                    If ListTgt.Contains(Item1) = False Then
                        ListTgt.Add(Item1)
                    End If
                    If FirstOnly Then Return ListTgt
                End If
            Next
        Next
        Return ListTgt
    End Function

#End Region

#Region "ForEach"

    ''' <summary>
    ''' für jedes Item in List wird das Ausführung in Anonymen Delegate Action ausgeführt
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub ForEachOf(Of tItem)(List As IEnumerable(Of tItem), Action As Action(Of tItem))
        ' Invokes Action once per item in enumeration order; MinWith and MaxWith in
        ' ExtensionsInteger use it to fold values.
        For Each Item In List
            Action.Invoke(Item)
        Next
    End Sub

#End Region

#Region "To-Methoden"

    ''' <summary>
    ''' für jedes Item in List wird Ausdruck in Anonymen Delegate Func(T, TResult) aufgerufen und Resultat in Liste zurückgegeben
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToNewListOfT(Of iItem, tResult)(List As IEnumerable(Of iItem), Func As Func(Of iItem, tResult)) As List(Of tResult)
        Dim ListRes As New List(Of tResult)
        For Each Item In List
            Dim Val = Func.Invoke(Item)
            ListRes.Add(Val)
        Next
        Return ListRes
    End Function

    ''' <summary>
    ''' CLone der Listen
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function RemoveDuplicates(Of T)(TheList As IEnumerable(Of T)) As List(Of T)
        ' The List constructor copies the items, so TheList itself is not changed. The in-place
        ' helper keeps the first occurrence of each value, and its list of removed items is
        ' discarded here.
        Dim ListTgt = New List(Of T)(TheList)
        ExtensionsIListOfT.RemoveDuplicates(ListTgt)
        Return ListTgt
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetFirstItemOnly(Of T)(TheList As IEnumerable(Of T), Optional ModeError As ModeError = ModeError.Nothing) As T
        ' Only a sequence of exactly one item yields that item; zero or several items fall to
        ' ModeError. Example: three items with ThrowError raise an exception whose text reports
        ' Count=3.
        If TheList.Count = 1 Then Return TheList.ElementAt(0)
        Select Case ModeError
            Case ModeError.Nothing : Return Nothing
            ' Activator.CreateInstance needs a public parameterless constructor on T, otherwise it
            ' throws.
            Case ModeError.NewInstanz : Return Activator.CreateInstance(GetType(T))
            Case ModeError.ThrowError : Throw New Exception($"Es ist nicht genau 1 Element vom Typ {GetType(T).Name} in der Liste (Count={TheList.Count}).")
        End Select
        Return Nothing
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetTexts(Of T)(TheList As IEnumerable(Of T), GetText As Func(Of T, String), Separator As String) As String
        ' tReturn starts empty and is passed to ThRef with each item's text and the separator; an
        ' empty sequence returns the empty string.
        Dim tReturn = ""
        For Each Item In TheList
            Dim s = GetText.Invoke(Item)
            tReturn.ThRef(s, Separator)
        Next
        Return tReturn
    End Function

    ''' <summary>
    ''' Gibt alle liste aller Objeke t
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function WhereOfT(Of T, Tfind As T)(TheList As IEnumerable(Of T)) As List(Of Tfind)
        ' Keeps items whose runtime type is Tfind or derives from or implements it, in input
        ' order. Example: T = Object, Tfind = String and items {"a", 1, "b"} give {"a", "b"}.
        Dim ListReturn As New List(Of Tfind)
        Dim tSuchObjekt = GetType(Tfind)
        For Each Item In TheList
            If tSuchObjekt.IsAssignableFrom(Item.GetType) Then ListReturn.Add(Item)
        Next
        Return ListReturn
    End Function

#End Region

#Region "ToString"

    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToStringMatch(Of T)(Items As IEnumerable(Of T), Separator As String, Match As Func(Of T, String)) As String
        ' Same accumulation through ThRef as GetTexts, with the separator and delegate parameters
        ' in the other order.
        Dim Result As String = ""
        For Each Item In Items
            Result.ThRef(Match.Invoke(Item), Separator)
        Next
        Return Result
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ToString(Of T)(Items As IEnumerable(Of T), Separator As String) As String
        ' Each item's own ToString supplies its text.
        Dim Result As String = ""
        For Each Item In Items
            Result.ThRef(Item.ToString, Separator)
        Next
        Return Result
    End Function

#End Region

#Region "Sort"

    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetNewListOfT(Of T, tRes)(Items As IEnumerable(Of T), Func As Func(Of T, tRes)) As List(Of tRes)
        Dim Lst As New List(Of tRes)
        For Each Item In Items
            Dim tItem = Func.Invoke(Item)
            Lst.Add(tItem)
        Next
        Return Lst
    End Function

#End Region

#Region "Sort"

    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToSortedDictionary(Of T, tKey)(Items As IEnumerable(Of T), Func As Func(Of T, tKey)) As SortedDictionary(Of tKey, T)
        ' SortedDictionary.Add throws if two items produce the same key or a key is Nothing, so
        ' Func must give unique keys. Items come back ordered by key.
        Dim Lst As New SortedDictionary(Of tKey, T)
        For Each Item In Items
            Dim Key = Func.Invoke(Item)
            Lst.Add(Key, Item)
        Next
        Return Lst
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToSortedSet(Of T)(Items As IEnumerable(Of T)) As SortedSet(Of T)
        ' Items that the default comparer finds equal collapse into one entry, and the set is
        ' ordered by that comparer; T must be comparable or adding throws.
        Return New SortedSet(Of T)(Items)
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToSortedSet(Of T, TargetType)(Items As IEnumerable(Of T), Selector As Func(Of T, TargetType)) As SortedSet(Of TargetType)
        ' Projected values that compare equal are stored once, because SortedSet.Add just returns
        ' False for them.
        Dim SortedSet As New SortedSet(Of TargetType)
        For Each Item In Items
            Dim NewItem = Selector.Invoke(Item)
            SortedSet.Add(NewItem)
        Next
        Return SortedSet
    End Function

#End Region

End Module
End Namespace
