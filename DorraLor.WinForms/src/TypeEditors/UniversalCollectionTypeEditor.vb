' Collection editor that refreshes the owning PropertyGrid when its collection form closes.
Imports System.ComponentModel, System.ComponentModel.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports DorraLor.WinForms

Namespace TypeEditors
Public Class UniversalCollectionTypeEditor
	Inherits CollectionEditor
    Public Sub New(type As Type)
		MyBase.New(type)
	End Sub

	Protected Overrides Function CreateCollectionForm() As CollectionEditor.CollectionForm
		Dim collection As CollectionEditor.CollectionForm = MyBase.CreateCollectionForm()
		AddHandler collection.FormClosed, New FormClosedEventHandler(AddressOf collection_FormClosed)
		Return collection
	End Function

	Private Sub collection_FormClosed(sender As Object, e As FormClosedEventArgs)
		' The grid is reached by reflection through a public OwnerGrid property on the context's
		' runtime type, which ITypeDescriptorContext itself does not declare.
		Dim contextType As System.Type = Me.Context.GetType
		Dim OwnerGridInfo As System.Reflection.PropertyInfo = contextType.GetProperty("OwnerGrid", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)

		Dim pg = TryCast(OwnerGridInfo.GetValue(Me.Context), PropertyGrid)
		pg.Refresh()

		' A ucPropertyGridSave is marked changed on every close, whatever button closed the form.
		Dim ucProp = TryCast(pg, DorraLor.WinForms.Controls.ucPropertyGridSave)
		If ucProp IsNot Nothing Then
			ucProp.IsChanged = True
		End If

	End Sub
End Class
End Namespace
