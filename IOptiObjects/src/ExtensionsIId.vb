' ItemById returns the first item with the given Id or the default of T. RenumberIds assigns
' consecutive Ids in enumeration order, e.g. start 1 over three items gives 1, 2, 3.
Imports System.Runtime.CompilerServices
Imports System.Collections.Generic

Public Module ExtensionsIId

    <Extension> Public Function ItemById(Of T As IId)(Lst As IEnumerable(Of T), Id As Integer) As T
        For Each Item In Lst
            If Item.Id = Id Then Return Item
        Next
        Return Nothing
    End Function

    <Extension> Public Sub RenumberIds(Lst As IEnumerable(Of IId), IdStartIndex As Integer)
        Dim Nr As Integer = IdStartIndex
        For Each Item In Lst
            Item.Id = Nr
            Nr += 1
        Next
    End Sub

End Module
