' Tracks column layout changes in the dropdown grid of a GridLookUpEdit and adds the shared layout
' menu to that grid's column header menu. The editor is stored when the component is added. The
' grid view is taken only when the dropdown opens, so column events are tracked from the first
' popup onward. Any column change, move or resize sets IsLayoutChanged.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils.Menu
Imports DorraLor.AutoLayoutProvider
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.Dx.Components.TypesToUse


Namespace Dx.Components.Helpers
Public Class CUseComponentGridLookUpEdit
    Inherits DorraLor.AutoLayoutProvider.Helpers.cUseComponent
    Private WithEvents GridLookUpEdit As GridLookUpEdit
    Private WithEvents GridView As GridView

    Public Sub New()
        ' Tells the base class which type descriptor applies to this component.
        TypeToUse = New TypeToUseGridLookUpEdit
    End Sub

    Public Overrides Sub ComponentAdded()
        ' DirectCast throws InvalidCastException if the component is not a GridLookUpEdit.
        GridLookUpEdit = DirectCast(Me.Component, GridLookUpEdit)
    End Sub

    Private Sub GridLookUpEdit_Popup(sender As Object, e As EventArgs) Handles GridLookUpEdit.Popup
        Dim gl As GridLookUpEdit = DirectCast(Me.Component, GridLookUpEdit)
        ' Assigning the WithEvents field moves the GridView handlers to the view currently shown.
        ' Reopening with the same view leaves them as they are.
        GridView = gl.Properties.View
    End Sub

    Friend Sub AddMenue(e As PopupMenuShowingEventArgs)
        Dim Texts As cTexts = Global.DorraLor.AutoLayoutProvider.GlobalSettings.Texts

        ' The layout entries are inserted at the top of the menu (index 0), each wired to the base
        ' class click handlers.
        FktMenu.AddLayoutMenu(Me, e.Menu.Items, 0,
                      AddressOf DoClickSave, AddressOf DoClickDelete, AddressOf DoClickLoad, AddressOf DoClickInfo, Nothing)

    End Sub

    Private Sub GridView_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView.PopupMenuShowing
        ' Row, group and footer menus are left unchanged. Only the column header menu is extended.
        Select Case e.MenuType
            Case GridMenuType.Column
                AddMenue(e)
        End Select
    End Sub

    Private Sub GridView_ColumnChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView.ColumnChanged
        IsLayoutChanged = True
    End Sub

    Private Sub GridView_ColumnPositionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView.ColumnPositionChanged
        IsLayoutChanged = True
    End Sub

    Private Sub GridView_ColumnWidthChanged(ByVal sender As Object, ByVal e As ColumnEventArgs) Handles GridView.ColumnWidthChanged
        IsLayoutChanged = True
    End Sub

End Class
End Namespace
