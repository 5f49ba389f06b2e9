' Reports whether any approach has a Value exactly equal to the given one, with no rounding; empty
' input gives False.
Imports System.Runtime.CompilerServices
Imports System.Collections.Generic

Public Module ExtensionsICuttingApproach

    <Extension> Public Function HasItemWithValue(Items As IEnumerable(Of ICuttingApproach), Value As Double) As Boolean
        For Each Item In Items
            If Item.Value = Value Then Return True
        Next
        Return False
    End Function

End Module
