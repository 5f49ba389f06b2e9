' Extension helpers for DevExpress grids: centering header captions, picking a column's display
' name, selecting rows by handle or by cell value, opening a column menu at the focused cell, and
' toggling embedded navigator buttons. Selection by value calls Find_RowHandles once per value and
' passes the collected handles to SelectRows. The column menu converts a screen point to client
' coordinates and raises the grid's menu-showing event before showing itself.
Imports System.Runtime.CompilerServices
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Namespace Extensions
Public Module ExtensionsGrid

    <Runtime.CompilerServices.Extension()>
    Public Sub CenterColumnCaptions(ByVal Value As DevExpress.XtraGrid.Views.Grid.GridView)
        For Each gc As DevExpress.XtraGrid.Columns.GridColumn In Value.Columns
            With gc.AppearanceHeader
                .TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                ' Without UseTextOptions the header keeps its default text options and the
                ' alignment has no effect.
                .Options.UseTextOptions = True
            End With
        Next
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Sub CenterBandCaptions(ByVal Value As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView)
        For Each Band As DevExpress.XtraGrid.Views.BandedGrid.GridBand In Value.Bands
            With Band.AppearanceHeader
                .TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                .Options.UseTextOptions = True
            End With
        Next
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Function CaptionReal(ByVal Value As DevExpress.XtraGrid.Columns.GridColumn) As String
        Dim res As String = Value.Caption
        ' In Visual Basic a Nothing string compares equal to String.Empty, so a missing caption
        ' also falls through. For example, Caption "" and FieldName "Preis" give "Preis", and Name
        ' is used only when both are empty.
        If res = String.Empty Then
            res = Value.FieldName
        End If
        If res = String.Empty Then
            res = Value.Name
        End If
        Return res
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Sub SelectRows(ByVal View As DevExpress.XtraGrid.Views.Grid.GridView, ByVal RowHandles As Integer())
        With View
            .BeginUpdate()
            ' The old selection is cleared first, so afterwards exactly the given handles are
            ' selected.
            .ClearSelection()
            For Each rowHandle As Integer In RowHandles
                .SelectRow(rowHandle)
            Next
            .EndUpdate()
        End With
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Sub SelectRowsMitValues(ByVal View As DevExpress.XtraGrid.Views.Grid.GridView, ByVal ColumnName As String, ByVal Values As Object())
        Dim RowHandles As New List(Of Integer)
        ' Handles are concatenated per value, so a value listed twice yields its handles twice,
        ' and a value that matches nothing adds none.
        For Each ValueToFind In Values
            Dim FoundRowHandles As Integer() = Find_RowHandles(View, ColumnName, ValueToFind)
            RowHandles.AddRange(FoundRowHandles)
        Next
        SelectRows(View, RowHandles.ToArray)
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Function Find_RowHandles(ByVal View As DevExpress.XtraGrid.Views.Grid.GridView, ByVal ColumnName As String, ByVal Value As Object, Optional ByVal AbRowIndex As Integer = 0, Optional ByVal NurErsteRow As Boolean = False) As Integer()
        Dim res As New List(Of Integer)
        With View
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = .Columns(ColumnName)
            If Column IsNot Nothing Then
                ' The indices 0 through DataRowCount - 1 are used directly as row handles,
                ' starting at AbRowIndex. An unknown column name yields an empty array.
                For RowIndex As Integer = AbRowIndex To .DataRowCount - 1
                    Dim obj As Object = .GetRowCellValue(RowIndex, Column)
                    ' Object.Equals needs equal types as well as equal values: a cell holding
                    ' Integer 5 does not match a search value of Long 5, and Nothing matches only
                    ' Nothing.
                    If Object.Equals(obj, Value) Then
                        res.Add(RowIndex)
                        If NurErsteRow Then
                            Exit For
                        End If
                    End If
                Next
            End If
        End With
        Return res.ToArray
    End Function


    <Runtime.CompilerServices.Extension()>
    Public Sub Show_ColumnMenu_Pscr(ByVal GridView As DevExpress.XtraGrid.Views.Grid.GridView, ByVal Pscreen As System.Drawing.Point)
        Dim Pclient As System.Drawing.Point = GridView.GridControl.PointToClient(Pscreen)
        Show_ColumnMenu_Pcl(GridView, Pclient)
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Sub Show_ColumnMenu_Pcl(ByVal GridView As DevExpress.XtraGrid.Views.Grid.GridView, ByVal Pclient As System.Drawing.Point)
        Dim ColumnMenu As New DevExpress.XtraGrid.Menu.GridViewColumnMenu(GridView)
        With ColumnMenu
            .Init(GridView.FocusedColumn)
        End With
        Dim r As Rectangle = GetCellRect(GridView, GridView.FocusedRowHandle, GridView.FocusedColumn)
        ' Hit info is computed at the bottom-left point of the focused cell, so it describes that
        ' cell rather than the mouse position.
        Dim p As Point = r.GetPosition(En.ContentAlignment.BottomLeft)
        Dim hi As GridHitInfo = GridView.CalcHitInfo(p)
        Dim args As New Views.Grid.PopupMenuShowingEventArgs(ColumnMenu, hi)
        Dim bindFlags As System.Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        ' RaisePopupMenuShowing is not public, so it is invoked by reflection; the grid's
        ' PopupMenuShowing handlers can then adjust the menu before it appears at Pclient.
        Dim gridMethod As System.Reflection.MethodInfo = GetType(DevExpress.XtraGrid.Views.Grid.GridView).GetMethod("RaisePopupMenuShowing", bindFlags)
        gridMethod.Invoke(GridView, New Object() {args})
        ColumnMenu.Show(Pclient)
    End Sub

    Public Function GetCellRect(ByVal view As GridView, ByVal rowHandle As Integer, ByVal column As DevExpress.XtraGrid.Columns.GridColumn) As Rectangle
        If column IsNot Nothing Then
            Dim viewInfo As GridViewInfo = CType(view.GetViewInfo(), GridViewInfo)
            Dim cellInfo As GridCellInfo = viewInfo.GetGridCellInfo(rowHandle, view.Columns(column.AbsoluteIndex))
            If cellInfo IsNot Nothing Then
                Return cellInfo.Bounds
            End If
        End If
        ' With no column, or no cell info for the cell, Nothing converts to Rectangle.Empty.
        Return Nothing
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Sub HideNavButtons(ByVal Value As DevExpress.XtraGrid.GridControl)
        ' An empty list means every button, so all buttons are hidden first and then only First
        ' and Last are made visible again.
        ExtensionsGrid.ShowHideButtons(Value.EmbeddedNavigator.Buttons, Nothing, False)
        Dim ButtonsToRemove As DevExpress.XtraEditors.NavigatorButtonType() = {DevExpress.XtraEditors.NavigatorButtonType.Last, DevExpress.XtraEditors.NavigatorButtonType.First}
        ExtensionsGrid.ShowHideButtons(Value.EmbeddedNavigator.Buttons, ButtonsToRemove, True)
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub ShowHideButtons(ByVal Value As DevExpress.XtraEditors.ControlNavigatorButtons, ByVal ButtonsToRemove As IEnumerable(Of DevExpress.XtraEditors.NavigatorButtonType), ByVal Show As Boolean)
        If ButtonsToRemove Is Nothing Then
            ButtonsToRemove = New DevExpress.XtraEditors.NavigatorButtonType() {}
        End If
        Dim SetAll As Boolean = ButtonsToRemove.Count = 0
        Dim type As Type = GetType(NavigatorButton)
        ' Only properties whose declared type is exactly NavigatorButton are taken as buttons.
        Dim properties As IEnumerable(Of System.Reflection.PropertyInfo) = GetType(ControlNavigatorButtons).GetProperties.Where(Function(x) x.PropertyType Is type)
        Dim allButtons As New List(Of NavigatorButton)
        For Each pinfo As System.Reflection.PropertyInfo In properties
            Dim Button As NavigatorButton = CType(pinfo.GetValue(Value), NavigatorButton)
            ' With a Nothing or empty list, SetAll is True and every found button changes.
            ' Otherwise only listed types change: {Last, First} with Show True makes just those
            ' two visible and leaves the rest as they were.
            If SetAll OrElse ButtonsToRemove.Contains(Button.ButtonType) Then
                allButtons.Add(Button)
            End If
        Next
        For Each Btn As NavigatorButton In allButtons
            Btn.Visible = Show
        Next
    End Sub

End Module
End Namespace
