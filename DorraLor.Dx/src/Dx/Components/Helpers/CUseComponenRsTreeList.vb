' Tracks column layout changes in a TreeList and adds the shared layout Save, Delete, Load and
' Info entries to its column header menu. ComponentAdded stores the component in a WithEvents
' field, and that assignment wires the handlers below. Any column change, move or resize sets
' IsLayoutChanged.
Imports DorraLor.AutoLayoutProvider
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Menu
Imports DevExpress.Utils.Menu

Namespace Dx.Components.Helpers
Public Class CUseComponenRsTreeList
    Inherits DorraLor.AutoLayoutProvider.Helpers.cUseComponent
    Private WithEvents TreeList As TreeList
    Public Overrides Sub ComponentAdded()
        Dim OK As Boolean = True
        ' Since OK is True, this runs only when the component is a TreeList. For any other
        ' component the field stays Nothing, so no menu entries are added and no changes are
        ' tracked.
        If OK = GetType(TreeList).IsAssignableFrom(Me.Component.GetType) Then
            TreeList = DirectCast(Me.Component, TreeList)
        End If
    End Sub

    Private Sub AddMenue(e As PopupMenuShowingEventArgs)
        Dim Texts As cTexts = Global.DorraLor.AutoLayoutProvider.GlobalSettings.Texts

        ' The layout entries are inserted at index 0, so they appear at the top of the menu.
        FktMenu.AddLayoutMenu(Me, e.Menu.Items, 0,
                      AddressOf DoClickSave, AddressOf DoClickDelete, AddressOf DoClickLoad, AddressOf DoClickInfo, Nothing)

    End Sub

    Private Sub TreeList_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles TreeList.PopupMenuShowing
        ' Only the column header menu gets the layout entries. Node and other menus are left
        ' unchanged.
        Select Case e.Menu.MenuType
            Case TreeListMenuType.Column
                AddMenue(e)
        End Select
    End Sub


    Private Sub TreeList_ColumnChanged(sender As Object, e As ColumnChangedEventArgs) Handles TreeList.ColumnChanged
        IsLayoutChanged = True
    End Sub

    ''' <summary>
    ''' tritt beim Anhalten des Columnverschiebens ein
    ''' </summary>
    Private Sub TreeList_ColumnPositionChanged(sender As Object, e As EventArgs) Handles TreeList.ColumnPositionChanged
        IsLayoutChanged = True
    End Sub

    Private Sub TreeList_ColumnWidthChanged(sender As Object, e As ColumnChangedEventArgs) Handles TreeList.ColumnWidthChanged
        IsLayoutChanged = True
    End Sub


End Class
End Namespace
