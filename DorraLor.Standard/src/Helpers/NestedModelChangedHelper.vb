' Merges two watchers built over the same object, one for property changes and one for collection
' changes, into one notification source. Each event from either watcher sets IsChanged and is
' re-raised as ChangedItem, carrying the original sender and arguments tagged by kind. Changed
' fires only when IsChanged flips, so a run of edits raises it once until a caller resets the flag
' to False.
Imports System.ComponentModel
Imports System.Collections.Specialized

Namespace Helpers

Public Class NestedModelChangedHelper
	Public Sub New(ByVal obj As Object)
		NestedCollectionChangedHelper = New NestedCollectionChangedHelper(obj)
		NestedPropertyChangedHelper = New NestedPropertyChangedHelper(obj)
		' _IsChanged already starts False, so this assignment hits the equality guard and raises
		' no Changed event.
		IsChanged = False
	End Sub

	Public Enum ChangedTypEnum
		PropertyChanged
		CollectionChanged
	End Enum

	Public WithEvents NestedCollectionChangedHelper As NestedCollectionChangedHelper
	Public WithEvents NestedPropertyChangedHelper As NestedPropertyChangedHelper

	Public Class ChangedEventArgs
		Inherits EventArgs

		'- ChengedItem
		Public ReadOnly Property ChengedItem() As Object

		'- ChangedTyp
		Public ReadOnly Property ChangedTyp() As ChangedTypEnum

		'- ePropertyChanged
		Public ReadOnly Property ePropertyChanged() As PropertyChangedEventArgs

		'- eCollectionChanged
		Public ReadOnly Property eCollectionChanged() As NotifyCollectionChangedEventArgs

		'- ctr
		Public Sub New(ByVal SenderOriginal As Object, ByVal e As PropertyChangedEventArgs)
			' Only the arguments matching ChangedTyp are stored, and the other pair stays Nothing,
			' so readers must check ChangedTyp first.
			_ChangedTyp = ChangedTypEnum.PropertyChanged
			_ePropertyChanged = e
			_ChengedItem = SenderOriginal
		End Sub

		'- ctr
		Public Sub New(ByVal SenderOriginal As Object, ByVal e As NotifyCollectionChangedEventArgs)
			_ChangedTyp = ChangedTypEnum.CollectionChanged
			_eCollectionChanged = e
			_ChengedItem = SenderOriginal
		End Sub
	End Class

	Public Event ChangedItem As EventHandler(Of ChangedEventArgs)
	'- IsChanged
	Private _IsChanged As Boolean
	Public Property IsChanged() As Boolean
		Get
			Return _IsChanged
		End Get
		Set(ByVal value As Boolean)
			' This guard makes Changed report only transitions, for example False to True on the
			' first edit and True to False on a reset.
			If _IsChanged = value Then Return
			_IsChanged = value
			RaiseEvent Changed(Me, EventArgs.Empty)
		End Set
	End Property

	'- Changed
	Public Event Changed As EventHandler

	Private Sub NestedPropertyChangedHelper_PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Handles NestedPropertyChangedHelper.PropertyChanged
		' The flag is set before ChangedItem is raised, so ChangedItem handlers already see
		' IsChanged as True.
		IsChanged() = True
		RaiseEvent ChangedItem(Me, New ChangedEventArgs(sender, e))
	End Sub

	Private Sub NestedCollectionChangedHelper_CollectionChanged(ByVal sender As Object, ByVal e As NotifyCollectionChangedEventArgs) Handles NestedCollectionChangedHelper.CollectionChanged
		IsChanged() = True
		RaiseEvent ChangedItem(Me, New ChangedEventArgs(sender, e))
	End Sub
End Class
End Namespace
