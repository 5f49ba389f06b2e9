' Saves and restores the layout of DevExpress GridView controls and their columns as serializable
' property objects. CLayoutPropsGridView.DoComponentFrom reads the view options, builds one
' CLayoutPropsGridColumn per grid column ordered by visible position, and stores the view's full
' layout stream as bytes. DoComponentTo replays those bytes first, then the individual options,
' then each saved column onto its matching GridColumn. Before formats are applied, the column
' class raises the shared Restoring event.
Imports DorraLor.Dx.Infos
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports System.IO
Imports DorraLor.Std.BASE
Imports System.ComponentModel
Imports DorraLor.AutoLayoutProvider.Helpers

Namespace Dx.Infos
	<Serializable> _
	Public Class CLayoutPropsGridColumn
		Inherits CLayoutPropsColumnBase

		Private Const KeyExtendedSettings As String = "ExtendedSettings"

		''' <summary>
		''' Shared, so one handler receives this for every grid column restored by any instance; the
		''' sender is the column entry being applied.
		''' </summary>
		Public Shared Event Restoring As EventHandler(Of RestoringEventArgs)

		Protected Overrides Sub DoComponentTo(UseComponent As cUseComponent, Component As System.ComponentModel.Component)

			If Component Is Nothing Then
				Exit Sub
			End If

			Dim col As GridColumn = Component

			If col Is Nothing Then
				Exit Sub
			End If

			With col
				.VisibleIndex = VisibleIndex
				.Fixed = Fixed
				.SortMode = SortMode
				.FilterMode = FilterMode
				.Width = Width
				.OptionsColumn.FixedWidth = FixedWidth
			End With

			' Raised after position and width are set but before formats, so a handler that clears
			' UseFormatString keeps the column's existing display and editor formats.
			Dim arg As New RestoringEventArgs
			RaiseEvent Restoring(Me, arg)


			If arg.UseFormatString Then
				With col
					.DisplayFormat.FormatType = FormatType
					.DisplayFormat.FormatString = DisplayFormatString

					' A text edit repository item gets its display and edit formats overwritten
					' with the column's format, so editing shows the same formatting.
					Dim ri = TryCast(col.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit)
					If ri IsNot Nothing Then
						ri.DisplayFormat.Assign(col.DisplayFormat)
						ri.EditFormat.Assign(col.DisplayFormat)
					End If
				End With
			End If
		End Sub

		Protected Overrides Sub DoComponentFrom(UseComponent As cUseComponent, Component As System.ComponentModel.Component)

			If Component Is Nothing Then
				Exit Sub
			End If

			Dim col As GridColumn = Component

			Dim list = FktClasses.UebernehmeGleichnamigeProperties(col, Me, Nothing)

			With col
				Me.DisplayFormatString = .DisplayFormat.FormatString
				Me.FormatType = .DisplayFormat.FormatType

				Me.FixedWidth = .OptionsColumn.FixedWidth
				Me.Width = .Width
			End With

		End Sub

		Public Class RestoringEventArgs
			Inherits EventArgs

			Public Sub New()
				' With no handler attached, formats are always applied.
				UseFormatString = True
			End Sub

			Public Property UseFormatString As Boolean
		End Class
	End Class

	<Serializable> _
	Public Class CLayoutPropsGridView
		Inherits CLayoutPropsBaseWithColumns

		''' <summary>
		''' -1 is written to GridView.RowHeight unchanged unless a captured value replaces it.
		''' </summary>
		Public Property RowHeight As Integer = -1

		Public Property ShowAutoFilterRow As Boolean = False
		Public Property ShowFindPanel As Boolean = False
		Public Property ShowGroupPanel As Boolean = False

		Public Property RowAutoHeight As Boolean = False
		Public Property ColumnAutoWidth As Boolean = False

		Public Property BlobGridView As Byte() = Nothing

		Protected Overrides Sub DoComponentTo(UseComponent As cUseComponent, Component As System.ComponentModel.Component)

			Dim gv As GridView = Component

			' The stream is restored first so the explicit options and per-column settings below
			' override whatever it contained.
			If BlobGridView IsNot Nothing Then
				Using st As New MemoryStream(BlobGridView)
					st.Position = 0
					gv.RestoreLayoutFromStream(st)
				End Using
			End If

			gv.RowHeight = RowHeight
			gv.OptionsView.ShowAutoFilterRow = ShowAutoFilterRow
			gv.OptionsFind.AllowFindPanel = True
			gv.OptionsFind.AlwaysVisible = ShowFindPanel
			If ShowFindPanel Then
				' Queued through BeginInvoke so the panel is shown on the UI thread after this
				' restore returns.
				gv.GridControl.BeginInvoke(New Action(AddressOf gv.ShowFindPanel))
			Else
				gv.HideFindPanel()
			End If
			gv.OptionsView.ShowGroupPanel = ShowGroupPanel
			gv.OptionsView.RowAutoHeight = RowAutoHeight
			gv.OptionsView.ColumnAutoWidth = ColumnAutoWidth

			If Columns IsNot Nothing Then
				For Each col In Columns
					Dim tcol = TryCast(col, CLayoutPropsGridColumn)
					If tcol IsNot Nothing Then
						Dim ldcol As GridColumn = Nothing
						' Matching uses Name when one was saved, else FieldName; an entry with
						' Name "" and FieldName "Price" goes to the column bound to Price.
						If tcol.Name <> "" Then
							ldcol = gv.Columns.ColumnByName(tcol.Name)
						End If
						If ldcol Is Nothing Then ldcol = gv.Columns.ColumnByFieldName(tcol.FieldName)
						tcol.ComponentTo(UseComponent, ldcol)
					End If
				Next
			End If

		End Sub

		Protected Overrides Sub DoComponentFrom(UseComponent As cUseComponent, Component As System.ComponentModel.Component)
			Dim gv As GridView = Component
			RowHeight = gv.RowHeight
			ShowAutoFilterRow = gv.OptionsView.ShowAutoFilterRow
			ShowFindPanel = gv.IsFindPanelVisible
			ShowGroupPanel = gv.OptionsView.ShowGroupPanel
			RowAutoHeight = gv.OptionsView.RowAutoHeight
			ColumnAutoWidth = gv.OptionsView.ColumnAutoWidth

			Dim lst As New List(Of CLayoutPropsGridColumn)
			For i = 0 To gv.Columns.Count - 1
				Dim col = New CLayoutPropsGridColumn
				col.ComponentFrom(UseComponent, gv.Columns(i))
				' ID is the 1-based position in gv.Columns, set before sorting; columns with
				' VisibleIndex 2, -1, 0 get IDs 1, 2, 3 and end up ordered as IDs 2, 3, 1.
				col.ID = i + 1
				lst.Add(col)
			Next

			Columns = (From x In lst
					Order By x.VisibleIndex).ToArray

			Using st As New MemoryStream
				gv.SaveLayoutToStream(st)
				BlobGridView = st.ToArray
			End Using
		End Sub

	End Class
End Namespace
