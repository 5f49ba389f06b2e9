' Key lookups over IKey items; MakeKeyOk replaces Nothing keys with empty strings, and ItemByKey
' returns the first exact match or the default of T.
Imports System.Runtime.CompilerServices
Imports System.Collections.Generic

Public Module ExtensionsIKey

    <Extension> Public Sub MakeKeyOk(Of T As IKey)(Lst As IEnumerable(Of T))
        For Each Item In Lst
            If Item.Key = Nothing Then Item.Key = ""
        Next
    End Sub

    <Extension> Public Function ItemByKey(Of T As IKey)(Lst As IEnumerable(Of T), Key As String) As T
        For Each Item In Lst
            If Item.Key = Key Then Return Item
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Casting
    ''' </summary>
    <Extension> Public Function ToSortedtDic(Of T As IKey)(Lst As IEnumerable(Of T)) As SortedDictionary(Of String, T)
        Dim Dic As New SortedDictionary(Of String, T)
        For Each Item In Lst
            ' Add throws on a Nothing key or a duplicate key, so MakeKeyOk should run first and
            ' keys must be unique.
            Dic.Add(Item.Key, Item)
        Next
        Return Dic
    End Function

End Module
