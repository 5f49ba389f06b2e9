' Provides a bar button that switches automatic row height on a grid view. The item builds a
' nested Action bound to the given component. Executing that action flips
' GridView.OptionsView.RowAutoHeight, or changes nothing when the component is not a GridView.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Actions

Namespace Dx.Components
	Public Class ActionBarButtonItemAutoRowHeight
		Inherits ActionBarButtonItem

		Public Sub New(DataComponent As Component, Name As String)
			MyBase.New(Name, "Auto-Zeilenhöhe", New ActionBarButtonItemAutoRowHeight.Action(DataComponent), My.Resources.Grid_Row_Height_16)
		End Sub

		Public Class Action
			Inherits ActionBase

			Private Property DataComponent As Component

			Public Sub New(DataComponent As Component)
				Me.DataComponent = DataComponent
			End Sub

			Protected Overrides Sub DoActionIntern(Owner As Object, Parameters As ActionParameters)
				TrySub(Nothing, AddressOf DoActionIntern0, True, Nothing)
			End Sub

			Private Sub DoActionIntern0()

				Dim Abbruch As Boolean = True
				' Check_GridView does the toggling itself. The comparison with True only decides
				' whether to leave early, and the method ends right after in either case.
				If Abbruch = Check_GridView() Then
					Exit Sub
				End If

			End Sub

			Private Function Check_GridView() As Boolean

				Dim GridView As GridView = TryCast(DataComponent, GridView)
				If GridView Is Nothing Then
					Return False
				End If

				' Each execution inverts the current setting, so two clicks restore the starting
				' state.
				GridView.OptionsView.RowAutoHeight = Not GridView.OptionsView.RowAutoHeight

				Return True
			End Function

		End Class
	End Class
End Namespace
