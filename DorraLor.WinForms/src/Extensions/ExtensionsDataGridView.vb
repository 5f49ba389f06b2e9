Imports System.Runtime.CompilerServices

Namespace Extensions
    Public Module ExtensionsDataGridView

        ''' <summary>
        ''' search row with RowToFind as DataBoundItem 
        ''' SelectRow = true -> this row.selected = true
        ''' ClearSelction = true -> datagridview.ClearSelection
        ''' </summary>
        ''' <param name="Dgv"></param>
        ''' <param name="RowToFind"></param>
        ''' <param name="GotoRow"></param>
        ''' <param name="SelectRow"></param>
        ''' <param name="ClearSelection"></param>
        ''' <returns></returns>
        <Extension>
        Public Function FindRow(Dgv As DataGridView, RowToFind As Object,
                                Optional GotoRow As Boolean = True, Optional SelectRow As Boolean = True, Optional ClearSelection As Boolean = True) As DataGridViewRow

            ' The selection is cleared before the search, so it stays cleared even when no row
            ' matches.
            If ClearSelection Then
                Dgv.ClearSelection()
            End If

            For Each row As DataGridViewRow In Dgv.Rows
                ' Rows are compared by reference, not Equals, so an equal but distinct object does
                ' not match.
                If row.DataBoundItem Is RowToFind Then
                    If GotoRow Then
                        ' The current column is kept; without a current cell the first visible
                        ' column is used.
                        Dim colIndex As Integer = If(Dgv.CurrentCell IsNot Nothing, Dgv.CurrentCell.ColumnIndex, Dgv.Columns.GetFirstColumn(DataGridViewElementStates.Visible).Index)
                        Dgv.CurrentCell = row.Cells(colIndex)
                    End If
                    If SelectRow Then
                        row.Selected = True
                    End If

                    Return row
                End If
            Next

            Return Nothing
        End Function

    End Module
End Namespace
