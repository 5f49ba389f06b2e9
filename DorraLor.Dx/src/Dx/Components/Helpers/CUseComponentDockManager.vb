' Adds the layout menu to a DockManager's popup menu and flags the layout as changed after a panel
' is resized or docked. ComponentAdded must run first: it stores the manager in the WithEvents
' field behind the sizing and docking handlers and attaches the popup handler.
Option Strict On
Option Explicit On
Option Infer Off

Imports DevExpress.XtraBars.Docking
Imports DorraLor.AutoLayoutProvider.Helpers


Namespace Dx.Components.Helpers
	Public Class CUseComponentDockManager
		Inherits cUseComponent

		Private WithEvents DockMan As DockManager


		Public Overrides Sub ComponentAdded()

			' Requires the component to be a DockManager; otherwise DirectCast throws
			' InvalidCastException.
			DockMan = DirectCast(Component, DockManager)

			AddMenue()

		End Sub


		Private Sub AddMenue()

			Dim DockMan As DockManager = DirectCast(Component, DockManager)


			AddHandler DockMan.PopupMenuShowing, AddressOf EH_PopupMenuShowing

		End Sub

		Private Sub EH_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs)

			Dim Texts As DorraLor.AutoLayoutProvider.Helpers.cTexts = DorraLor.AutoLayoutProvider.GlobalSettings.Texts
			FktMenu.AddLayoutMenu(Me, e.Menu.Items, 0, AddressOf DoClickSave, AddressOf DoClickDelete, AddressOf DoClickLoad, AddressOf DoClickInfo)


		End Sub

		Private Sub DockMan_EndSizing(sender As Object, e As EndSizingEventArgs) Handles DockMan.EndSizing
			IsLayoutChanged = True
		End Sub

		Private Sub DockMan_EndDocking(sender As Object, e As EndDockingEventArgs) Handles DockMan.EndDocking
			IsLayoutChanged = True
		End Sub


	End Class
End Namespace
