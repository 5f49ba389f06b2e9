' Provides a bar button that expands or collapses all nodes of any IExpandCollapseAll component.
' The nested Action holds that component and picks the direction from IsExpandedAll each time it
' is executed.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Diagnostics.CodeAnalysis
Imports System.Drawing
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Controls
Imports DorraLor.Actions
Imports DorraLor.Interfaces

Namespace Dx.Components
	Public Class ActionBarButtonItemExpandCollapse
		Inherits ActionBarButtonItem

		Public Sub New(DataComponent As IExpandCollapseAll, Name As String, Image As Image)

			MyBase.New(Name, "Expand/Collapse", New ActionBarButtonItemExpandCollapse.Action(DataComponent), Image)

			' An image passed by the caller wins; only when it is Nothing is the ExpandCollapse
			' resource used.
			If Me.ImageOptions.Image Is Nothing Then
				Me.ImageOptions.Image = My.Resources.ExpandCollapse_12
			End If
			Me.Hint = "alle Nodes aud-/zuklappen (auf, wenn ein Node noch nicht geöffnet)"
			Me.Border = BorderStyles.Default
		End Sub


		Public Class Action
			Inherits ActionBase

			Private Property DataComponent As IExpandCollapseAll

			Public Sub New(DataComponent As IExpandCollapseAll)
				Me.DataComponent = DataComponent
			End Sub

			Protected Overrides Sub DoActionIntern(Owner As Object, Parameters As ActionParameters)
				TrySub(Nothing, AddressOf DoActionIntern0, True, Nothing)
			End Sub

			Private Sub DoActionIntern0()
				' Collapse happens only when everything is already expanded. A partly opened tree,
				' e.g. one closed node among ten, is fully expanded instead.
				If DataComponent.IsExpandedAll Then
					DataComponent.CollapseAll()
				Else
					DataComponent.ExpandAll()
				End If
			End Sub
		End Class
	End Class
End Namespace
