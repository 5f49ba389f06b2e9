' Adds a "Wert übertragen auf" submenu to a GridView's row-cell context menu and copies the
' focused cell's value into a chosen set of other rows. PopupMenuShowing builds the submenu only
' for columns listed in FieldNames, with each item's Tag holding a RowUmfang. A click runs
' EH_Click1 inside BeginDataUpdate/EndDataUpdate, which collects the target row handles and raises
' _CellValue_ToAllRows with Wann.Before, where handlers may edit or cancel the request. It then
' writes the value into each row, raises the same event args again with Wann.After, and finally
' raises CellValuesGesetzt.
Imports System.ComponentModel
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Controls.Grid
Imports DorraLor.En
Imports DorraLor.Extensions
Imports DorraLor.Images
Namespace Controls.Grid.Helpers

Public Class CellValueToAllRowsHelper

    ''' <summary>
    ''' Feldnamen uses the passed list as given; Alle_Ausser builds the list from the view's own
    ''' field names instead.
    ''' </summary>
    Public Enum enMode
        Feldnamen
        Alle_Ausser
    End Enum

    Public Event CellValuesGesetzt As EventHandler(Of CellValuesGesetztEventArgs)
    Public FieldNames As IEnumerable(Of String)

    Public Class CellValuesGesetztEventArgs
        Public ReadOnly Property RowHandles As List(Of Integer)
        Public ReadOnly Property Value As Object

        Friend Sub New(RowHandles As List(Of Integer), Value As Object)
            Me.RowHandles = RowHandles
            Me.Value = Value
        End Sub
    End Class

    Private WithEvents View As DevExpress.XtraGrid.Views.Grid.GridView
    Public Sub New(View As DevExpress.XtraGrid.Views.Grid.GridView, Mode As enMode, FieldNames As IEnumerable(Of String))
        Me.View = View
        ' A Nothing list becomes empty, so in Feldnamen mode no column ever gets the menu.
        If FieldNames Is Nothing Then FieldNames = New String() {}
        Select Case Mode
            Case enMode.Feldnamen
                Me.FieldNames = FieldNames
            Case enMode.Alle_Ausser
                Dim lst = View.GetAllFieldNames
                ' In Alle_Ausser mode, "Id" and "SORT" are removed from the view's field names,
                ' and the list passed to the constructor is not used.
                lst.RemoveItems({"Id", "SORT"})
                Me.FieldNames = lst

        End Select
    End Sub


    Private Sub View_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles View.PopupMenuShowing
        If e.MenuType <> GridMenuType.Row Then Return
        Dim Column = e.HitInfo.Column
        If Column Is Nothing Then Return
        ' Field names are matched ignoring case, so "name" in FieldNames enables a column named
        ' "Name".
        If Not FieldNames.Contains(Column.FieldName, StringComparison.OrdinalIgnoreCase) Then Return
        If Column.ReadOnly Then Return
        ' The menu is offered only for a right click on a cell itself, not on headers or empty
        ' grid space in a row.
        If e.HitInfo.InRowCell = False Then Return

        Dim EH = New EventHandler(AddressOf EH_Click)

        Dim img = Bitmaps.nav_right_blue_16

        Dim menuItem1 As New DXSubMenuItem("Wert übertragen auf") With {.Image = Bitmaps.copy_16a}

        Dim mi = New DevExpress.Utils.Menu.DXMenuItem("nach oben ausfüllen", EH, Bitmaps.arrow_up_blue_16) With {.Tag = RowUmfang.All_AboveToStart}
        menuItem1.Items.Add(mi)
        mi = New DevExpress.Utils.Menu.DXMenuItem("nach unten ausfüllen", EH, Bitmaps.arrow_down_blue_16) With {.Tag = RowUmfang.All_BelowToEnd}
        menuItem1.Items.Add(mi)
        mi = New DevExpress.Utils.Menu.DXMenuItem("alle Zeilen", EH, img) With {.Tag = RowUmfang.All, .BeginGroup = True}
        menuItem1.Items.Add(mi)
        mi = New DevExpress.Utils.Menu.DXMenuItem("markierte Zeilen", EH, img) With {.Tag = RowUmfang.Selected}
        menuItem1.Items.Add(mi)
        mi = New DevExpress.Utils.Menu.DXMenuItem("sichtbare Zeilen", EH, img) With {.Tag = RowUmfang.Visible}
        menuItem1.Items.Add(mi)

        ' The "empty column" option is added only when the focused column's type is String or
        ' passes IsNumeric; every other type leaves AddAllEmpty False.
        If View.FocusedColumn Is Nothing = False Then
            Dim typ = View.FocusedColumn.ColumnType
            If typ IsNot Nothing Then
                Dim AddAllEmpty As Boolean = True
                Select Case True
                    Case typ Is GetType(String)
                    Case typ.IsNumeric
                    Case Else
                        AddAllEmpty = False
                End Select
                If AddAllEmpty Then
                    mi = New DevExpress.Utils.Menu.DXMenuItem("alle Zeilen, bei denen die Spalte leer ist", EH, img) With {.Tag = RowUmfang.All_Empty}
                    menuItem1.Items.Add(mi)
                End If
            End If
        End If

        ' Inserting at index 0 puts the submenu at the top of the grid's row menu.
        CType(e.Menu, DXSubMenuItem).Items.Insert(0, menuItem1)
    End Sub
    Private Sub EH_Click(sender As Object, e1 As EventArgs)
        ' BeginDataUpdate holds back grid refreshes while many cells are written, and
        ' EndDataUpdate runs after TrySub1 returns.
        View.BeginDataUpdate()
        TrySub1(View.GridControl, AddressOf EH_Click1, sender, True, Nothing)
        View.EndDataUpdate()
    End Sub
    Private Sub EH_Click1(sender As Object)
        Dim MenuItem = CType(sender, DXMenuItem)
        Dim Umfang = CType(MenuItem.Tag, RowUmfang)
        Dim e = New eCellValue_ToAllRows(Wann.Before) With {.ZielRows = View.GetRowHandles(Umfang),
                                                  .QuellRow = View.FocusedRowHandle}
        ' The source row is taken out of the targets so it is not overwritten with its own value.
        ' For example, with Selected, selected rows 2 and 5, and focus on 5, the target list is
        ' {2}.
        e.ZielRows.Remove(e.QuellRow)
        ' If only the source row was in scope, nothing is written and no event is raised.
        If e.ZielRows.Count = 0 Then
            Return
        End If

        e.Value = View.GetFocusedValue
        e.Column = View.FocusedColumn
        ' Before-phase handlers may replace ZielRows, Value or Column, or set Cancel to stop the
        ' whole transfer.
        RaiseEvent _CellValue_ToAllRows(Me, e)
        If e.Cancel Then
            Return
        End If
        For Each RowHandle In e.ZielRows
            ' Rows that implement IEditableObject are bracketed in BeginEdit/EndEdit around each
            ' single cell write.
            Dim EditableRow = TryCast(View.GetRow(RowHandle), System.ComponentModel.IEditableObject)
            If EditableRow IsNot Nothing Then EditableRow.BeginEdit()
            View.SetRowCellValue(RowHandle, e.Column, e.Value)
            If EditableRow IsNot Nothing Then EditableRow.EndEdit()
        Next
        ' The same args object is reused for the after phase, so Cancel is reset and Wann is
        ' switched.
        e.Cancel = False
        e.Wann = Wann.After
        RaiseEvent _CellValue_ToAllRows(Me, e)
        ' A copy of ZielRows is passed, so later changes to the event args' list do not reach
        ' CellValuesGesetzt subscribers.
        Dim eGesetzt = New CellValuesGesetztEventArgs(New List(Of Integer)(e.ZielRows), e.Value)
        RaiseEvent CellValuesGesetzt(Me, eGesetzt)
    End Sub
    ''' <summary>
    ''' Carries one transfer through both phases; Wann tells handlers whether the values are about
    ''' to be written or have already been written.
    ''' </summary>
    Public Class eCellValue_ToAllRows
        Inherits CancelEventArgs

        Public Wann As Wann
        Public ZielRows As List(Of Integer)
        Public QuellRow As Integer

        Public Value As Object
        Public Column As DevExpress.XtraGrid.Columns.GridColumn
        Friend Sub New(Wann As Wann)
            Me.Wann = Wann
        End Sub
    End Class
    Public Event _CellValue_ToAllRows(Sender As CellValueToAllRowsHelper, e As eCellValue_ToAllRows)
End Class
End Namespace
