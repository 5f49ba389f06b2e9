Imports DorraLor.En
Imports DorraLor.En.Dx

Namespace Attr.Daten
''' <summary>
''' Attribut, das für Properties verwendet wird, wenn in einem
''' <see cref="XGridControl"/> oder einer anderen Aufzählungenklasse
''' (z.B. RichTextBox)
''' die verschiedenen Daten Sortiert werden sollen.
''' Z.B: Alles, was <see cref="Helpers.IDrawingsnummer"/> beibhaltet.
''' </summary>
<System.AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)>
Public Class SortOrderAttribute : Inherits Attribute
    Public Property SortMode As ColumnSortMode = ColumnSortMode.Default
    Public Property SortOrder As ColumnSortOrder = ColumnSortOrder.None
    ''' <summary>
    ''' Bei mehrspaltigen Sortierungen wird nach dieser Index sortiert.
    ''' ACHTUNG: Wenn nach nur einer Spalte sortiert werden soll, dann muß die Spalte keinen
    ''' Index zugewiesen werden!
    ''' </summary>
    Public Property SortIndex As Integer = -1
    ''' <summary>
    ''' Property für weitere Programmschritte, bei was sortiert werden soll.
    ''' Per Default bei <see cref="XGridControl"/>
    ''' </summary>
    Public Property SortTargetMode As SortTargetMode = SortTargetMode.GridView
    Public ReadOnly Property IsSortedColumn As Boolean
        Get
            ' True for any SortOrder whose underlying value is not 0, whatever SortIndex holds.
            Return SortOrder <> 0
        End Get
    End Property
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Passing an index also sets the order to Ascending, so an indexed column always sorts unless
    ''' the order is changed afterwards.
    ''' </summary>
    Public Sub New(SortIndex As Integer)
        Me.SortIndex = SortIndex
        Me.SortOrder = ColumnSortOrder.Ascending
    End Sub
End Class
End Namespace
