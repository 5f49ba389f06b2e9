' Menu counterpart of ActionBarButtonItem: a DevExpress check menu item that carries an
' ActionBase. On a click, inside TrySub, it gets arguments from the overridable GetParameters and
' runs the action's DoExecute with itself as owner.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Drawing
Imports DevExpress.Utils.Menu
Imports DorraLor.Actions

Namespace Dx.Components
	Public MustInherit Class ActionDXMenuItem
		Inherits DXMenuCheckItem

		''' <param name="MenuAction">Aktion, die ausgeführt werden soll.</param>
		Public Sub New(MenuAction As ActionBase, Caption As String, Image As Image, Optional BeginGroup As Boolean = False, Optional Enabled As Boolean = True)
			MyBase.New(Caption)

			Me.ImageOptions.Image = Image
			Me.MenuAction = MenuAction
			Me.BeginGroup = BeginGroup
			Name = Name
			Me.Enabled = Enabled
			Me.MenuAction = MenuAction
		End Sub

		Public Property Name As String

		Public Property MenuAction As ActionBase

		''' <summary>
		''' Liefert die Action-Parameter, die an MenuAction übergeben werden. 
		''' Wird sofort beim Aufruf von DoOnClick gerufen.
		''' </summary>
		Public Overridable Function GetParameters() As ActionParameters
			Return Nothing
		End Function

		''' <summary>
		''' Unlike the bar button, the base OnClick is not called here, so a click only runs the
		''' action.
		''' </summary>
		Protected Overrides Sub OnClick()

			TrySub(Nothing, Sub()
									DoOnClick()
								End Sub, True, Nothing)

		End Sub

		Private Sub DoOnClick()

			Dim Parameters As ActionParameters = GetParameters()

			MenuAction.DoExecute(Me, Parameters)

		End Sub

	End Class
End Namespace
