Imports DorraLor.Extensions
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base

Namespace Dx.Controls.Grid.Helpers
	''' <summary>
	''' Derived classes supply CreateNewRow; a double-click in SourceView adds the returned row to
	''' TargetView unless the value is already there.
	''' </summary>
	Public MustInherit Class RowZuweisenIn2GridViewsViaDblClickBase(Of tSource, tTarget)

		Public Event AddingToTarget As EventHandler(Of AddingToTargetEventArgs)
		Public Event AddedToTarget As EventHandler(Of AddedToTargetEventArgs)

		''' <summary>
		''' WithEvents: assigning another view moves the DoubleClick handler to it.
		''' </summary>
		Public WithEvents SourceView As GridView
		Public TargetView As GridView

		Public Property SourceFieldname As String
		Public Property TargetFieldname As String
        Public Property AllowMultipleRowsWithValue As Boolean = False
        Public Property ShowMessageVorhanden As Boolean = True
        Public Property FieldnameMessageVorhanden As String
		Public Property GotoNewRowInTargetView As Boolean = True

		Public MustOverride Function CreateNewRow(SourceRow As tSource, SourceValue As Object) As tTarget

		Public Sub New(
				SourceView As GridView,
				SourceFieldname As String,
				TargetView As GridView,
				TargetFieldname As String,
				AllowMultipleRowsWithValue As Boolean,
				ShowMessageVorhanden As Boolean,
				FieldnameMessageVorhanden As String
			)
			Me.SourceView = SourceView
			Me.SourceFieldname = SourceFieldname
			Me.TargetView = TargetView
			Me.TargetFieldname = TargetFieldname
			Me.AllowMultipleRowsWithValue = AllowMultipleRowsWithValue
			Me.ShowMessageVorhanden = ShowMessageVorhanden
			Me.FieldnameMessageVorhanden = FieldnameMessageVorhanden
		End Sub

		Private Sub SourceView_DoubleClick(sender As Object, e As EventArgs) Handles SourceView.DoubleClick
			' Ignores double-clicks while no valid row is focused.
			If Not SourceView.IsValidRowHandle(SourceView.FocusedRowHandle) Then Return
			DoAdd()
		End Sub


		Sub DoAdd()
			mFktDirekt.TrySub(SourceView.GridControl, AddressOf DoAdd1, True, Nothing)
		End Sub

		Private Sub DoAdd1()
			' Without a data source on the target, a double-click does nothing.
			If TargetView.DataSource Is Nothing Then Return
			Dim SourceRow = SourceView.GetFocusedRow(Of tSource)()
			If SourceRow Is Nothing Then Return
			' An empty or Nothing SourceFieldname makes the whole source row the value, which is
			' then looked up in TargetFieldname.
			Dim Wert As Object = If(SourceFieldname = "", CObj(SourceRow), SourceView.GetFocusedRowCellValue(SourceFieldname))
			Dim VorhandeneZeile = TargetView.FindFirstRow(TargetFieldname, Wert, False, -1)
			' A row is created when the lookup returns Nothing or duplicates are allowed;
			' otherwise only the notice can appear.
			If VorhandeneZeile Is Nothing OrElse AllowMultipleRowsWithValue Then
				Dim neueZeile = CreateNewRow(SourceRow, Wert)
				' CreateNewRow may return Nothing to skip; then focus stays and AddedToTarget is
				' not raised.
				If Not neueZeile Is Nothing Then
					If GotoNewRowInTargetView Then TargetView.FindRowAndGoto(neueZeile)
					OnAddedToTarget(SourceRow, neueZeile, Wert)
				End If
			Else
				If ShowMessageVorhanden Then
					Dim WertZeigen As Object
					' An empty field name shows the whole source row's text in the notice.
					If FieldnameMessageVorhanden = "" Then
						WertZeigen = SourceRow
					Else
						WertZeigen = SourceView.GetFocusedRowCellValue(FieldnameMessageVorhanden)
					End If
					Dim STRWert = WertZeigen.ToStringOb("Nothing")
					mFktDirekt.MsgDX(SourceView.GridControl, $"Der Wert '{STRWert}' ist bereits vorhanden.", MessageBoxIcon.Information, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
				End If
			End If

		End Sub

		''' <summary>
		''' The caller reads Cancel from the returned args; this class does not act on it.
		''' </summary>
		Protected Friend Function OnAddingToTarget(SourceRow As tSource, TargetRow As tTarget, ValueUebernehmen As Object) As AddingToTargetEventArgs

			Dim e As New AddingToTargetEventArgs(SourceRow, TargetRow, ValueUebernehmen)
			RaiseEvent AddingToTarget(Me, e)
			Return e

		End Function

		Private Sub OnAddedToTarget(SourceRow As tSource, TargetRow As tTarget, ValueUebernehmen As Object)

			Dim e As New AddedToTargetEventArgs(SourceRow, TargetRow, ValueUebernehmen)
			RaiseEvent AddedToTarget(Me, e)

		End Sub

		Public Class eBase
			Inherits EventArgs
			Public ReadOnly Property TargetRow As tTarget
			Public ReadOnly Property SourceRow As tSource
			Public ReadOnly Property ValueUebernehmen As Object

			Friend Sub New(SourceRow As tSource, TargetRow As tTarget, ValueUebernehmen As Object)
				Me.SourceRow = SourceRow
				Me.TargetRow = TargetRow
				Me.ValueUebernehmen = ValueUebernehmen
			End Sub
		End Class

		Public Class AddingToTargetEventArgs : Inherits eBase
			Public Property Cancel As Boolean
            Friend Sub New(SourceRow As tSource, TargetRow As tTarget, ValueUebernehmen As Object)
                MyBase.New(SourceRow, TargetRow, ValueUebernehmen)
            End Sub

		End Class

		Public Class AddedToTargetEventArgs : Inherits eBase
			Friend Sub New(SourceRow As tSource, TargetRow As tTarget, ValueUebernehmen As Object)
                MyBase.New(SourceRow, TargetRow, ValueUebernehmen)
            End Sub

		End Class

	End Class
End Namespace
