' Sorts the items of two lists into three results by a key read from each item: pairs whose keys
' match, items found only in the first list, and items found only in the second. The constructor
' does all the work, so the three result lists are already filled when the object exists.
Imports System.Collections.Generic

Public Class CompareTwoIdListsHelper(Of tKey, tItem1, tItem2)

    Public Sub New(KeyFieldname1 As String, List1 As IEnumerable(Of tItem1),
                   KeyFieldname2 As String, List2 As IEnumerable(Of tItem2))

        Key1Helper = New Helpers.GetKeyHelper(Of tKey, tItem1)(KeyFieldname1)
        Key2Helper = New Helpers.GetKeyHelper(Of tKey, tItem2)(KeyFieldname2)
        ' Matched items are removed from this copy, so each second-list item can pair only once,
        ' and what is left at the end is exactly the unmatched second-list items.
        Dim List2Copy As New List(Of tItem2)(List2)

        For Each it1 In List1
            Dim it1_Key = Key1Helper.Key(it1)

            For Each it2 In List2Copy
                Dim it2_Key = Key2Helper.Key(it2)
                ' The shared Equals treats two Nothing keys as equal, so items that both lack a
                ' key are paired with each other.
                If Equals(it1_Key, it2_Key) Then
                    Result_1Ja_2Ja.Add(New ResultItem1und2 With {.Item1 = it1, .Item2 = it2})
                    ' Removing an item while enumerating works only because the GoTo leaves the
                    ' loop at once, so the changed list is never enumerated further.
                    List2Copy.Remove(it2)
                    GoTo nextItem1
                End If
            Next

            Result_1Ja_2Nein.Add(it1)
nextItem1:
        Next

        Result_2Ja_1Nein.AddRange(List2Copy)
    End Sub

    Private Key1Helper As Helpers.GetKeyHelper(Of tKey, tItem1)
    Private Key2Helper As Helpers.GetKeyHelper(Of tKey, tItem2)

    Public Property Result_1Ja_2Nein As New List(Of tItem1)
    Public Property Result_2Ja_1Nein As New List(Of tItem2)
    Public Property Result_1Ja_2Ja As New List(Of ResultItem1und2)


    Public Class ResultItem1und2
        Public Property Item1 As tItem1
        Public Property Item2 As tItem2
    End Class

End Class
