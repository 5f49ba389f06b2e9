' Pairs a DevExpress ExpressionEvaluator with the DataRowView it evaluates against.
' EvaluatorAndDrvDic caches one pair per ImportVorlageField, keyed by the field's Id. The intended
' order is to fill the row first, either from positional texts (SetTextsToRow) or from a database
' row (SetValuesDbRowToRow), and then call DoEvaluate.
Imports DevExpress.Data.Filtering.Helpers
Imports DorraLor.Extensions

Namespace Formeln
Public Class EvaluatorAndDrvDic
    Inherits SortedDictionary(Of Integer, EvaluatorAndDrv)

    Friend Function AddExpressionEvaluatorForText(DrField As DatenXpo.ImportVorlageField) As EvaluatorAndDrv
        Dim Evaluator As EvaluatorAndDrv = DrField.GetEvaluatorMitEmptyDatakRowView

        ' SortedDictionary.Add throws ArgumentException if an evaluator for this field Id is
        ' already present.
        Me.Add(DrField.Id, Evaluator)
        AddExpressionEvaluatorForText = Evaluator
    End Function

    ''' <summary>
    ''' Returns Nothing for an unknown field instead of throwing KeyNotFoundException.
    ''' </summary>
    Default Public ReadOnly Property ItemByField(DrField As DatenXpo.ImportVorlageField) As EvaluatorAndDrv
        Get
            If Me.ContainsKey(DrField.Id) Then
                ItemByField = MyBase.Item(DrField.Id)
            Else
                Return Nothing
            End If
        End Get
    End Property
End Class

Public Class EvaluatorAndDrv

    Public Sub New(ExpressionString As String, DataRowView As DataRowView)
        Me.DataRowView = DataRowView

        ' The view's property descriptors tell the evaluator which column names the expression may
        ' reference.
        Dim props As ComponentModel.PropertyDescriptorCollection = System.Windows.Forms.ListBindingHelper.GetListItemProperties(DataRowView.DataView)

        Me.ExpressionEvaluator = New ExpressionEvaluator(props, ExpressionString)
    End Sub

    ''' <summary>
    ''' This constructor leaves DataRowView Nothing. The property must be assigned before any fill
    ''' method or DoEvaluate is called.
    ''' </summary>
    Public Sub New(ExpressionEvaluator As ExpressionEvaluator)
        Me.ExpressionEvaluator = ExpressionEvaluator
    End Sub

    Public Sub SetTextsToRow(TextColumns As String())
        ' Fills the row by column position up to Co.FieldMaxTextColumnsCountExpression (100). For
        ' example, with 3 texts, columns 0–2 get the texts and columns 3–99 get "". Texts past
        ' index 99 are ignored. The row needs at least 100 columns.
        For i = 0 To Co.FieldMaxTextColumnsCountExpression - 1
            If TextColumns.Count > i Then
                Me.DataRowView.Row.Item(i) = TextColumns(i)
            Else
                Me.DataRowView.Row.Item(i) = ""
            End If
        Next

    End Sub

    ''' <summary>
    ''' Clears every column to DBNull, then copies each same-named column except "id" (matched
    ''' case-insensitively). Source columns that have no counterpart in the target row are skipped.
    ''' </summary>
    Public Sub SetValuesDbRowToRow(Dr As DataRow)

        'erst alles löschen
        Me.DataRowView.Row.SetValueToAllColumns(DBNull.Value)

        'Dann zuordnen
        For Each DbCol As DataColumn In Dr.Table.Columns
            Dim ColumnName As String = DbCol.ColumnName

            If Not String.Equals(ColumnName, "id", StringComparison.OrdinalIgnoreCase) Then
                If Me.DataRowView.Row.Table.Columns.Contains(ColumnName) Then
                    Me.DataRowView.Item(ColumnName) = Dr.Item(ColumnName)
                End If
            End If
        Next
    End Sub

    Public Function DoEvaluate() As Object
        Return Me.ExpressionEvaluator.Evaluate(Me.DataRowView)
    End Function

    Public Property ExpressionEvaluator As ExpressionEvaluator

    Public Property DataRowView As DataRowView
End Class
End Namespace
