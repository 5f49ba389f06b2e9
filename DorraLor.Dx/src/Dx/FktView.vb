' Shared helpers for DevExpress GridView: a delete confirmation that checks the row scope first,
' and a standard look and layout-storage setup. Further helpers build clipboard text for a cell,
' row, selection or all rows, and attach a value-to-all-rows helper to columns flagged in type
' metadata. GetCopystring chooses the rows and AppendRow writes each one, separating rows with
' vbCrLf and columns with GlobalSettings.GridViewCopyTextSeparator.
Imports System.Text
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Imports DorraLor.Co
Imports DorraLor.En
Imports DorraLor.Extensions
Imports DorraLor.Helpers

Namespace Dx
Public Class FktView
  Friend Shared Function DoCheckSicherheitsabfrage(GridView As GridView,
                                                   DoQuery As Boolean,
                                                   RowUmfangView As RowUmfangView) As Boolean
    '' **************************************************************
    If Not DoQuery Then Return True
    Dim UmfangText As String = ""
    Dim Text As String

    ' When the scope holds nothing, no focused data row or zero rows, False is returned without
    ' asking. With 3 selected rows the question becomes "Möchten Sie wirklich die gewählten 3
    ' Zeilen löschen?".
    Select Case RowUmfangView
      Case RowUmfangView.FocusedRow
        If Not GridView.IsFocusedRowDataRow Then Return False
        UmfangText = "die aktuelle Zeile"
      Case RowUmfangView.Selection
        Dim Anzahl As Integer = GridView.SelectedRowsCount
        If Anzahl = 0 Then Return False
        UmfangText = $"die gewählten {Anzahl} Zeilen"
      Case RowUmfangView.All
        Dim Anzahl As Integer = GridView.DataRowCount
        If Anzahl = 0 Then Return False
        UmfangText = $"alle {Anzahl} Zeilen"
    End Select

    Text = $"Möchten Sie wirklich {UmfangText} löschen?"

    ' Only a Yes answer confirms; any other dialog result counts as No.
    Return mFktDirekt.MsgDxFrage(GridView.GridControl, Text) = DialogResult.Yes
  End Function
  ' *****************************************************************
  '  Eine "Standarderscheinungsform" für GridView
  '  aufrufen von gridView_Init

  Friend Shared Sub MeinStandard(GridView As GridView)
    '  BaseView
    With GridView
      .BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
      With .OptionsView
        .ShowGroupPanel = False
        .ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.True
        .ShowDetailButtons = False
      End With
      With .OptionsSelection
        ' Row-based multi-selection is what makes the Selection scopes for deleting and copying
        ' span several rows.
        .MultiSelect = True
        .MultiSelectMode = GridMultiSelectMode.RowSelect
      End With
      .OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.True

      With .OptionsLayout
        ' Column layout stores all options and layout but no appearance; at view level only the
        ' visual options are stored.
        With .Columns     ' as in GridView-Pro-14-Stand
          .StoreAllOptions = True  ' -!!-
          .StoreAppearance = False
          .StoreLayout = True
        End With
        .StoreAllOptions = False
        .StoreAppearance = False
        .StoreDataSettings = False
        .StoreFormatRules = False
        .StoreVisualOptions = True   ' oder False
      End With
    End With
  End Sub
  ' *****************************************************************
  Public Shared Function GetCopystring(GridView As GridView, CopyUmfangView As CopyUmfangView) As String
    Dim Sb As New StringBuilder
    Select Case CopyUmfangView
      Case CopyUmfangView.Cell
        Sb.Append(GridView.GetFocusedDisplayText)
      Case CopyUmfangView.Row
        ' Negative row handles, such as group rows or an invalid focus, are not copied.
        If GridView.FocusedRowHandle > -1 Then AppendRow(Sb, GridView, GridView.FocusedRowHandle)
      Case CopyUmfangView.Selection
        Dim rws() = GridView.GetSelectedRows
        ' With nothing selected, the focused row is copied instead, if there is one.
        If rws.Count = 0 Then
          If GridView.FocusedRowHandle > -1 Then AppendRow(Sb, GridView, GridView.FocusedRowHandle)
        Else
          For Each Zeile As Integer In rws
            AppendRow(Sb, GridView, Zeile)
          Next
        End If
      Case CopyUmfangView.All
        ' Data row handles 0 to DataRowCount - 1 cover the rows left after filtering, in view
        ' order.
        For Zeile As Integer = 0 To GridView.DataRowCount - 1
          AppendRow(Sb, GridView, Zeile)
        Next
    End Select
    GetCopystring = Sb.ToString
  End Function
  ' ************************************************************
  Private Shared Sub AppendRow(Sb As StringBuilder,
                              GridView As GridView,
                              RowHandle As Integer)
    ' ************************************************************
    If Sb.Length > 0 Then Sb.Append(vbCrLf)
    ' IsFirst keeps a separator from appearing before the first column.
    Dim IsFirst As Boolean = True

    For Each colView As GridColumn In GridView.VisibleColumns

      If IsFirst Then
        IsFirst = False
      Else
        Sb.Append(GlobalSettings.GridViewCopyTextSeparator)
      End If

      ' ####### bool auch klappt
      Dim CB As Boolean = True
      ' True only for Boolean columns; those are written from the cell value, not the display
      ' text.
      If CB = (colView.ColumnType = GetType(Boolean)) Then
        Dim cellVal As Object = GridView.GetRowCellValue(RowHandle, colView)
        ' DBNull is treated as False before the value is passed to ToInt.
        Dim val As Boolean = Not IsDBNull(cellVal) AndAlso CBool(cellVal)
        Sb.Append(val.ToInt)
      Else
        Sb.Append(GridView.GetRowCellDisplayText(RowHandle, colView))
      End If
    Next
  End Sub
  ' ************************************************************
  Public Shared Sub SetCellValueToAllRowsLautAttribute(Of T)(View As GridView)
    ' ************************************************************
    SetCellValueToAllRowsLautAttribute(View, GetType(T))
  End Sub

  ''' <summary>
  ''' Generic overload forwards GetType(T); this Type version works at design time as well as at
  ''' runtime.
  ''' </summary>
  Public Shared Sub SetCellValueToAllRowsLautAttribute(View As GridView,
                                                       DataType As Type)
    ' ************************************************************
    '  Zusätzlich zur Entwicklungszeit gehts auch zur Laufzeit
    Dim ColumnInfoLst = GlobalInfos.TypeColumnInfos.GetItemForType(DataType).ColumnInfoLst
    Dim feldnamen As New List(Of String)
    For Each ColumnInfo In ColumnInfoLst
      If ColumnInfo.GridColumnInfo IsNot Nothing Then
        If ColumnInfo.GridColumnInfo.CanSetCellValueToAllRows Then
          feldnamen.Add(ColumnInfo.FieldName)
        End If
      End If
    Next


    ' A CellValueToAllRowsHelper is constructed only when at least one field qualifies, in
    ' Feldnamen mode with the collected names; the instance is not kept in a variable here.
    If feldnamen.Count > 0 Then
      Dim Helper As New DorraLor.Controls.Grid.Helpers.CellValueToAllRowsHelper(
      View,
      DorraLor.Controls.Grid.Helpers.CellValueToAllRowsHelper.enMode.Feldnamen,
      feldnamen)

    End If
  End Sub
  ' ************************************************************
End Class
End Namespace
