' CloneDeep on a sequence returns a new list holding each item's own deep clone in the same order;
' CloneDeepOfT returns a single clone typed as T.
Imports System.Runtime.CompilerServices
Imports System.Collections.Generic

Public Module ExtensionsICloneDeep

    <Extension> Public Function CloneDeep(Of T As ICloneDeep)(Lst As IEnumerable(Of T)) As List(Of T)
        Dim LstOut As New List(Of T)
        For Each Item In Lst
            LstOut.Add(Item.CloneDeep)
        Next
        Return LstOut
    End Function

    <Extension> Public Function CloneDeepOfT(Of T As ICloneDeep)(Value As T) As T
        Return Value.CloneDeep
    End Function

End Module
