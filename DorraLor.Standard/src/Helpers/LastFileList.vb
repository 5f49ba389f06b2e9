' Keeps a list of file entries matched by full filename, ignoring case. AddPath adds or refreshes
' an entry and stamps its access time, RemovePath drops one, and both then sort the list with T's
' default comparison.
Imports DorraLor.Extensions

Namespace Helpers
<Serializable()>
Public Class LastFileList
    Inherits LastFileList(Of LastFile)

    Public Sub New()
        MyBase.New()
    End Sub

End Class

<Serializable()>
Public Class LastFileList(Of T As {New, LastFile})
    Inherits List(Of T)

    Public Property MaxCount As Integer = 10


    Public Function AddPath(ByVal FullFilename As String) As T
        Dim item = ItemByFilename(FullFilename)
        If item Is Nothing Then
            ' A new entry is created only when no entry with that filename exists, so there are no
            ' duplicates.
            Dim lf As New T
            lf.FullFilename = FullFilename
            item = lf
            Add(item)
        End If
        ' The timestamp is refreshed for existing entries as well as new ones.
        item.LastAccesTime = DateTime.Now
        Sort()
        Return item
    End Function

    Public Sub RemovePath(ByVal FullFilename As String)
        Dim item = ItemByFilename(FullFilename)
        If item IsNot Nothing Then
            Remove(item)
            Sort()
        End If
    End Sub

    Public Function ItemByFilename(FullFilename As String) As T
        ' The comparison is ordinal and ignores case.
        Return Me.FindFirst(Function(x) String.Equals(x.FullFilename, FullFilename, StringComparison.OrdinalIgnoreCase))
    End Function


End Class
End Namespace
