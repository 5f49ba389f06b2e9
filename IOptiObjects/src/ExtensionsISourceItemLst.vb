' Sums Count over all source items in enumeration order; an empty sequence gives 0, and negative
' counts reduce the total.
Imports System.Runtime.CompilerServices
Imports System.Collections.Generic

Public Module ExtensionsISourceItemLst

    ''' <summary>
    ''' Addiert das Feld <Count> aller Elemente
    ''' </summary>
    <Extension> Public Function GetCountTotal(Lst As IEnumerable(Of ISourceItem)) As Integer
        Dim Value As Integer = 0
        For Each Item In Lst
            Value += Item.Count
        Next
        Return Value
    End Function

End Module
