' Adds sort keys to an XPO SortingCollection: either one property with a direction, returning the
' created SortProperty for further changes, or a list of property names, each added ascending in
' array order.
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB

Namespace Extensions
Public Module ExtensionsSortingCollection

    <Runtime.CompilerServices.Extension()>
    Public Function Add(obj As SortingCollection, SortPropertyname As String, SortingDirection As DB.SortingDirection) As SortProperty

        Dim SortProperty As New SortProperty(SortPropertyname, SortingDirection)
        obj.Add(SortProperty)
        Return SortProperty

    End Function

    <Runtime.CompilerServices.Extension()>
    Public Sub Add(obj As SortingCollection, SortPropertynamesAsc() As String)

        For Each SortPropertyname As String In SortPropertynamesAsc
            Add(obj, SortPropertyname, SortingDirection.Ascending)
        Next

    End Sub

End Module
End Namespace
