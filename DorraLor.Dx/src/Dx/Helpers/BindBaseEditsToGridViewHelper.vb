' Keeps a set of DevExpress editors bound to whichever row object is focused in a GridView, so a
' detail form edits the grid's current row. Focus changes and newly initialised rows call
' DoBind(Row), which drops the previous Binding objects, lets RowBinding handlers cancel or
' replace the row, binds each editor to its data member and then raises RowBounded. Edits that
' reach the row object refresh the matching grid cell and flag the row as modified, and a
' cancelled row update reloads the editors from the row.
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Dx.Controls.Grid
Imports DorraLor.Helpers
Imports DorraLor.WinForms
Namespace Dx.Helpers
	Public Class BindBaseEditsToGridViewHelper
		''' <summary>
		''' Pairs an editor with the member path it binds to; an empty DataMember makes DoBind fall
		''' back to the editor's Name.
		''' </summary>
		Public Class BaseEdit_DataMember
			Public Sub New(BaseEdit As BaseEdit, DataMember As String)
				Me.BaseEdit = BaseEdit
				Me.DataMember = DataMember
			End Sub
			Public Property BaseEdit As BaseEdit
			Public Property DataMember As String

			Public Overrides Function ToString() As String
				Return String.Format("{0}, {1}", Me.DataMember, Me.BaseEdit.Name)
			End Function
		End Class
		''' <summary>
		''' Bindings created by the last DoBind; each carries one BindingComplete subscription,
		''' which is removed again before the list is cleared.
		''' </summary>
		Private Property BindingLst As New System.Collections.Generic.List(Of System.Windows.Forms.Binding)
		Public Property ControlsToBind As New System.Collections.Generic.List(Of BaseEdit_DataMember)
		WithEvents _GridView As DevExpress.XtraGrid.Views.Grid.GridView
		''' <summary>
		''' The same view cast to TView, or Nothing when it is not one, in which case cancelled row
		''' updates are not handled; it is assigned only in the constructor.
		''' </summary>
		WithEvents _tView As TView

		Public Event RowBinding As EventHandler(Of RowBindingEventArgs)
		Public Event RowBounded As EventHandler(Of RowBoundedEventArgs)

		Public Property GridView As GridView
			Get
				Return _GridView
			End Get
			Set(value As GridView)
				' Reassigning the same view does nothing; a different view, to which WithEvents
				' moves the grid handlers, is bound at once to its focused row.
				If _GridView Is value Then
					Return
				End If
				_GridView = value
				DoBind()
			End Set
		End Property

		Public Sub New(GridView As GridView, DoBind As Boolean)
			Me.New(GridView, Nothing, DoBind)
		End Sub
		Public Sub New(GridView As GridView, ControlsToBind As System.Collections.Generic.IEnumerable(Of BaseEdit), DoBind As Boolean)
			Me.New(GridView, ControlsToBind, DoBind, Nothing)
		End Sub
		Public Sub New(GridView As GridView, ControlsToBind As System.Collections.Generic.IEnumerable(Of BaseEdit), DoBind As Boolean, TypeFuerColumnInfos As System.Type)
			Dim TypeColumnInfo As TypeColumnInfos = Nothing
			If TypeFuerColumnInfos IsNot Nothing Then
				TypeColumnInfo = GlobalInfos.TypeColumnInfos.GetItemForType(TypeFuerColumnInfos)
			End If
			' The setter's DoBind runs while ControlsToBind is still empty and so returns at once;
			' real binding waits for the loop below and the DoBind flag.
			Me.GridView = GridView
			Me._tView = TryCast(GridView, TView)
			If ControlsToBind IsNot Nothing Then
				For Each BaseEdit In ControlsToBind
					Dim BaseEdit_DataMember As New BaseEdit_DataMember(BaseEdit, BaseEdit.Name)
					If TypeFuerColumnInfos IsNot Nothing Then
						' When the type's column info knows a field with the editor's name, its
						' BindingFieldName becomes the member; otherwise the editor's Name stays
						' the member.
						Dim ColumnInfo As ColumnInfo = TypeColumnInfo.ColumnInfoLst.GetItemByFieldName(BaseEdit.Name)
						If ColumnInfo IsNot Nothing Then
							BaseEdit_DataMember.DataMember = ColumnInfo.BindingFieldName
						End If
					End If
					Me.ControlsToBind.Add(BaseEdit_DataMember)
				Next
			End If
			If DoBind Then
				Me.DoBind()
			End If
		End Sub

		Private Sub EhBindingComplete(sender As Object, e As System.Windows.Forms.BindingCompleteEventArgs)
			' Only transfers from editor to row object matter here; values pushed from the object
			' into the editor are ignored.
			If e.BindingCompleteContext <> BindingCompleteContext.DataSourceUpdate Then
				Return
			End If

			Dim BindEinstellungFieldName As String = CType(sender, Binding).BindingMemberInfo.BindingField
			' The bound field is matched against the columns' FieldName, e.g. an editor bound to
			' Price refreshes the focused row's Price cell, while a member with no matching column
			' only flags the row.
			Dim tmpColumn As GridColumn = GridView.Columns.ColumnByFieldName(BindEinstellungFieldName)
			If tmpColumn IsNot Nothing Then
				' Grid lädt Formatierungen irgendwo anders her, deshalb RefreshRowCell
				GridView.RefreshRowCell(GridView.FocusedRowHandle, tmpColumn)
			End If
			' Flagging the row lets the grid treat an edit made outside its cells like an in-cell
			' edit of the focused row.
			If GridView.FocusedRowModified = False Then
				GridView.SetFocusedRowModified()
			End If
		End Sub

		Private Sub _GridView_FocusedRowObjectChanged(sender As Object, e As FocusedRowObjectChangedEventArgs) Handles _GridView.FocusedRowObjectChanged
			DoBind(e.Row)
		End Sub

		Private Sub _GridView_InitNewRow(sender As Object, e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles _GridView.InitNewRow
			Dim tmpRow As Object = _GridView.GetRow(e.RowHandle)
			DoBind(tmpRow)
		End Sub

		Private Sub _GridView_FocusedRowUpdateCanceled(sender As Object, e As EventArgs) Handles _tView.FocusedRowUpdateCanceled
			' ReadValue pulls each bound property back from the row object, so the editors show
			' the row's current values instead of the abandoned input.
			For Each Binding In Me.BindingLst
				Binding.ReadValue()
			Next
		End Sub

		''' <summary>
		''' With no grid the row is Nothing, so the editors end up disabled unless a RowBinding
		''' handler supplies a row.
		''' </summary>
		Public Sub DoBind()
			Dim tmpRow As Object = Nothing
			If Me.GridView IsNot Nothing Then
				tmpRow = Me.GridView.GetFocusedRow
			End If
			DoBind(tmpRow)
		End Sub

		Private Sub AddRemoveHandlers(Add As Boolean)
			For Each tmpBinding In Me.BindingLst
				If Add = True Then
					AddHandler tmpBinding.BindingComplete, AddressOf EhBindingComplete
				Else
					RemoveHandler tmpBinding.BindingComplete, AddressOf EhBindingComplete
				End If
			Next

		End Sub

		Public Sub DoBind(Row As Object)
			If Me.ControlsToBind Is Nothing Then
				Return
			End If
			If Me.ControlsToBind.Count = 0 Then
				Return
			End If
			Dim CntrEnabled As Boolean
			If Row Is Nothing Then
				CntrEnabled = False
			Else
				CntrEnabled = True
			End If
			' Handlers come off before the list is cleared so discarded bindings stop refreshing
			' the grid; they are attached to the new bindings only at the end, after RowBounded
			' has been raised.
			AddRemoveHandlers(False)
			BindingLst.Clear()
			Dim Args As RowBindingEventArgs = OnRowBinding(Row)
			' A cancelled RowBinding leaves the editors untouched, yet RowBounded still fires,
			' with the original row.
			If Not Args.Cancel Then

				Row = Args.Row
				CntrEnabled = Row IsNot Nothing
				For Each BaseEdit_DataMember In Me.ControlsToBind
					Dim tmpDataMember As String = BaseEdit_DataMember.DataMember
					If tmpDataMember = "" Then
						tmpDataMember = BaseEdit_DataMember.BaseEdit.Name
					End If

					tmpDataMember = FktDataBinding.CheckXpoDatamemberToBind(Row, tmpDataMember)

					' When no binding is made the editor is blanked with DBNull.Value, so it does
					' not keep showing the previous row's value.
					Dim tmpBinding As Binding = FktBaseEdits.BindBaseEditToObject(BaseEdit_DataMember.BaseEdit, Row, tmpDataMember)
					If tmpBinding IsNot Nothing Then
						tmpBinding.FormattingEnabled = True
						Me.BindingLst.Add(tmpBinding)
					Else
						BaseEdit_DataMember.BaseEdit.EditValue = DBNull.Value
					End If
					' The enabled state follows the row that is bound, a replacement set by a handler
					' included.
					BaseEdit_DataMember.BaseEdit.Enabled = CntrEnabled
				Next BaseEdit_DataMember
			End If
			OnRowBounded(Row)
			AddRemoveHandlers(True)
		End Sub
		Public Class RowBoundedEventArgs
			Inherits EventArgs
			Public Sub New(Row As Object)
				Me.Row = Row
			End Sub
			Public Property Row As Object
		End Class
		Public Class RowBindingEventArgs
			Inherits RowBoundedEventArgs
			Public Sub New(Row As Object)
				MyBase.New(Row)
				Cancel = False
			End Sub
			Public Property Cancel As Boolean
		End Class
		''' <summary>
		''' Returns the args so DoBind can read Cancel and any replacement Row set by handlers.
		''' </summary>
		Private Function OnRowBinding(Row As Object) As RowBindingEventArgs
			Dim EventArgs As New RowBindingEventArgs(Row)
			RaiseEvent RowBinding(Me, EventArgs)
			Return EventArgs
		End Function
		Private Function OnRowBounded(Row As Object) As RowBoundedEventArgs
			Dim EventArgs As New RowBoundedEventArgs(Row)
			RaiseEvent RowBounded(Me, EventArgs)
			Return EventArgs
		End Function
	End Class
End Namespace
