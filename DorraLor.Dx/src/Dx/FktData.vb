' Copies a DevExpress data-access ITable into a new in-memory DataTable of the caller's chosen
' subclass. It carries over the table name, each column's name and type, and every row's values in
' column order.
Imports DevExpress.DataAccess.Sql
Imports DevExpress.DataAccess.Sql.DataApi
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DorraLor.Helpers
Imports System.ComponentModel.DataAnnotations

Namespace Dx

Public Class FktData

    'Erstellt eine DataTable im Memory
    Public Shared Function ConvertToDataTable(Of T As {New, DataTable})(source As DevExpress.DataAccess.Sql.DataApi.ITable) As T

        Dim result As New T With {
                    .TableName = source.Name}

        For Each Column In source.Columns
            result.Columns.Add(Column.Name, Column.Type)
        Next

        ' BeginLoadData pauses notifications, index maintenance and constraints while the rows are
        ' added, and EndLoadData turns them back on.
        result.BeginLoadData()
        For Each Row In source
            result.Rows.Add(Row.ToArray)
        Next
        result.EndLoadData()

        Return result

    End Function

End Class
End Namespace
