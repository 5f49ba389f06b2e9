' Hooks into a BarManager so that its toolbar context menu receives the layout menu with save,
' delete and info entries each time it is shown.
Option Strict On
Option Explicit On
Option Infer Off

Imports DevExpress.XtraBars
Imports DorraLor.AutoLayoutProvider.Helpers

Namespace Dx.Components.Helpers
	Public Class CUseComponentBarManger
		Inherits cUseComponent
		Public Sub New()
			MyBase.New()
		End Sub

		Public Overrides Sub ComponentAdded()


			Dim Abbruch As Boolean = True
			' The type test guards the cast: for a component that is not a BarManager no handler
			' is attached and no menu is ever added.
			If Abbruch = GetType(BarManager).IsAssignableFrom(Component.GetType) Then
				Dim BarMan As BarManager = DirectCast(Component, BarManager)
				AddHandler BarMan.ShowToolbarsContextMenu, AddressOf EhShowToolbarsContextMenu
			End If
		End Sub

		Private Sub EhShowToolbarsContextMenu(sender As Object, e As DevExpress.XtraBars.ShowToolbarsContextMenuEventArgs)
			AddMenue(e)
		End Sub

		Private Sub AddMenue(e As DevExpress.XtraBars.ShowToolbarsContextMenuEventArgs)
			' No load callback is passed here, unlike the dock, document and grid helpers.
			FktMenu.AddLayoutMenu(Me, e.ItemLinks, 0, AddressOf DoClickSave, AddressOf DoClickDelete, AddressOf DoClickInfo)
		End Sub
	End Class
End Namespace
