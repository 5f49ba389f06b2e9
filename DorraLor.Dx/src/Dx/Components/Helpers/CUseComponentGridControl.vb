' Watches the GridView of a GridControl. ComponentAdded finds the view among the control's views
' and stores it in a WithEvents field. After that, column changes, column moves and width changes
' set IsLayoutChanged. The column header popup menu also receives the layout entries for save,
' delete, load and info.
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.AutoLayoutProvider.Helpers

Namespace Dx.Components.Helpers
	Public Class CUseComponentGridControl
		Inherits cUseComponent


		Private WithEvents GridView As GridView


		Public Overrides Sub ComponentAdded()
			Dim Abbruch As Boolean = True
			If Abbruch = GetType(DevExpress.XtraGrid.GridControl).IsAssignableFrom(Component.GetType) Then
				Dim GridControl As DevExpress.XtraGrid.GridControl = DirectCast(Component, DevExpress.XtraGrid.GridControl)
				' Each GridView found replaces the previous one in the WithEvents field, which
				' unhooks the earlier view. With several grid views, only the last one in Views is
				' watched. A control without any GridView leaves the field Nothing, and nothing is
				' hooked.
				For Each View As DevExpress.XtraGrid.Views.Base.BaseView In GridControl.Views
					Dim Abbruch2 As Boolean = True
					If Abbruch2 = GetType(GridView).IsAssignableFrom(View.GetType) Then
						GridView = DirectCast(View, GridView)
					End If
				Next
			End If
		End Sub

		Private Sub AddMenue(e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs)

			Dim Texts As DorraLor.AutoLayoutProvider.Helpers.cTexts = DorraLor.AutoLayoutProvider.GlobalSettings.Texts
			FktMenu.AddLayoutMenu(Me, e.Menu.Items, 0, AddressOf DoClickSave, AddressOf DoClickDelete, AddressOf DoClickLoad, AddressOf DoClickInfo)
		End Sub

		Private Sub GridView_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView.PopupMenuShowing

			' Only the column header menu receives the layout entries; every other menu type stays
			' unchanged.
			Select Case e.MenuType
				Case GridMenuType.Column
					AddMenue(e)
			End Select
		End Sub


		Private Sub GridView_ColumnChanged(sender As Object, e As EventArgs) Handles GridView.ColumnChanged
			IsLayoutChanged = True
		End Sub

		Private Sub GridView_ColumnPositionChanged(sender As Object, e As EventArgs) Handles GridView.ColumnPositionChanged
			IsLayoutChanged = True
		End Sub


		Private Sub GridView_ColumnWidthChanged(sender As Object, e As ColumnEventArgs) Handles GridView.ColumnWidthChanged
			IsLayoutChanged = True
		End Sub


	End Class
End Namespace
