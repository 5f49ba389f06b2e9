' Extension methods on a DevExpress GridView for finding rows by cell value, by row object or by
' group value, moving focus and selection to them, and collecting row handles or row objects for a
' chosen scope. Searches walk the data row handles 0 to DataRowCount-1 and compare with
' Object.Equals, or by reference for row objects, while the group search walks negative handles.
' The index-returning finders report a miss as Integer.MinValue, and every finder with an
' AuchGotoRow flag hands a hit to _Goto_Row, which calls _Show_Row. The scope helpers first build
' a handle list (GetRowHandles, GetRowHandlesForUmfang) and then map handles to rows (GetRows,
' GetRowsFromHandles).
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Runtime.CompilerServices
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Repository

Namespace Extensions
Public Module ExtensionsGridViewRows

  ''' <summary>
  ''' Reads a non-public CurrencyManager property of the grid's data controller by reflection,
  ''' matching the name case-insensitively; Nothing comes back when there is no data controller or
  ''' its runtime type has no such property.
  ''' </summary>
  <Extension()>
  Public Function Hole_CurrencyManager(GridView As GridView) As CurrencyManager
    Dim DataController As DevExpress.Data.BaseGridController = GridView.DataController
    If (DataController IsNot Nothing) Then
      Const bindingFlags As Reflection.BindingFlags = Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
      Dim propinfo As Reflection.PropertyInfo = DataController.GetType().GetProperty("CurrencyManager", bindingFlags)
      If propinfo IsNot Nothing Then
        Return CType(propinfo.GetValue(DataController, Nothing), CurrencyManager)
      End If
    End If

    Return Nothing
  End Function

  <Extension()>
  Public Sub DeleteFocusedRow(ByVal GridView As GridView)
    'Geht nicht, wenn keine Zeile ausgewählt ist
    If (GridView.FocusedRowHandle < 0) Then Return

    ' Only a non-negative handle gets here, so group rows, which have negative handles, are never
    ' deleted through this method.
    GridView.DeleteRow(GridView.FocusedRowHandle)

  End Sub

  ''' <summary>
  ''' Integer.MinValue is the default marker for "use the focused row", since no real handle is
  ''' expected to have that value.
  ''' </summary>
  <Extension()>
  Public Sub _Show_Row(ByVal View As GridView, Optional ByVal RowHandle As Integer = Integer.MinValue)
    If (RowHandle = Integer.MinValue) Then
      RowHandle = View.FocusedRowHandle
    End If
    ' Only a row in the Hidden state is scrolled, by making its visible index the top row; a
    ' partly visible row stays where it is.
    If (View.IsRowVisible(RowHandle) = RowVisibleState.Hidden) Then
      View.TopRowIndex = View.GetVisibleIndex(RowHandle)
    End If
  End Sub

  ''' <summary>
  ''' Moves focus and a single-row selection to RowHandle and scrolls to it, optionally opening the
  ''' editor in the focused cell at the end.
  ''' </summary>
  <Extension()>
  Public Sub _Goto_Row(ByVal View As GridView, ByVal RowHandle As Integer, Optional ByVal InEditModeGehen As Boolean = False)
    With View
      ' An open editor is closed first so focus can leave the current row.
      If (.IsEditing) Then .CloseEditor()
      ' BeginSelection and EndSelection bracket the clear-and-select so the view treats the
      ' selection change as one batch instead of reacting to each step.
      .BeginSelection()
      .ClearSelection()
      .SelectRow(RowHandle)
      .FocusedRowHandle = RowHandle
      .MakeRowVisible(RowHandle, True)
      .EndSelection()
      ' After MakeRowVisible, _Show_Row additionally scrolls the row to the top only if it is
      ' still Hidden.
      View._Show_Row(RowHandle)
      If (InEditModeGehen) Then
        ' The editor is opened last, once focus and scrolling are settled, so it opens on the new
        ' row.
        .ShowEditor()
      End If
    End With
  End Sub

  ''' <summary>
  ''' Treats the field of the first entry in the Columns collection as the ID, so with columns ID
  ''' and Name a call with 42 looks for the row whose ID cell equals 42.
  ''' </summary>
  <Extension()>
  Public Function _Find_Row_ID(ByVal View As GridView, ByVal IDValue As Object, Optional ByRef resRowIndex As Integer = -1, Optional ByRef resDatarow As Data.DataRow = Nothing, Optional ByVal AuchGotoRow As Boolean = True) As Boolean
    Dim ColName As String = View.Columns(0).FieldName
    Return View._Find_Row(ColName, IDValue, resRowIndex, resDatarow, AuchGotoRow)
  End Function

  ''' <summary>
  ''' Returns True for the first data row whose cell in ColumnName equals Value, passing its handle
  ''' and DataRow back through the ByRef parameters.
  ''' </summary>
  <Extension()>
  Public Function _Find_Row(ByVal View As GridView, ByVal ColumnName As String, ByVal Value As Object, Optional ByRef resRowIndex As Integer = -1, Optional ByRef resDatarow As Data.DataRow = Nothing, Optional ByVal AuchGotoRow As Boolean = True) As Boolean
    With View
      ' Outputs are reset first so any miss, including an unknown column name, leaves -1 and
      ' Nothing.
      resRowIndex = -1
      resDatarow = Nothing

      Dim Col As GridColumn = .Columns(ColumnName)
      'Bei Gruppenzeilen findet diese Methode die Folgezeilen nicht!
      If (Col IsNot Nothing) Then
        ' The loop variable is used directly as a row handle; handles 0 to DataRowCount-1 are the
        ' data rows in the view's current sort and filter order.
        For i = 0 To .DataRowCount - 1
          If (.IsDataRow(i)) Then
            Dim Wert As Object = .GetRowCellValue(i, Col)
            ' Shared Object.Equals handles Nothing and is type-sensitive: a boxed Integer 5 does
            ' not equal a boxed Long 5, and a DBNull cell does not equal Nothing.
            If Equals(Wert, Value) Then
              'OK, gefunden
              resRowIndex = i
              resDatarow = View.GetDataRow(i)
              If (AuchGotoRow) Then
                ' Navigation happens only after the outputs are set, and the search stops at the
                ' first hit.
                View._Goto_Row(i)
              End If
              Return True
            End If

          End If
        Next
      End If

    End With

    Return False
  End Function

  ''' <summary>
  ''' Group rows have handles -1, -2 and so on; the loop walks them down to -MaxGroupRows (100) and
  ''' stops at the first handle that is not a group row, so only that unbroken run of group handles
  ''' is searched.
  ''' </summary>
  <Extension()>
  Public Function _Find_Row_Gruppe(ByVal View As GridView, ByVal ColumnName As String, ByVal Value As Object, ByRef resGroupRowIndex As Integer, ByRef resRowIndex_FirstChild As Integer, Optional ByVal AuchGotoRow As Boolean = True, Optional ByVal Aufklappen As Boolean = True) As Boolean
    With View
      ' Both outputs start at Integer.MinValue; resRowIndex_FirstChild is only filled when
      ' Aufklappen is True and otherwise stays Integer.MinValue even on a hit.
      resGroupRowIndex = Integer.MinValue
      resRowIndex_FirstChild = Integer.MinValue

      Const MaxGroupRows As Integer = 100
      For i = -1 To -MaxGroupRows Step -1
        If (.IsGroupRow(i)) Then
          Dim grpcellvalue As Object = .GetGroupRowValue(i)
          ' Same Object.Equals rules as in _Find_Row, applied to the group row's value.
          If Equals(grpcellvalue, Value) Then
            'OK, gefunden
            resGroupRowIndex = i
            If (Aufklappen) Then
              ' The group is expanded before the handle of its first child (child index 0) is
              ' read.
              .ExpandGroupRow(i)
              resRowIndex_FirstChild = View.GetChildRowHandle(i, 0)
            End If
            If (AuchGotoRow) Then
              ' _Goto_Row receives the group handle itself, so focus lands on the group row, not
              ' on its first child.
              View._Goto_Row(i)
            End If
            Return True
          End If
        Else
          Exit For
        End If


      Next
    End With

    Return False
  End Function

  ''' <summary>
  ''' Returns the handle of the first row at or after AbRowIndex whose cell in ColumnName equals
  ''' Value, or Integer.MinValue when nothing matches or the column does not exist; passing the last
  ''' hit plus one continues the search, e.g. a hit at 3 and a next call with 4.
  ''' </summary>
  <Extension()>
  Public Function _Find_RowIndex(ByVal View As GridView, ByVal ColumnName As String, ByVal Value As Object, Optional ByVal AuchGotoRow As Boolean = True, Optional ByVal SpalteAktivieren As String = "", Optional ByVal InEditModeGehen As Boolean = False, Optional ByVal AbRowIndex As Integer = 0) As Integer
    With View
      Dim Col As GridColumn = .Columns(ColumnName)
      'Bei Gruppenzeilen findet diese Methode die Folgezeilen nicht!
      If (Col IsNot Nothing) Then
        For i = AbRowIndex To .DataRowCount - 1
          Dim Wert As Object = .GetRowCellValue(i, Col)
          If Equals(Wert, Value) Then
            'OK, gefunden
            If (AuchGotoRow) Then
              View._Goto_Row(i)
              ' The column is focused only when navigating and a name is given, and the editor
              ' opens only after such a column was focused.
              If (SpalteAktivieren <> "") Then
                View.FocusedColumn = View.Columns(SpalteAktivieren)
                If (InEditModeGehen) Then
                  View.ShowEditor()
                End If
              End If
            End If
            Return i
          End If

        Next
      End If

    End With

    Return Integer.MinValue
  End Function

  ''' <summary>
  ''' DataRow overload; unlike the column search it does not navigate unless asked, because
  ''' AuchGotoRow defaults to False here.
  ''' </summary>
  <Extension()>
  Public Function _Find_RowIndex(ByVal View As GridView, ByVal DR As Data.DataRow, Optional ByVal AuchGotoRow As Boolean = False) As Integer
    Return View._Find_RowIndexOb(DR, AuchGotoRow)
  End Function

  <Extension()>
  Public Function _Find_RowIndexOb(ByVal View As GridView, ByVal Row As Object, Optional ByVal AuchGotoRow As Boolean = False) As Integer
    With View
      For i = 0 To .DataRowCount - 1
        ' Rows match by reference with Is, so another object with the same content is not found;
        ' the first identical row's handle is returned, or Integer.MinValue.
        If (.GetDataRow(i) Is Row) Then
          If (AuchGotoRow) Then
            View._Goto_Row(i)
          End If
          Return i
        End If
      Next
    End With

    Return Integer.MinValue
  End Function

  ''' <summary>
  ''' Finds rows where every column in ColumnNames holds the value at the same index in Values, an
  ''' AND over all pairs; e.g. {"Art","Nr"} with {"A",7} matches only rows with Art = "A" and Nr =
  ''' 7.
  ''' </summary>
  <Extension()>
  Public Function _Find_Handles(ByVal View As GridView, ByVal ColumnNames() As String, ByVal Values() As Object, Optional ByVal FirstOnly As Boolean = True) As List(Of Integer)

    Dim res As New List(Of Integer)
    ' Without column names nothing is searched and an empty list comes back, rather than every
    ' row.
    If (ColumnNames.Length > 0) Then
      With View
        For i = 0 To .DataRowCount - 1
          For j = 0 To ColumnNames.Count - 1
            Dim Fixname As String = ColumnNames(j)
            Dim FixValue As Object = Values(j)

            Dim Wert As Object = View.GetRowCellValue(i, Fixname)
            ' A single mismatching pair skips the remaining pairs and the Add below by jumping to
            ' NextRow.
            If Equals(Wert, FixValue) = False Then
              GoTo NextRow ''''''''''''GOTO ! Die Werte stimmen nicht überein
            End If
          Next

          'Alle Werte stimmen überein. Die Row ist gefunden
          res.Add(i)
          If (FirstOnly) Then
            ' With FirstOnly the search ends at the first match, so the list holds at most one
            ' handle.
            GoTo Ende
          End If

NextRow:


        Next
      End With
    End If

Ende:
    Return res


  End Function

  <Extension()>
  Public Function _Find_First_RowIndex(ByVal View As GridView, ByVal ColumnNames() As String, ByVal Values() As Object, Optional ByVal AuchGotoRow As Boolean = True) As Integer
    Dim Ergebnis As Integer = Integer.MinValue
    ' Uses the default FirstOnly of _Find_Handles, so the list has zero or one entry; zero entries
    ' give Integer.MinValue.
    Dim res As List(Of Integer) = View._Find_Handles(ColumnNames, Values)
    If (res.Count = 1) Then
      Ergebnis = res(0)
      If (AuchGotoRow) Then
        View._Goto_Row(Ergebnis)
      End If

    End If
    Return Ergebnis
  End Function

  <Extension()>
  Public Function IsDesignerHosted(ByVal View As GridView) As Boolean
    ' A missing view gives False; a view not attached to a GridControl answers from its own design
    ' mode, otherwise the grid control decides through ExtensionsControl.IsDesignerHosted.
    If (View Is Nothing) Then Return False

    Dim GridControl As GridControl = View.GridControl
    If (GridControl Is Nothing) Then
      Return View.GetDesignMode()
    Else
      Return ExtensionsControl.IsDesignerHosted(GridControl)
    End If


  End Function

  ''' <summary>
  ''' Acts only while an editor is open: the editor is closed first so its value reaches the row,
  ''' then UpdateCurrentRow pushes the row's changes to the data source; Friend limits callers to
  ''' this assembly.
  ''' </summary>
  <Extension()>
  Friend Sub CloseAndUpdate(ByVal View As GridView)
    With View
      If (.IsEditing) Then
        .CloseEditor()
        .UpdateCurrentRow()
      End If
    End With
  End Sub


  <Extension()>
  Public Function IsDataRowOrNewRow(ByVal View As GridView) As Boolean
    ' Checks the focused row through the handle overload below.
    Return View.IsDataRowOrNewRow(View.FocusedRowHandle)
  End Function

  <Extension()>
  Public Function IsDataRowOrNewRow(ByVal View As GridView, ByVal RowHandle As Integer) As Boolean
    ' Comparing with the True constant is a plain test of each Boolean; the handle counts if it is
    ' a data row or the new item row.
    Const FirstCondition As Boolean = True
    If (FirstCondition = View.IsDataRow(RowHandle)) Then Return True
    If (FirstCondition = View.IsNewItemRow(RowHandle)) Then Return True

    Return False
  End Function


  <Extension()>
  Public Function GetCurrentHitInfo(ByVal View As GridView) As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
    ' Control.MousePosition is in screen coordinates and is converted to the grid control's client
    ' coordinates, which CalcHitInfo works in; the view must be attached to a GridControl.
    Dim abs As Point = Control.MousePosition
    Dim rel As Point = View.GridControl.PointToClient(abs)
    Return View.CalcHitInfo(rel)
  End Function

  ''' <summary>
  ''' Settings apply in a fixed order: table AllowDBNull values first, then FNsNotAllowDbNull, then
  ''' FNsAllowDbNull, so each step overrides the earlier ones and a field named in both lists ends
  ''' up allowing null.
  ''' </summary>
  <Extension()>
  Public Sub InitAllowDbNull(ByVal View As GridView, Optional ByVal Tb As Data.DataTable = Nothing, Optional ByVal FNsAllowDbNull() As String = Nothing, Optional ByVal FNsNotAllowDbNull() As String = Nothing)
    If (Tb IsNot Nothing) Then
      For Each DC As Data.DataColumn In Tb.Columns
        View.SetAllowDbNull(DC.ColumnName, DC.AllowDBNull)
      Next

    End If
    If (FNsNotAllowDbNull IsNot Nothing) Then
      For Each s In FNsNotAllowDbNull
        View.SetAllowDbNull(s, False)
      Next
    End If
    If (FNsAllowDbNull IsNot Nothing) Then
      For Each s In FNsAllowDbNull
        View.SetAllowDbNull(s, True)
      Next
    End If

  End Sub
  <Extension()>
  Public Sub SetAllowDbNull(ByVal View As GridView, ByVal FieldName As String, ByVal AllowDbNull As Boolean)
    ' Only a column found by field name whose ColumnEdit is a RepositoryItemTextEdit or derived
    ' type changes; missing columns and other editors are left alone without an error.
    Dim Col As GridColumn = View.Columns.ColumnByFieldName(FieldName)
    If (Col IsNot Nothing) Then
      Dim RE As RepositoryItemTextEdit = TryCast(Col.ColumnEdit, RepositoryItemTextEdit)
      If (RE IsNot Nothing) Then
        RE.AllowNullInput = AllowDbNull.ToDxBoolean
      End If
    End If

  End Sub


  <Extension()>
  Public Function GetSelectedDataRows(ByVal GridView As GridView) As List(Of Data.DataRow)
    Dim res As New List(Of Data.DataRow)

    ' Maps each selected handle to its DataRow in selection order.
    For Each hndl In GridView.GetSelectedRows
      res.Add(GridView.GetDataRow(hndl))
    Next

    Return res

  End Function


  <Extension()>
  Public Function GetSelectedRowObjects(ByVal GridView As GridView) As List(Of Object)
    Dim res As New List(Of Object)

    ' Same walk as GetSelectedDataRows, but keeps the row objects exactly as GetRow returns them.
    For Each rowhndl In GridView.GetSelectedRows
      res.Add(GridView.GetRow(rowhndl))
    Next

    Return res
  End Function

  <Extension()>
  Public Function GetSelectedDataRows(Of tRow As Data.DataRow)(ByVal GridView As GridView) As List(Of tRow)
    Dim res As New List(Of tRow)

    For Each RowHndl In GridView.GetSelectedRows
      res.Add(GridView.GetRow(Of tRow)(RowHndl))
    Next

    Return res
  End Function

  <Extension()>
  Public Function GetSelectedRows(Of tRow)(ByVal GridView As GridView) As List(Of tRow)
    Dim res As New List(Of tRow)

    For Each RowHndl In GridView.GetSelectedRows
      ' Each row object is converted with CType, so a row that is not a tRow raises an
      ' InvalidCastException.
      res.Add(CType(GridView.GetRow(RowHndl), tRow))
    Next

    Return res
  End Function


  <Extension()>
  Public Function GetRows(Of T)(ByVal View As GridView, ByVal RowUmfang As En.RowUmfang) As List(Of T)
    ' Collects handles for the scope through GetRowHandles and converts each row object with CType
    ' in that order.
    Dim liHandles As List(Of Integer) = View.GetRowHandles(RowUmfang)
    Dim res As New List(Of T)
    For Each RowHandle In liHandles
      res.Add(CType(View.GetRow(RowHandle), T))
    Next
    Return res
  End Function

  <Extension()>
  Public Function GetRowHandles(ByVal View As GridView, ByVal RowUmfang As DorraLor.En.RowUmfang) As List(Of Integer)
    Dim res As New List(Of Integer)
    ' Values of RowUmfang not handled below fall through and give an empty list.
    Select Case (RowUmfang)
      Case En.RowUmfang.Current
        ' Current adds the focused handle only when it is a data row.
        If (View.IsDataRow(View.FocusedRowHandle)) Then res.Add(View.FocusedRowHandle)

      Case En.RowUmfang.Selected
        ' Selected takes the selected handles as they are, which can include negative group row
        ' handles.
        Dim liSel As Integer() = View.GetSelectedRows
        res.AddRange(liSel)

      ' All and Visible share the same walk over handles 0 to DataRowCount-1.
      Case En.RowUmfang.All, En.RowUmfang.Visible
        For i = 0 To View.DataRowCount - 1
          If (View.IsDataRow(i)) Then res.Add(i)
        Next

      Case En.RowUmfang.All_AboveToStart
        ' Handles from 0 up to but not including the focused one; with focus on 5 that is 0 to 4,
        ' and a negative focused handle adds nothing.
        For i = 0 To View.FocusedRowHandle - 1
          If (View.IsDataRow(i)) Then res.Add(i)
        Next
      Case En.RowUmfang.All_BelowToEnd
        ' From the focused handle inclusive to the last data row; with focus on 5 and 8 rows that
        ' gives 5, 6 and 7.
        For i = View.FocusedRowHandle To View.DataRowCount - 1
          If (View.IsDataRow(i)) Then res.Add(i)
        Next

      Case En.RowUmfang.All_Empty
        Dim Spalte As GridColumn = View.FocusedColumn
        If (Spalte IsNot Nothing) Then
          For i = 0 To View.DataRowCount - 1
            If (View.IsDataRow(i)) Then
              ' Emptiness is judged on the display text, not the cell value, so it follows what
              ' the grid shows; without a focused column nothing is added.
              Dim Wert As String = View.GetRowCellDisplayText(i, Spalte)
              If (Wert = "") Then
                res.Add(i)
              End If
            End If
          Next

        End If
    End Select
    ' Remove drops only the first -1; Selected is the only case that can add it, since the other
    ' cases filter with IsDataRow.
    res.Remove(-1)

    Return res
  End Function

  <Extension()>
  Public Function GetAllFieldNames(ByVal View As GridView) As List(Of String)
    Dim res As New List(Of String)
    ' Every column in the Columns collection is included in collection order, with no filter on
    ' visibility.
    For Each gc As GridColumn In View.Columns
      res.Add(gc.FieldName)
    Next
    Return res
  End Function

  <Extension()>
  Public Function Init_CellValueToAllRows(ByVal View As GridView, ByVal Mode As DorraLor.Controls.Grid.Helpers.CellValueToAllRowsHelper.enMode, ByVal FieldNames As IEnumerable(Of String)) As Controls.Grid.Helpers.CellValueToAllRowsHelper
    ' Returns a new CellValueToAllRowsHelper bound to this view, mode and field names; the caller
    ' keeps the instance.
    Return New Controls.Grid.Helpers.CellValueToAllRowsHelper(View, Mode, FieldNames)

  End Function

  <Extension()>
  Public Function GetRowHandlesForUmfang(ByVal View As GridView, ByVal RowUmfangView As En.RowUmfangView) As List(Of Integer)
    Dim res As New List(Of Integer)

    ' Selection falls back to the focused row when nothing is selected; FocusedRow and that
    ' fallback add the focused handle only when it is above -1, so a focused group row is not
    ' returned.
    Select Case RowUmfangView
      Case En.RowUmfangView.FocusedRow
        GoTo ProcFocused ''GOTO!
      Case En.RowUmfangView.Selection
        res.AddRange(View.GetSelectedRows)
        If res.Count = 0 Then GoTo ProcFocused ''GOTO! Bei Selektion und keine markierten Zeilen also die fokussierte Zeile verwenden

      Case En.RowUmfangView.All
        GoTo ProcAll ''GOTO!
    End Select

    ' Reached only by Selection with at least one selected row, or by a value that no case
    ' handles, which returns an empty list.
    Return res

ProcFocused: 'GOTO Ziel
    If View.FocusedRowHandle > -1 Then res.Add(View.FocusedRowHandle)

    Return res

ProcAll: 'GOTO Ziel
    ' Uses DataRowCount, like GetRowHandles.
    For i = 0 To View.DataRowCount - 1
      ' Every handle is added without an IsDataRow check.
      res.Add(i)
    Next

    Return res


  End Function

  <Extension()>
  Public Function GetRowsFromHandles(Of tRow)(ByVal View As GridView, ByVal RowHandles As IEnumerable(Of Integer)) As List(Of tRow)
    Dim res As New List(Of tRow)
    For Each RowHandle In RowHandles
      ' Maps handles to rows through GetRow(Of tRow), keeping the order of RowHandles.
      res.Add(View.GetRow(Of tRow)(RowHandle))
    Next
    Return res
  End Function

  <Extension()>
  Public Function GetRowsForUmfang(Of tRow)(ByVal View As GridView, ByVal RowUmfangView As En.RowUmfangView) As List(Of tRow)
    ' Combines GetRowHandlesForUmfang and GetRowsFromHandles, so the Selection fallback to the
    ' focused row applies here too.
    Dim RowHandles As List(Of Integer) = View.GetRowHandlesForUmfang(RowUmfangView)
    Return View.GetRowsFromHandles(Of tRow)(RowHandles)
  End Function
  <Extension()>
  Public Function PopulateGridColumnsFromColumnInfos(Of T)(ByVal View As GridView, Optional ByVal ColumnNamesUse As IEnumerable(Of String) = Nothing, Optional ByVal ColumnNamesNotUse As IEnumerable(Of String) = Nothing) As List(Of DorraLor.Dx.FktColumnInfoGridView.ColumnInfoGridColumn)
    ' Forwards the same arguments to FktColumnInfoGridView so the call reads as a method on the
    ' view.
    Return Dx.FktColumnInfoGridView.PopulateGridColumnsFromColumnInfos(Of T)(View, ColumnNamesUse, ColumnNamesNotUse)
  End Function

  <Extension()>
  Public Function AssignColumnInfosToGridView(Of T)(ByVal View As GridView, Optional ByVal ColumnNamesUse As IEnumerable(Of String) = Nothing, Optional ByVal ColumnNamesNotUse As IEnumerable(Of String) = Nothing) As List(Of DorraLor.Dx.FktColumnInfoGridView.ColumnInfoGridColumn)
    ' Forwards the same arguments to FktColumnInfoGridView so the call reads as a method on the
    ' view.
    Return Dx.FktColumnInfoGridView.AssignColumnInfosToGridView(Of T)(View, ColumnNamesUse, ColumnNamesNotUse)
  End Function

End Module
End Namespace
