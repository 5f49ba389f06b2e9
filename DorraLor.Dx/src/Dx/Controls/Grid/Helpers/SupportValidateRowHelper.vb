' Hooks a grid view's ValidateRow event and hands validation to the row object or, failing that,
' to the data source, whichever implements ISupportValidateRow. The validator's verdict, message
' and per-field errors are copied back onto the grid. Rows that are already invalid, or that have
' no validator, are left untouched.
Imports DorraLor.Std.Std.Interfaces.Daten
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Interfaces
Imports DevExpress.XtraGrid.Views.Base

Namespace Dx.Controls.Grid.Helpers

    Public Class SupportValidateRowHelper

        ''' <summary>
        ''' WithEvents together with the Handles clause keeps the handler attached to whatever view
        ''' is assigned here.
        ''' </summary>
        Private WithEvents GridView As GridView

        Public Sub New(ByVal GridView As GridView)
            Me.GridView = GridView
        End Sub

        Private Sub ValidateRowHandler(ByVal sender As Object, ByVal e As ValidateRowEventArgs) Handles GridView.ValidateRow
            ' A row already rejected by another handler is not validated again, so its error text
            ' is kept.
            If Not e.Valid Then Exit Sub
            Dim ISupportValidateRow As ISupportValidateRow = TryCast(e.Row, ISupportValidateRow)
            If ISupportValidateRow Is Nothing Then
                'Achtung bei aktivierung OptionsCustomization.AllowGroup = True
                ISupportValidateRow = TryCast(GridView.DataSource, ISupportValidateRow)
            End If
            If ISupportValidateRow Is Nothing Then Exit Sub
            ' The validator receives both the data source and the row, so a data-source-level
            ' validator can tell which row is being checked.
            Dim ValidateRowArgs As New ValidateRowArgs(GridView.DataSource, e.Row)
            ISupportValidateRow.ValidateRow(ValidateRowArgs)
            ' The grid's verdict and message are replaced by the validator's result, even when the
            ' validator accepts the row.
            e.Valid = ValidateRowArgs.Valid
            e.ErrorText = ValidateRowArgs.ErrorText
            For Each ColumnError As ValidateRowArgs.ColumnError In ValidateRowArgs.ColumnErrors
                ' Each field error is matched to a grid column by its field name before the error
                ' is attached to it.
                Dim Column As DevExpress.XtraGrid.Columns.GridColumn = GridView.Columns.ColumnByFieldName(ColumnError.Fieldname)
                GridView.SetColumnError(Column, ColumnError.ErrorText)
            Next
        End Sub
    End Class

End Namespace
