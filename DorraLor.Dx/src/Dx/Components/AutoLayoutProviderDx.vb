' Registers ten DevExpress type handlers with the shared AutoLayoutProvider settings and otherwise
' keeps the base provider's behaviour. The registered types are grid, dock manager, layout
' control, document manager, form, tree list, bar manager, both grid lookup variants and ribbon.
' Registration happens once in the shared constructor, before any instance exists, so every
' instance works with the same list.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Drawing

Namespace Dx.Components
	<ToolboxBitmap("d:\ProjekteNet5\DorraLor\_Resources\Images\Layout_16.png")>
	Public Class AutoLayoutProviderDx
		Inherits DorraLor.AutoLayoutProvider.AutoLayoutProvider


		''' <summary>
		''' VB runs a shared constructor once, before the first instance is created or a shared
		''' member is used.
		''' </summary>
		Shared Sub New()

			With DorraLor.AutoLayoutProvider.GlobalSettings.TypesToUse
				.Add(Of DorraLor.Dx.Components.TypesToUse.TypeToUseGridControl)
				.Add(Of DorraLor.Dx.Components.TypesToUse.TypeToUseDockManager)
				.Add(Of DorraLor.Dx.Components.TypesToUse.TypeToUseLayoutControl)
				.Add(Of DorraLor.Dx.Components.TypesToUse.TypeToUseDocumentManager)
				.Add(Of DorraLor.Dx.Components.TypesToUse.TypeToUseXtraForm)
				.Add(Of DorraLor.Dx.Components.TypesToUse.TypeToUseTreeList)
				.Add(Of DorraLor.Dx.Components.TypesToUse.TypeToUseBarManager)
				.Add(Of DorraLor.Dx.Components.TypesToUse.TypeToUseGridLookUpEdit)
				.Add(Of DorraLor.Dx.Components.TypesToUse.TypeToUseRepositoryItemGridLookUpEdit)
				.Add(Of DorraLor.Dx.Components.TypesToUse.TypeToUseRibbonControl)
				' Runs after every Add so the sort covers all ten registered entries.
				.SortForIndex()
			End With

		End Sub

		Public Sub New()
		End Sub

		''' <summary>
		''' The designer's constructor. The provider does not join the runtime container.
		''' </summary>
		Public Sub New(Container As System.ComponentModel.IContainer)
			Me.New()
		End Sub


		Public Overrides Function ToString() As String

			Return MyBase.ToString

		End Function

	End Class
End Namespace
