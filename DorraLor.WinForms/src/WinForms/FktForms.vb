' Helpers that find MDI children and open forms by type, close a set of forms, centre a form, and
' walk a form's owner chain. CenterToOwner, CenterToScreen and CenterToSize all compute a
' rectangle and pass it to CenterToBounds.
Imports System.Runtime.CompilerServices

Namespace WinForms
	Public Class FktForms

		'Hole 1 MDI (lebensdauer < 1 Event)
		Public Shared Function Hole_MDI(Of T As Windows.Forms.Form)(FMDIContainer As Form) As T
			' TypeOf also accepts subclasses of T; the first match in MdiChildren order is
			' returned.
			For Each F As Form In FMDIContainer.MdiChildren
				If TypeOf F Is T Then
					Return DirectCast(F, T)
				End If
			Next
			Return Nothing
		End Function
		Public Shared Function Hole_MDI(T As Type, FMDIContainer As Form) As Windows.Forms.Form
			For Each F As Form In FMDIContainer.MdiChildren
				' Unlike the generic overload, this one needs the exact runtime type.
				If F.GetType Is T Then
					Return F
				End If
			Next
			Return Nothing
		End Function
		Public Shared Function Hole_MDI(F As Form, FMDIContainer As Form) As Windows.Forms.Form
			' Finds a child of F's exact runtime type, which may be F itself or another instance.
			Return Hole_MDI(F.GetType, FMDIContainer)
		End Function

		Public Shared Function Hole_MDIs(Of T As Form)(FMDIContainer As Form) As T()
			Dim Lst As New List(Of T)
			For Each F As Form In FMDIContainer.MdiChildren
				If TypeOf F Is T Then
					Lst.Add(DirectCast(F, T))
				End If
			Next
			Return Lst.ToArray
		End Function


		Public Shared Function Hole_Offene_Form(Of T As Form)() As T
			For Each F As Form In Application.OpenForms
				If TypeOf F Is T Then
					Return DirectCast(F, T)
				End If
			Next
			Return Nothing
		End Function
		Public Shared Function Hole_Offene_Forms(Of T As Form)() As T()
			Dim Lst As New List(Of T)
			For Each F As Form In Application.OpenForms
				If TypeOf F Is T Then
					Lst.Add(DirectCast(F, T))
				End If
			Next
			Return Lst.ToArray
		End Function
		Public Shared Sub CloseForms(Fs() As Form, Optional Dispose As Boolean = False)
			' Looping over a copy keeps the loop independent of the array that was passed in.
			Dim Arr As Form() = Fs.ToArray
			For Each S In Arr
				S.Close()
				If Dispose Then S.Dispose()
			Next
		End Sub


		'Zentriert die Form zum Owner, ohne Owner zum Bildschirm der Form
		Public Shared Sub CenterToOwner(F As Windows.Forms.Form)
			Dim Bnd As New Rectangle
			Dim FOwner = F.Owner
			' Without an owner, the screen that shows the form supplies the bounds.
			If FOwner IsNot Nothing Then
				Bnd = FOwner.Bounds
			Else
				Bnd = Screen.FromControl(F).Bounds
			End If
			CenterToBounds(F, Bnd)
		End Sub


		Public Shared Sub CenterToScreen(F As Windows.Forms.Form)
			Dim Bnd As Rectangle = Screen.FromControl(F).Bounds
			CenterToBounds(F, Bnd)
		End Sub

		Public Shared Sub CenterToBounds(F As Windows.Forms.Form, Bounds As Rectangle)
			' The / operator gives a Double, and CInt rounds halves to even. Example: bounds from
			' 0 to 1920 and a form 801 wide give (1920 - 801) / 2 = 559.5, which becomes 560.
			Dim X As Integer = CInt(Bounds.Left + (Bounds.Width - F.Width) / 2)
			Dim Y As Integer = CInt(Bounds.Top + (Bounds.Height - F.Height) / 2)
			F.SetDesktopLocation(X, Y)
		End Sub

		Public Shared Sub CenterToSize(F As Windows.Forms.Form, Size As Size)
			' The size is treated as a rectangle at the origin.
			Dim Bounds As New Rectangle(New Point(0, 0), Size)
			CenterToBounds(F, Bounds)
		End Sub

		''' <summary>
		''' Gets the most parent form.
		''' </summary>
		''' <param name="C">The child control.</param>
		''' <returns></returns>
		Public Shared Function GetOwnerFormMost(C As IWin32Window) As Windows.Forms.Form
			' A window that is not a Control gives Nothing. Otherwise the loop follows Owner until
			' it reaches Nothing and returns the last form found.
			Dim CurrentForm As System.Windows.Forms.Form = TryCast(C, System.Windows.Forms.Control)?.FindForm

			Dim PreviousC As System.Windows.Forms.Form = CurrentForm
			Do
				If CurrentForm Is Nothing Then
					Return PreviousC

				Else
					PreviousC = CurrentForm
					CurrentForm = CurrentForm.Owner
				End If
			Loop
		End Function


	End Class

End Namespace
