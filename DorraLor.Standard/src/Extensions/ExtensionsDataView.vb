Namespace Extensions
Public Module ExtensionsDataView
    ''' <summary>
    ''' Ließt die Werte in der Spalte <paramref name="Fn"/> aller Zeilen der Dataview ein
    ''' </summary>
    ''' <typeparam name="T">Zieltyp der Spalte</typeparam>
    ''' <param name="Dv">Dataview, aus der die Zeilen gelesen werden sollen.</param>
    ''' <param name="Fn">Spalte, aus der die Werte eingelesen werden.</param>
    ''' <param name="IgnoreDbNull">Wenn true, werden nur die Werte übernommen, die weder Nothing noch DbNull sind.</param>
    ''' <returns>Liste mit allen Werten</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetAllItemsFromColumn(Of T)(Dv As DataView, ByVal Fn As String, Optional ByVal IgnoreDbNull As Boolean = False) As List(Of T)
        Dim Werte As New List(Of T)
        For Each RowView As DataRowView In Dv
            ' DirectCast runs before the null check, so a DBNull value throws InvalidCastException
            ' unless T is Object.
            Dim Wert = DirectCast(RowView.Item(Fn), T)
            If ExtensionsObject.IsDbNullOrNothing(Wert) = False OrElse
               IgnoreDbNull = False Then Werte.Add(Wert)
        Next
        Return Werte
    End Function

    ''' <summary>
    ''' Ließt die Werte in der Spalte <paramref name="Fn"/> aller Zeilen der Dataview ein
    ''' </summary>
    ''' <param name="Dv">Dataview, aus der die Zeilen gelesen werden sollen.</param>
    ''' <param name="Fn">Spalte, aus der die Werte eingelesen werden.</param>
    ''' <param name="IgnoreDbNull">Wenn true, werden nur die Werte übernommen, die weder Nothing noch DbNull sind.</param>
    ''' <returns>Liste mit allen Werten</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetAllItemsFromColumn(Dv As DataView, ByVal Fn As String, Optional ByVal IgnoreDbNull As Boolean = False) As List(Of Object)
        Dim Werte As New List(Of Object)
        For Each RowView As DataRowView In Dv
            Dim Wert As Object = RowView.Item(Fn)
            ' With IgnoreDbNull False, DBNull.Value and Nothing are kept in the list.
            If ExtensionsObject.IsDbNullOrNothing(Wert) = False OrElse
               IgnoreDbNull = False Then Werte.Add(Wert)
        Next
        Return Werte
    End Function

End Module
End Namespace
