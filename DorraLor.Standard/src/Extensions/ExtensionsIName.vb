' Returns the first item whose Name equals the given name under comparisonType, which defaults to
' ordinal, case-sensitive matching; no match returns Nothing.
Imports DorraLor.Interfaces

Namespace Extensions
Public Module ExtensionsIName

    <System.Runtime.CompilerServices.Extension()>
    Public Function GetItemByName(Of T As IName)(value As IEnumerable(Of T), Name As String, Optional comparisonType As StringComparison = StringComparison.Ordinal) As T
        For Each Item In value
            With Item
                If String.Equals(.Name, Name, comparisonType) Then Return Item
            End With
        Next
        Return Nothing
    End Function


End Module
End Namespace
