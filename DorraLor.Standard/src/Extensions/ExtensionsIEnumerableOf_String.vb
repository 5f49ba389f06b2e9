' String-sequence helpers: one filters items against a search value by a chosen compare mode and
' StringComparison, the other copies a sequence with Nothing entries turned into empty strings.
Imports DorraLor.En

Namespace Extensions
Public Module ExtensionsIEnumerableOf_String

#Region "Find"

    ''' <summary>
    ''' Gibt Items zurück die ValueToFind gemäß ModeStringCompare entsprechen
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function FindItemsByStringCompare(Items As IEnumerable(Of String), ValueToFind As String, ModeStringCompare As ModeStringCompare, ComparisonType As StringComparison, FirstOnly As Boolean) As List(Of String)
        ' The result keeps input order. A ModeStringCompare value other than Equal, StartWith or
        ' Contains leaves Ok False, so nothing matches. FirstOnly stops at the first hit.
        Dim ListReturn As New List(Of String)
        For Each Item In Items
            Dim Ok = False
            Select ModeStringCompare
                Case ModeStringCompare.Equal : Ok = String.Equals(Item, ValueToFind, ComparisonType)
                Case ModeStringCompare.StartWith : Ok = Item.StartsWith(ValueToFind, ComparisonType)
                Case ModeStringCompare.Contains : Ok = Item.Contains(ValueToFind, ComparisonType)
            End Select
            If Ok Then
                ListReturn.Add(Item)
                If FirstOnly = True Then Exit For
            End If
        Next
        Return ListReturn
    End Function

#End Region

#Region "Replace"

    <System.Runtime.CompilerServices.Extension()> _
     Public Function ReplaceNothingWithEMpty(Items As IEnumerable(Of String)) As List(Of String)
        Dim ListRes As New List(Of String)
        For Each Item In Items
            ' VB's = treats Nothing and "" as equal, so both end up as "" in the new list.
            If Item = Nothing Then Item = ""
            ListRes.Add(Item)
        Next
        Return ListRes
    End Function

#End Region

End Module
End Namespace
