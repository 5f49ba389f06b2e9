Imports System.Linq

Namespace Extensions
Public Module ExtensionsIEnumerableOf_String_T

    ''' <summary>
    ''' Prüft ob Key ohne Beachtung der Groß-/Kleinschreibung vorhanden ist
    ''' </summary>
    ''' <param name="Items">Liste mit Objekten, Key vom Typ String</param>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ContainsKeyIgnoreCase(Of TValue)(Items As IEnumerable(Of KeyValuePair(Of String, TValue)), Key As String) As Boolean
        ' The check is on the key alone, independent of the stored value.
        Return Items.Any(Function(Item) String.Equals(Item.Key, Key, StringComparison.OrdinalIgnoreCase))
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ItemByKeyIgnoreCase(Of TValue)(Items As IEnumerable(Of KeyValuePair(Of String, TValue)), Key As String) As TValue
        For Each Item In Items
            ' Keys differing only in case: the first one found wins.
            If String.Equals(Item.Key, Key, StringComparison.OrdinalIgnoreCase) Then Return Item.Value
        Next
        Return Nothing
    End Function

End Module
End Namespace
