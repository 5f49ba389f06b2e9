' Sums the Count of every item in a sequence of used items; an empty sequence gives 0.
Imports System.Runtime.CompilerServices
Imports System.Collections.Generic

Public Module ExtensionsUsedItem

    <Extension()>
    Public Function GetCountTotal(UsedItems As IEnumerable(Of Base.UsedItem)) As Integer
        Dim res As Integer = 0
        For Each item In UsedItems
            res += item.Count
        Next
        Return res
    End Function

End Module
