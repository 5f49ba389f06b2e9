' Static helpers for WinForms control trees: switching Enabled or Visible on many controls at
' once, lookup by name, setting focus, collecting controls by type, walking parent chains, and
' finding the focused form and its innermost active control. The public Hole_Alle_Controls turns
' null filters into empty collections and hands one shared result list to the private recursive
' overload. That overload offers every control it visits to Add_C, which applies the type filter
' and drops duplicates. The parameterless GetMostActiveControl starts from the form that
' GetFocusedForm picks.
Imports DorraLor.Extensions
Imports System.Runtime.CompilerServices
Imports DorraLor.En

Namespace WinForms
	Public Class FktControls

		''' <summary>
		''' Null entries in the array are skipped, so callers can pass controls that may not exist.
		''' Visiblen below follows the same rule.
		''' </summary>
		Public Shared Sub Enablen(Enable As Boolean, ParamArray Controls() As Control)
			For Each S In Controls
				If S IsNot Nothing Then
					S.Enabled = Enable
				End If
			Next
		End Sub
		Public Shared Sub Visiblen(Visible As Boolean, ParamArray Controls() As Control)
			For Each S In Controls
				If S IsNot Nothing Then
					S.Visible = Visible
				End If
			Next
		End Sub

		Public Shared Function Hole_Control_Mit_Name(Container As Control, Name As String, Optional searchAllChildren As Boolean = False) As Control
			Dim L = Container.Controls.Find(Name, searchAllChildren)
			' A name that matches no control, or several, gives Nothing; only a unique match is
			' returned.
			If L.Length = 1 Then
				Return L(0)
			End If
			Return Nothing
		End Function


		''' <summary>
		''' Focus is only tried on controls that are both visible and enabled. True means Focus was
		''' called, not that the control now holds focus. Any exception is swallowed and gives
		''' False.
		''' </summary>
		Public Shared Function Focus_Setzen(C As Control) As Boolean

			Try
				If C.Visible Then
					If C.Enabled Then
						C.Focus()
						Return True
					End If
				End If
			Catch ex As Exception

			End Try

			Return False
		End Function
		Public Shared Sub Focus_Setzen2(Control As Control)
			Try
				' The control and all its ancestors are collected, then reversed so focus is set
				' from the outermost container inward and ends on the control itself.
				Dim Lst As New List(Of Control)
				Dim NewContainer As Control = Control
				While NewContainer IsNot Nothing
					Lst.Add(NewContainer)
					NewContainer = NewContainer.Parent
				End While

				Lst.Reverse()
				For Each S In Lst
					NewContainer = S
					NewContainer.Focus()
				Next
			Catch ex As Exception

			End Try
		End Sub

		Public Shared Function Hole_Alle_Controls(Container As Control, NurTypen() As Type, RekursivFuerControls As Boolean, InclContainer As Boolean, AuchAbgeleiteteTypen As Boolean, SubControlsNichtChecken As IEnumerable(Of Control), SubControlsNichtCheckenFuerTypen As IEnumerable(Of Type)) As List(Of Control)
			' Null filters become empty collections so that the recursive walk and Add_C can use
			' them without null checks; an empty NurTypen lets every control through.
			If SubControlsNichtChecken Is Nothing Then
				SubControlsNichtChecken = New Control() {}
			End If
			If SubControlsNichtCheckenFuerTypen Is Nothing Then
				SubControlsNichtCheckenFuerTypen = New Type() {}
			End If
			If NurTypen Is Nothing Then
				NurTypen = New Type() {}
			End If
			Dim Lst As New List(Of Control)
			Hole_Alle_Controls(Lst, Container, NurTypen, RekursivFuerControls, InclContainer, AuchAbgeleiteteTypen, SubControlsNichtChecken, SubControlsNichtCheckenFuerTypen)
			Return Lst
		End Function

		Private Shared Sub Hole_Alle_Controls(ResLst As List(Of Control), Container As Control, NurTypen() As Type, RekursivFuerControls As Boolean, InclContainer As Boolean, AuchAbgeleiteteTypen As Boolean, SubControlsNichtChecken As IEnumerable(Of Control), SubControlsNichtCheckenFuerTypen As IEnumerable(Of Type))
			' InclContainer only applies at the top level; recursive calls pass False because each
			' child was already offered to Add_C in its parent's loop.
			If InclContainer Then
				Add_C(ResLst, Container, NurTypen, AuchAbgeleiteteTypen)
			End If
			For Each S As Control In Container.Controls
				' A control listed in SubControlsNichtChecken is neither added nor searched. A
				' control whose exact type is in SubControlsNichtCheckenFuerTypen is still added,
				' but its children are skipped; derived types are not excluded.
				If Not SubControlsNichtChecken.Contains(S) Then
					Add_C(ResLst, S, NurTypen, AuchAbgeleiteteTypen)
					If RekursivFuerControls Then
						Dim ControlType = S.GetType
						If Not SubControlsNichtCheckenFuerTypen.Contains(ControlType) Then
							Hole_Alle_Controls(ResLst, S, NurTypen, True, False, AuchAbgeleiteteTypen, SubControlsNichtChecken, SubControlsNichtCheckenFuerTypen)
						End If
					End If
				End If
			Next
		End Sub

		Private Shared Sub Add_C(Lst As List(Of Control), C As Control, NurTypen() As Type, AuchAbgeleiteteTypen As Boolean)
			Dim Eintragen As Boolean = True
			' With AuchAbgeleiteteTypen a control matches if any listed type is assignable from
			' its type, so listing TextBoxBase accepts a TextBox. Otherwise only exact types
			' match. Lst.Contains keeps each control once.
			If NurTypen.Length > 0 Then
				Dim ControlType = C.GetType
				If AuchAbgeleiteteTypen Then
					For Each S In NurTypen
						Eintragen = False
						If S.IsAssignableFrom(ControlType) Then
							Eintragen = True
							Exit For
						End If
					Next
				Else
					Eintragen = NurTypen.Contains(ControlType)
				End If
			End If
			If Eintragen Then
				If Not Lst.Contains(C) Then
					Lst.Add(C)
				End If
			End If
		End Sub

		Public Shared Sub Bindings_ReadValue(ParamArray Cs() As Control)
			For Each C In Cs
				' ReadValue reloads each bound property from its data source, for every binding of
				' every control passed.
				For Each B As Binding In C.DataBindings
					B.ReadValue()
				Next
			Next
		End Sub

		Public Shared Function ControlIsInParent(Control As Control, Parent As Control) As Boolean
			' The walk starts at Control itself, so a control counts as inside itself; a Parent of
			' Nothing never matches and gives False.
			While Control IsNot Nothing
				If Control Is Parent Then
					Return True
				End If
				Control = Control.Parent
			End While
			Return False
		End Function

		Public Shared Function FindParentOfType(Of T As Control)(C As Control) As T
			' The non-public ParentInternal property is read through reflection when it exists,
			' with Parent as the fallback. The walk starts at C, so C is returned if it already is
			' a T; Nothing if no ancestor is.
			Dim P = GetType(Control).GetProperty("ParentInternal", System.Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
			Dim Tmp As Control = C
			While Tmp IsNot Nothing AndAlso Not TypeOf Tmp Is T
				Tmp = If(P Is Nothing, Tmp.Parent, CType(P.GetValue(Tmp), Control))
			End While
			Return DirectCast(Tmp, T)
		End Function

		Public Shared Function GetFocusedForm() As Windows.Forms.Form
			For Each S As Form In Application.OpenForms
				' Forms owned by another thread are skipped. The first modal form wins, otherwise
				' the first one holding the focus (itself or a child) in OpenForms order.
				If Not S.InvokeRequired Then
					If S.Modal Then
						Return S
					ElseIf S.ContainsFocus Then
						Return S
					End If
				End If
			Next
			Return Nothing
		End Function

		Public Shared Function GetMostActiveControl() As Control
			' Starts from the form GetFocusedForm returns; Nothing when no form qualifies.
			Return FktControls.GetMostActiveControl(GetFocusedForm)
		End Function
		''' <summary>
		''' Follows ActiveControl down through nested ContainerControls and returns the deepest one.
		''' For example, a form whose active control is a UserControl, which in turn has an active
		''' TextBox, yields the TextBox. A container with no ActiveControl gives Nothing, not the
		''' container.
		''' </summary>
		Public Shared Function GetMostActiveControl(Container As ContainerControl) As Control
			If Container Is Nothing Then
				Return Nothing
			Else
				Dim Result As Control = Container
				If Container.ActiveControl IsNot Nothing Then
					Result = Container.ActiveControl
					Dim R2 As Control = GetMostActiveControl(TryCast(Container.ActiveControl, ContainerControl))
					If R2 IsNot Nothing Then
						Result = R2
					End If
					Return Result
				End If
			End If
			Return Nothing
		End Function

	End Class

End Namespace
