' Creates grid view columns directly from the shape of the data, without column metadata: one
' column per public property of a type, or one per column of a DataTable. Each column is added to
' the view, optionally given a repository editor chosen by data type, and returned paired with its
' source property or DataColumn.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Extensions
Imports System.ComponentModel.DataAnnotations

Namespace Dx
Public Class FktTypeGridView

 Public Shared Function PopulateGridColumnsFromType(Of T)(View As GridView, MitColumnEdit As Boolean) As ColumnAndTypeList
  Dim ColumnAndTypeLst As New ColumnAndTypeList

  ' GetProperties without flags returns only public properties, and columns already in the view
  ' are kept.
  Dim Properties = GetType(T).GetProperties
  For Each propertyInfo In Properties
   ' Properties whose type IsIList reports as a list get no column.
   If propertyInfo.PropertyType.IsIList Then
    Continue For
   End If
   Dim itm As New ColumnAndType With {.PropertyInfo = propertyInfo}
   ' The caption has two lines, the property name and then the caption returned for its type; for
   ' example a property Amount shows "Amount" above its type caption.
   itm.Column = New GridColumn With {.FieldName = propertyInfo.Name, .Caption = $"{propertyInfo.Name}{ControlChars.CrLf}{propertyInfo.PropertyType.GetTypeCaption()}", .Visible = True}
   View.Columns.Add(itm.Column)
   ColumnAndTypeLst.Add(itm)
   If MitColumnEdit Then itm.Column.ColumnEdit = FktColumnInfoRepositoryItem.GetRepositoryItemFromDataType(propertyInfo.PropertyType, False)
  Next

  Return ColumnAndTypeLst
 End Function

 Public Class ColumnAndTypeList
  Inherits List(Of ColumnAndType)
 End Class

 Public Class ColumnAndType
  Public Property Column As GridColumn
  Public Property PropertyInfo As Reflection.PropertyInfo
 End Class

 Public Shared Function PopulateGridColumnsFromDataTable(View As GridView, MitColumnEdit As Boolean, Table As DataTable) As GridColumnAndDataColumnList

  Dim GridColumnAndDataColumnLst As New GridColumnAndDataColumnList()

  ' Every DataColumn becomes a visible column with the same two-line caption as the property
  ' version, and its editor is likewise chosen only from the column's DataType.
  For Each DatenSpalte As DataColumn In Table.Columns
   Dim itm As New GridColumnAndDataColumn With {.DataColumn = DatenSpalte}
   itm.GridColumn = New GridColumn With {.FieldName = DatenSpalte.ColumnName, .Caption = $"{DatenSpalte.ColumnName}{ControlChars.CrLf}{ DatenSpalte.DataType.GetTypeCaption()}", .Visible = True}
   View.Columns.Add(itm.GridColumn)
   GridColumnAndDataColumnLst.Add(itm)
   If MitColumnEdit Then itm.GridColumn.ColumnEdit = FktColumnInfoRepositoryItem.GetRepositoryItemFromDataType(DatenSpalte.DataType, False)
  Next

  Return GridColumnAndDataColumnLst
 End Function

 Public Class GridColumnAndDataColumnList
  Inherits List(Of GridColumnAndDataColumn)
 End Class

 Public Class GridColumnAndDataColumn
  Public Property GridColumn As GridColumn
  Public Property DataColumn As DataColumn

 End Class

End Class
End Namespace
