' Wraps a DevExpress bar button around an ActionBase. The constructor stores the action. Each
' click runs inside TrySub, which receives the owning form. Inside it, the base click handling
' runs first, then GetParameters is asked for arguments, and finally the action's DoExecute is
' called with the button as owner.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Drawing
Imports DevExpress.XtraBars
Imports DorraLor.Actions

Namespace Dx.Components
	Public MustInherit Class ActionBarButtonItem
		Inherits BarButtonItem

		Public Sub New(Name As String, Caption As String, ButtonAction As ActionBase, Image As Image)
			MyBase.New()

			If Me.ImageOptions.Image Is Nothing Then
				Me.ImageOptions.Image = Image
			End If
			Me.ButtonAction = ButtonAction
			Me.Name = Name
			Me.Caption = Caption
			Me.Enabled = True

		End Sub

		Public Property ButtonAction As ActionBase

		''' <summary>
		''' Liefert die Action-Parameter, die an ButtonAction übergeben werden. 
		''' Wird sofort beim Aufruf von DoOnClick gerufen.
		''' </summary>
		Public Overridable Function GetParameters() As ActionParameters
			Return Nothing
		End Function

		Protected Overrides Sub OnClick(link As BarItemLink)

			' Manager?.Form passes Nothing instead of throwing when no BarManager owns the item.
			TrySub(Manager?.Form, Sub() DoOnClick(link), True, Nothing)

		End Sub

		Private Sub DoOnClick(link As BarItemLink)

			MyBase.OnClick(link)

			' Unless a subclass overrides GetParameters, this is Nothing and the action runs
			' without parameters.
			Dim Parameters As ActionParameters = GetParameters()

			ButtonAction.DoExecute(Me, Parameters)

		End Sub

	End Class
End Namespace
