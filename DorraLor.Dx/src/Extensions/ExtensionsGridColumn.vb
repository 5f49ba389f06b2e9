' Returns the first column in collection order whose field name equals the given name or starts
' with the given prefix, and returns Nothing when no column matches.
Namespace Extensions
Public Module ExtensionsGridColumn

    <System.Runtime.CompilerServices.Extension()>
    Public Function ItemByFieldName(ByVal Columns As DevExpress.XtraGrid.Columns.GridColumnCollection, ByVal FieldName As String) As DevExpress.XtraGrid.Columns.GridColumn
        For Each GC As DevExpress.XtraGrid.Columns.GridColumn In Columns
            If GC.FieldName = FieldName Then
                Return GC
            End If
        Next
        Return Nothing
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ItemByFieldNameStartsWith(ByVal Columns As DevExpress.XtraGrid.Columns.GridColumnCollection, ByVal FieldNameStart As String) As DevExpress.XtraGrid.Columns.GridColumn
        For Each GC As DevExpress.XtraGrid.Columns.GridColumn In Columns
            ' StartsWith is case-sensitive, so "Preis" matches "Preis_Netto" but not
            ' "preis_netto", and an empty prefix matches the first column.
            If GC.FieldName.StartsWith(FieldNameStart) Then
                Return GC
            End If
        Next
        Return Nothing
    End Function

End Module
End Namespace
