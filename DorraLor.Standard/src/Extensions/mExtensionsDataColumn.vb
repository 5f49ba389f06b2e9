Option Strict On
Option Explicit On
Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports System.Data

Namespace Extensions

    Public Module mExtensionsDataColumn

        ''' <summary>
        ''' Gibt mit den Spaltennamen aus einem DataColumnCollection ein OrdinalNrToNames array
        ''' </summary>
        ''' <param name="DataColumns"></param>
        <Extension()> Public Function GetColumnNames(DataColumns As IEnumerable(Of DataColumn)) As String()
            ' DataColumns is enumerated twice, once by Count and once by the loop, so it must
            ' yield the same columns both times, and an empty sequence gives an empty array.
            Dim names() As String = New String(DataColumns.Count - 1) {}
            Dim i As Integer = 0
            For Each dc As DataColumn In DataColumns
                names(i) = dc.ColumnName
                i += 1
            Next
            Return names
        End Function

        ''' <summary>
        ''' Gibt eine DataColumn-Liste zurück, welche auf Namen auf der ColumnNames-Liste übereinstimmen
        ''' </summary>
        ''' <param name="DataColumns">Die DataColumn-Collection in der die ColumnNames- geucht werden soll</param>
        ''' <param name="ColumnNames">Liste der Spaltennamen welche gesucht werden</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Extension()> Public Function GetColumnsForNames(DataColumns As DataColumnCollection, ColumnNames As IEnumerable(Of String)) As List(Of DataColumn)
            Dim Columns As New List(Of DataColumn)
            For Each n As String In ColumnNames
                ' Names that are not found are skipped without error, and a name listed twice adds
                ' its column twice.
                If DataColumns.Contains(n) Then
                    Columns.Add(DataColumns(n))
                End If
            Next
            Return Columns
        End Function

        ''' <summary>
        ''' Eine Liste mit den Spaltennamen aller DataColumns
        ''' </summary>
        ''' <param name="DataColumns">Die Collection bei welchen die Namen gesucht wird</param>
        <Extension()> Public Function GetAllColumnNames(DataColumns As DataColumnCollection) As List(Of String)
            Dim L As New List(Of String)
            ' Names come in collection order, which is the column ordinal order.
            For Each DC As DataColumn In DataColumns
                L.Add(DC.ColumnName)
            Next
            Return L
        End Function

        ''' <summary>
        ''' Replaced einen Wert innerhalb der Column in der entsprechend überprüften Zeilen und gibt die Zeilen zurück, 
        ''' welche mit der Funktion ersetzt und somit verändert wurden
        ''' </summary>
        ''' <param name="DataColumn"></param>
        ''' <param name="ValueToReplace">Der Wert, nach welchem gesucht wird, der zu ersetzende Wert</param>
        ''' <param name="ValueNew">Der neue Wert, der das alte Value ersetzt</param>
        ''' <param name="Match">Wird übergeben um zusätzliche Wertabfragen auf Value oder anderen Spaten zu prüfen, ob der Eintrag verändert / ersetzt werden soll</param>
        ''' <returns>Die Rows welche entsprechend verändert bzw. geändert wurden.</returns>
        <Extension()> Public Function ReplaceValues(DataColumn As DataColumn, ValueToReplace As Object, ValueNew As Object, Match As Func(Of DataRow, Boolean)) As List(Of DataRow)

            Dim L As New List(Of DataRow)

            ' The column must belong to a table, since its rows are read through Table.
            For Each R As DataRow In DataColumn.Table.Rows
                Dim Value = R(DataColumn)
                ' Object.Equals compares the boxed values including their type, so an Integer 1
                ' does not match a Long 1.
                Dim ReplaceIt As Boolean = Object.Equals(ValueToReplace, Value)
                ' Match is only called for rows whose value already matches, and with no Match
                ' every equal value is replaced.
                If ReplaceIt Then
                    ' Schuteln wir noch die allfälllig vorhande Match-Function
                    If Match IsNot Nothing Then ReplaceIt = Match(R)
                End If
                If ReplaceIt Then
                    ' This is a normal row edit, so the row appears among the table's changes.
                    R(DataColumn) = ValueNew
                    L.Add(R)
                End If
            Next

            Return L
        End Function

        ''' <summary>
        ''' Replaced DBNull-Werte innerhalb der Column in der entsprechend überprüften Zeilen und gibt die Zeilen zurück, 
        ''' welche mit der Funktion ersetzt und somit verändert wurden
        ''' </summary>
        ''' <param name="DataColumn"></param>
        ''' <param name="ValueNew">Der neue Wert, der das alte Value ersetzt</param>
        ''' <param name="Match">Wird übergeben um zusätzliche Wertabfragen auf Value oder anderen Spaten zu prüfen, ob der Eintrag verändert / ersetzt werden soll</param>
        ''' <returns></returns>
        <Extension>
        Public Function ReplaceValuesDbNull(DataColumn As DataColumn, ValueNew As Object, Optional Match As Func(Of DataRow, Boolean) = Nothing) As List(Of DataRow)

            ' DBNull.Value is a single instance, so Object.Equals matches every DBNull cell.
            Dim DbValue As Object = DBNull.Value

            Return DataColumn.ReplaceValues(DbValue, ValueNew, Match)

        End Function

        <Extension()> Public Function Clone(DataColumn As DataColumn) As DataColumn

            '' Die Methode ist nicht Public, also mittels Framework die Methode holen!
            Dim T As Type = GetType(DataColumn)
            ' DataColumn has no public Clone, so the non-public one is fetched by name; if it is
            ' missing, CloneMethod is Nothing and the Invoke line throws.
            Dim CloneMethod As MethodInfo = T.GetMethod("Clone", BindingFlags.Instance Or BindingFlags.NonPublic)

            '' Methode starten
            Return CType(CloneMethod.Invoke(DataColumn, Nothing), DataColumn)

        End Function


    End Module

End Namespace
