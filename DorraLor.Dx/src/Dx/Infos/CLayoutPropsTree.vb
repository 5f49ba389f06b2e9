' Captures and reapplies TreeList view options and per-column settings as serializable property
' objects. CLayoutPropsTreeList.DoComponentFrom reads the tree's options and builds one
' CLayoutPropsTreeColumn per column, sorted by visible position. DoComponentTo writes the options
' back and hands each saved entry to the TreeListColumn with the same Name. Unlike the grid
' classes, no layout stream is kept, and formats are applied with no event to suppress them.
Imports DorraLor.Dx.Infos
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList
Imports DorraLor.Std.BASE
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DevExpress.Utils
Imports System.ComponentModel

Namespace Dx.Infos
	<Serializable> _
	Public Class CLayoutPropsTreeColumn
		Inherits CLayoutPropsColumnBase

		Protected Overrides Sub DoComponentTo(UseComponent As cUseComponent, Component As System.ComponentModel.Component)

			Dim col As TreeListColumn = Component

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
				' Formats are always applied here, and are also copied into a text edit repository
				' item's DisplayFormat so the editor shows the same format.
				.Format.FormatString = DisplayFormatString
				.Format.FormatType = FormatType

				Dim ri = TryCast(col.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit)
				If ri IsNot Nothing Then
					ri.DisplayFormat.FormatType = FormatType
					ri.DisplayFormat.FormatString = DisplayFormatString
				End If
			End With

		End Sub


		Protected Overrides Sub DoComponentFrom(UseComponent As cUseComponent, Component As System.ComponentModel.Component)

			Dim col As TreeListColumn = Component

			Dim list = FktClasses.UebernehmeGleichnamigeProperties(col, Me, Nothing)

			With col
				Me.FormatType = .Format.FormatType
				Me.DisplayFormatString = .Format.FormatString

				Me.FixedWidth = .OptionsColumn.FixedWidth
			End With

		End Sub

	End Class

	<Serializable> _
	Public Class CLayoutPropsTreeList
		Inherits CLayoutPropsBaseWithColumns

		Public Property RowHeight As Integer = -1

		Public Property ShowAutoFilterRow As Boolean = False
		Public Property ShowFindPanel As Boolean = False
		''' <summary>
		''' Maps onto OptionsBehavior.AutoNodeHeight in both directions.
		''' </summary>
		Public Property RowAutoHeight As Boolean = False

		Protected Overrides Sub DoComponentTo(UseComponent As cUseComponent, Component As System.ComponentModel.Component)

			If Component Is Nothing Then Exit Sub

			Dim tl As TreeList = Component

			tl.RowHeight = RowHeight
			tl.OptionsView.ShowAutoFilterRow = ShowAutoFilterRow
			tl.OptionsFind.AlwaysVisible = ShowFindPanel
			tl.OptionsBehavior.AutoNodeHeight = RowAutoHeight

			If Columns IsNot Nothing Then
				For Each col In Columns
					Dim tcol = TryCast(col, CLayoutPropsTreeColumn)
					If tcol IsNot Nothing Then
						' Matching uses Name only; an entry whose Name no longer exists yields
						' Nothing, on which the column's DoComponentTo exits.
						Dim ldcol = tl.Columns.ColumnByName(tcol.Name)
						tcol.ComponentTo(UseComponent, ldcol)
					End If
				Next
			End If

		End Sub

		Protected Overrides Sub DoComponentFrom(UseComponent As cUseComponent, Component As System.ComponentModel.Component)
			If Component Is Nothing Then
				Exit Sub
			End If

			Dim tl As TreeList = Component
			RowHeight = tl.RowHeight
			ShowAutoFilterRow = tl.OptionsView.ShowAutoFilterRow
			ShowFindPanel = tl.IsFindPanelVisible
			RowAutoHeight = tl.OptionsBehavior.AutoNodeHeight
			Dim lst As New List(Of CLayoutPropsTreeColumn)
			For i = 0 To tl.Columns.Count - 1
				Dim col = New CLayoutPropsTreeColumn
				col.ComponentFrom(UseComponent, tl.Columns(i))
				' IDs are 1-based positions in tl.Columns, taken before the VisibleIndex sort, so
				' they keep the tree's column order while the array follows display order.
				col.ID = i + 1
				lst.Add(col)
			Next
			Columns = (From x In lst
				Order By x.VisibleIndex).ToArray
		End Sub

	End Class

End Namespace
