' Binds a fixed set of DevExpress editors to a single object of type tObjToBind instead of a grid
' row. Member names come from the column infos registered for that type, falling back to each
' editor's Name. Setting ObjectToBind to a different instance rebinds: old bindings are removed
' from their controls, RowBinding may cancel or swap the object, each editor is bound or blanked
' and enabled only when an object is present, and RowBounded follows.
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Dx.Controls.Grid
Imports DorraLor.Helpers
Imports DorraLor.WinForms
Namespace Dx.Helpers
	Public Class BindBaseEditsToObjectHelper(Of tObjToBind As Class)
		Private Property BindingLst As New System.Collections.Generic.List(Of System.Windows.Forms.Binding)
		Public Property ControlsToBind As New System.Collections.Generic.List(Of BindBaseEditsToGridViewHelper.BaseEdit_DataMember)
		Private _ObjectToBind As tObjToBind

		Public Event RowBinding As EventHandler(Of BindBaseEditsToGridViewHelper.RowBindingEventArgs)
		Public Event RowBounded As EventHandler(Of BindBaseEditsToGridViewHelper.RowBoundedEventArgs)

		Public Property ObjectToBind As tObjToBind
			Get
				Return _ObjectToBind
			End Get
			Set(value As tObjToBind)
				' The same instance returns early, so re-setting it does not rebuild the bindings.
				If _ObjectToBind Is value Then
					Return
				End If
				_ObjectToBind = value
				DoBind()
			End Set
		End Property

		Public Sub New(ControlsToBind As System.Collections.Generic.IEnumerable(Of BaseEdit))
			Dim TypeColumnInfo As TypeColumnInfos
			TypeColumnInfo = GlobalInfos.TypeColumnInfos.GetItemForType(Of tObjToBind)()
			For Each BaseEdit In ControlsToBind
				Dim BaseEdit_DataMember As New BindBaseEditsToGridViewHelper.BaseEdit_DataMember(BaseEdit, BaseEdit.Name)
				Dim ColumnInfo As ColumnInfo = TypeColumnInfo.ColumnInfoLst.GetItemByFieldName(BaseEdit.Name)
				If ColumnInfo IsNot Nothing Then
					BaseEdit_DataMember.DataMember = ColumnInfo.BindingFieldName
				End If
				Me.ControlsToBind.Add(BaseEdit_DataMember)
			Next

			' Runs while ObjectToBind is still Nothing, so the editors start disabled; both
			' constructors bind before any caller can subscribe to RowBinding or RowBounded.
			Me.DoBind()
		End Sub
		Public Sub New(ControlsToBind As System.Collections.Generic.IEnumerable(Of BaseEdit), [Object] As tObjToBind)
			Me.New(ControlsToBind)
			' A non-Nothing object differs from the empty field and so triggers a second DoBind
			' through the setter; passing Nothing leaves the first result as it is.
			Me.ObjectToBind = [Object]
		End Sub

		Public Sub DoBind()
			Dim tmpRow As tObjToBind = Me.ObjectToBind
			If Me.ControlsToBind Is Nothing Then
				Return
			End If
			If Me.ControlsToBind.Count = 0 Then
				Return
			End If
			Dim CntrEnabled As Boolean
			If tmpRow Is Nothing Then
				CntrEnabled = False
			Else
				CntrEnabled = True
			End If
			ClearBindings()
			Dim Args As BindBaseEditsToGridViewHelper.RowBindingEventArgs = OnRowBinding(tmpRow)
			If Not Args.Cancel Then

				' A replacement Row from a handler is converted back to tObjToBind, so it must be
				' of that type or Nothing.
				tmpRow = Args.Row
				CntrEnabled = tmpRow IsNot Nothing
				For Each BaseEdit_DataMember In Me.ControlsToBind
					Dim tmpDataMember As String = BaseEdit_DataMember.DataMember
					If tmpDataMember = "" Then
						tmpDataMember = BaseEdit_DataMember.BaseEdit.Name
					End If

					tmpDataMember = FktDataBinding.CheckXpoDatamemberToBind(tmpRow, tmpDataMember)

					Dim tmpBinding As Binding = FktBaseEdits.BindBaseEditToObject(BaseEdit_DataMember.BaseEdit, tmpRow, tmpDataMember)
					If tmpBinding IsNot Nothing Then
						tmpBinding.FormattingEnabled = True
						Me.BindingLst.Add(tmpBinding)
					Else
						BaseEdit_DataMember.BaseEdit.EditValue = DBNull.Value
					End If
					BaseEdit_DataMember.BaseEdit.Enabled = CntrEnabled
				Next BaseEdit_DataMember
			End If
			' Raised even when RowBinding was cancelled, then carrying the unchanged object.
			OnRowBounded(tmpRow)
		End Sub
		Private Sub ClearBindings()
			For Each Binding In Me.BindingLst
				' Clearing the control's whole DataBindings collection also drops any binding on
				' that control not made by this helper; there are no BindingComplete handlers here
				' to detach.
				Binding.Control.DataBindings.Clear()
			Next
			Me.BindingLst.Clear()
		End Sub
		Private Function OnRowBinding(Row As Object) As BindBaseEditsToGridViewHelper.RowBindingEventArgs
			Dim EventArgs As New BindBaseEditsToGridViewHelper.RowBindingEventArgs(Row)
			RaiseEvent RowBinding(Me, EventArgs)
			Return EventArgs
		End Function
		Private Function OnRowBounded(Row As Object) As BindBaseEditsToGridViewHelper.RowBoundedEventArgs
			Dim EventArgs As New BindBaseEditsToGridViewHelper.RowBoundedEventArgs(Row)
			RaiseEvent RowBounded(Me, EventArgs)
			Return EventArgs
		End Function
	End Class
End Namespace
