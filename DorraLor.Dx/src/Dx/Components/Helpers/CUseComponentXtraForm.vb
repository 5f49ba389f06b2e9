' Connects a form to the layout provider. For fBaseDx forms it adds a "Tools" title bar button
' that opens the layout menu, and for modal forms the menu also offers centering and sizing. Size
' changes in the normal window state set IsLayoutChanged. When the form is first shown the flag is
' cleared, so resizing during startup is not counted as a user change.
Imports System.ComponentModel
Imports DorraLor.AutoLayoutProvider
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.Dx.Forms.Helpers
Imports DevExpress.XtraEditors

Namespace Dx.Components.Helpers
Public Class CUseComponentXtraForm
	Inherits cUseComponentForm
	Private WithEvents Form As System.Windows.Forms.Form
	Public Overrides Sub ComponentAdded()
		' This returns at once unless the component is an fBaseDx, so other forms get no title bar
		' button.
		Call AddTitleBarButton_LoadSave_DX()

		Me.Form = DirectCast(Me.Component, System.Windows.Forms.Form)

		' EhFirstVisible runs once the form is first shown and resets the change flag set by
		' startup resizing.
		Dim FirstHelper As New DorraLor.WinForms.Helpers.ControlFirstShownHelper(Form, AddressOf Me.EhFirstVisible)
	End Sub


	''' <summary>
	''' liefert das this.Component als DevExpress.XtraEditors.XtraForm (es muss natürlich stimmen)
	''' </summary>
	''' <remarks>wichtig, um keine Redundanz in fXtraBase.vb einzugehen, wo die Member-Variabllen von UsesComponentXtraForm identischmit denen in FktXtraForm benamst sind</remarks>
	Public ReadOnly Property XtraForm() As DevExpress.XtraEditors.XtraForm
		Get
			' DirectCast throws if the component is not an XtraForm. FormBaseDx uses TryCast and
			' returns Nothing instead.
			Return DirectCast(Me.Component, DevExpress.XtraEditors.XtraForm)
		End Get
	End Property

	''' <summary>
	''' liefert das this.Component als Forms.fBaseDx
	''' </summary>
	''' <remarks>wichtig, um keine Redundanz in fXtraBase.vb einzugehen, wo die Member-Variabllen von UsesComponentXtraForm identischmit denen in FktXtraForm benamst sind</remarks>
	Public ReadOnly Property FormBaseDx() As DorraLor.Dx.Forms.fBaseDx
		Get
			Return TryCast(Me.Component, DorraLor.Dx.Forms.fBaseDx)
		End Get
	End Property

	Public Sub AddTitleBarButton_LoadSave_DX()
		Dim BaseForm As DorraLor.Dx.Forms.fBaseDx = FormBaseDx
		If BaseForm Is Nothing Then Return

		Dim NewItem As New CToolButtonInDXForm
		' The "Tools" tag passed here is the value EH_CustomButtonClick checks before it opens the
		' menu.
		NewItem.Init(BaseForm, DorraLor.Images.Bitmaps.CustomFormButton_16, "Tools", Me, AddressOf EH_CustomButtonClick)
	End Sub

	Private Sub EH_CustomButtonClick(ByVal Sender As DorraLor.Dx.Forms.fBaseDx, e As eCustomButtonClick)
		If e.CustomButton.Tag = "Tools" Then
			Call Me.ShowMenue()
		End If
	End Sub

	Public Sub ShowMenue()
		Dim Menue As New DorraLor.Dx.Helpers.DXPopupMenuHelper
		Dim Texts As cTexts = Global.DorraLor.AutoLayoutProvider.GlobalSettings.Texts

		' The layout entries go first (index 0). For modal forms, the extra items are passed
		' indices 1, 2 and 3.
		FktMenu.AddLayoutMenu(Me, Menue.DXPopupMenu.Items, 0,
													AddressOf DoClickSave, AddressOf DoClickDelete, AddressOf DoClickLoad, AddressOf DoClickInfo, Nothing)

		If XtraForm.Modal Then
			Call Extensions.ExtensionDXMenuItemCollection.AddMenuItem(Menue.DXPopupMenu.Items, "Zentrieren im Parent", 1, My.Resources.layout_center_16, AddressOf EH_ClickCenterToParent, True, Nothing)
			Call Extensions.ExtensionDXMenuItemCollection.AddMenuItem(Menue.DXPopupMenu.Items, "Zentrieren im Screen", 2, DorraLor.Images.Bitmaps.Monitor_16, AddressOf EH_ClickCenterToScreen, False, Nothing)
			Call Extensions.ExtensionDXMenuItemCollection.AddMenuItem(Menue.DXPopupMenu.Items, "Größe", 3, DorraLor.Images.Bitmaps.Size_16, AddressOf EH_ClickSize, True, Nothing)
		End If
		Call Menue.Show(XtraForm)
	End Sub

	Private Sub EH_ClickCenterToParent(ByVal Sender As Object, e As EventArgs)
		Call DorraLor.WinForms.FktForms.CenterToOwner(Me.XtraForm)
	End Sub
	Private Sub EH_ClickCenterToScreen(ByVal Sender As Object, e As EventArgs)
		Call DorraLor.WinForms.FktForms.CenterToScreen(Me.XtraForm)
	End Sub

	Private Sub EH_ClickSize(ByVal Sender As Object, e As EventArgs)
		' The dialog starts with the current size in whole numbers, and the form is resized only
		' when the dialog reports Uebernommen. Using disposes the dialog afterwards.
		Using Dlg As New DorraLor.Dx.Forms.EditSizeForm
		Dlg.Arg.Size = XtraForm.Size
		Dlg.Arg.IsFloatValue = False
		Call Dlg.ShowDialog(XtraForm)
		If Dlg.Uebernommen = True Then
			XtraForm.Size = Dlg.Arg.Size
		End If
		End Using
	End Sub

	Private Sub Form_ClientSizeChanged(sender As Object, e As EventArgs) Handles Form.ClientSizeChanged
		' Changes while minimized or maximized are ignored, so only a resize in the normal state
		' marks the layout as changed. SizeChanged below applies the same rule.
		If Me.Form.WindowState <> System.Windows.Forms.FormWindowState.Normal Then Return
		Me.IsLayoutChanged = True
	End Sub

	Private Sub Form_SizeChanged(sender As Object, e As EventArgs) Handles Form.SizeChanged
		If Me.Form.WindowState <> System.Windows.Forms.FormWindowState.Normal Then Return
		Me.IsLayoutChanged = True
	End Sub

	Private Sub EhFirstVisible(ByVal sender As Object, e As EventArgs)
		Me.IsLayoutChanged = False
	End Sub
End Class
End Namespace
