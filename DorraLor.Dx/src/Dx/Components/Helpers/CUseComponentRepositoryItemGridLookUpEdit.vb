' Tracks column layout changes in the dropdown grid of a repository GridLookUpEdit item, which can
' back several in-place editors. Only the repository item is known when the component is added. On
' each popup, the opening editor and its grid view are taken from the event sender. The layout
' menu and change tracking then follow that view until another editor opens.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils.Menu
Imports DorraLor.AutoLayoutProvider
Imports DorraLor.AutoLayoutProvider.Helpers

Namespace Dx.Components.Helpers
Public Class CUseComponentRepositoryItemGridLookUpEdit
    Inherits DorraLor.AutoLayoutProvider.Helpers.cUseComponent

    Private WithEvents RepositoryItemGridLookUpEdit As RepositoryItemGridLookUpEdit = Nothing
    Private WithEvents GridView As GridView = Nothing
    ''' <summary>
    ''' Holds the editor that opened most recently. It stays Nothing until the first popup.
    ''' </summary>
    Friend ActiveEditor As GridLookUpEdit = Nothing

    Public Overrides Sub ComponentAdded()
        RepositoryItemGridLookUpEdit = DirectCast(Me.Component, RepositoryItemGridLookUpEdit)
    End Sub

    Private Sub RepositoryItemGridLookUpEdit_Popup(sender As Object, e As EventArgs) Handles RepositoryItemGridLookUpEdit.Popup
        ' The sender is the editor instance being opened, not the repository item, so this follows
        ' whichever cell editor opened the dropdown.
        ActiveEditor = DirectCast(sender, GridLookUpEdit)
        Dim Props As RepositoryItemGridLookUpEdit = ActiveEditor.Properties
        ' Reassigning the WithEvents field detaches the handlers from the previous view and
        ' attaches them to this editor's view.
        GridView = Props.View

    End Sub

    Private Sub AddMenue(e As PopupMenuShowingEventArgs)
        Dim Texts As cTexts = Global.DorraLor.AutoLayoutProvider.GlobalSettings.Texts

        ' The layout entries are inserted at index 0 of the column header menu.
        FktMenu.AddLayoutMenu(Me, e.Menu.Items, 0,
                      AddressOf DoClickSave, AddressOf DoClickDelete, AddressOf DoClickLoad, AddressOf DoClickInfo, Nothing)

    End Sub

    Private Sub GridView_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView.PopupMenuShowing
        ' Only the column header menu receives the layout entries.
        Select Case e.MenuType
            Case DevExpress.XtraGrid.Views.Grid.GridMenuType.Column
                AddMenue(e)
        End Select
    End Sub


    Private Sub GridView_ColumnChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView.ColumnChanged
        IsLayoutChanged = True
    End Sub

    Private Sub GridView_ColumnPositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView.ColumnPositionChanged
        IsLayoutChanged = True
    End Sub

    Private Sub GridView_ColumnWidthChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.ColumnEventArgs) Handles GridView.ColumnWidthChanged
        IsLayoutChanged = True
    End Sub


End Class
End Namespace
