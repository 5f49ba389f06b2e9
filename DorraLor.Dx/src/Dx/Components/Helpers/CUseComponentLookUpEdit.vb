' Offers the layout menu for lookup editors on request. The constructor fixes TypeToUse to
' TypeToUseLookUpEdit and ComponentAdded wires nothing. Entries therefore appear only when
' AddMenue is called with a menu collection.
Option Strict On
Option Explicit On
Option Infer Off

Imports DevExpress.Utils.Menu
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.Dx.Components.TypesToUse

Namespace Dx.Components.Helpers
	Public Class CUseComponentLookUpEdit
		Inherits cUseComponent

		Public Sub New()
			MyBase.New()
			Me.TypeToUse = New TypeToUseLookUpEdit
		End Sub


		Public Sub AddMenue(MenuItems As DXMenuItemCollection)
			Dim Texts As DorraLor.AutoLayoutProvider.Helpers.cTexts = DorraLor.AutoLayoutProvider.GlobalSettings.Texts
			FktMenu.AddLayoutMenu(Me, MenuItems, 0, AddressOf DoClickSave, AddressOf DoClickDelete, AddressOf DoClickLoad, AddressOf DoClickInfo)
		End Sub

		Public Overrides Sub ComponentAdded()

		End Sub

	End Class
End Namespace
