' Keeps the layout popup menu attached to whichever view a DocumentManager currently uses.
' ComponentAdded subscribes to ViewChanged and points the WithEvents View field at the current
' view. Each popup of that view then gets save, delete, load and info entries.
Option Strict On
Option Explicit On
Option Infer Off

Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraBars.Docking2010.Views
Imports DorraLor.AutoLayoutProvider.Helpers

Namespace Dx.Components.Helpers
	Public Class CUseComponentDocumentManager
		Inherits cUseComponent

		Private WithEvents View As BaseView
		Public Overrides Sub ComponentAdded()

			Dim DocMan As DocumentManager = DirectCast(Component, DocumentManager)
			AddHandler DocMan.ViewChanged, AddressOf EH_ViewChanged
			SetCurrentView()
		End Sub

		Private ReadOnly Property DocMan As DocumentManager
			Get
				Return DirectCast(Component, DocumentManager)
			End Get
		End Property

		Private Sub EH_ViewChanged(sender As Object, args As ViewEventArgs)
			SetCurrentView()
		End Sub

		Private Sub SetCurrentView()
			' Assigning a WithEvents field detaches its handlers from the previous view and
			' attaches them to the new one, so only the current view adds the menu.
			View = DocMan.View
		End Sub


		Private Sub View_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles View.PopupMenuShowing

			Dim Texts As DorraLor.AutoLayoutProvider.Helpers.cTexts = DorraLor.AutoLayoutProvider.GlobalSettings.Texts
			FktMenu.AddLayoutMenu(Me, e.Menu.Items, 0, AddressOf DoClickSave, AddressOf DoClickDelete, AddressOf DoClickLoad, AddressOf DoClickInfo)

		End Sub
	End Class
End Namespace
