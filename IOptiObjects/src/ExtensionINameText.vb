' Finds an item by exact Name match or, when none exists, creates one with only Name set and
' appends it, so Lst must be an IList.
Imports System.Runtime.CompilerServices
Imports System.Collections.Generic

Public Module ExtensionINameText

    <Extension> Public Function GetItemByName(Of T As {INameText, New})(Lst As IEnumerable(Of T), Name As String) As T
        Dim Item As T = Lst.FindFirstItemByMatch(Function(x) x.Name = Name)
        If Item Is Nothing Then
            Item = New T
            Item.Name = Name
            Lst.AddItem(Item)
        End If
        Return Item
    End Function

End Module
