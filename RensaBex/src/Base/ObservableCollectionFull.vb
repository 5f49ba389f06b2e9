' Observable collection that forwards the property changes of its items through one
' ItemPropertyChanged event, so a listener subscribes once instead of to every item. The
' CollectionChanged handler and ClearItems keep the item subscriptions matched to the current
' contents. A Move action changes no subscription because the item stays in the collection.
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized

Namespace Base
    <TypeConverter(GetType(TypeConverter.UniversalCollectionTypeConverter)), Serializable()>
    Public Class ObservableCollectionFull(Of T As INotifyPropertyChanged)
        Inherits ObservableCollection(Of T)

        Public Event ItemPropertyChanged As PropertyChangedEventHandler

        ''' <summary>
        ''' Items that arrive through an Add or Replace action get a handler; Remove, Replace and
        ''' Clear detach it. Items relay their changes only while they are in the collection.
        ''' </summary>
        Private Sub ObservableCollectionFull_CollectionChanged(sender As Object, e As NotifyCollectionChangedEventArgs) Handles MyBase.CollectionChanged
            Select Case e.Action
                Case NotifyCollectionChangedAction.Add
                    For Each Item As T In e.NewItems
                        ' Adding the same instance twice attaches two handlers, so each of its
                        ' changes is relayed twice until one occurrence is removed.
                        AddHandler Item.PropertyChanged, AddressOf Me.ItemPropertyChangedHandler
                    Next
                Case NotifyCollectionChangedAction.Remove
                    For Each Item As T In e.OldItems
                        RemoveHandler Item.PropertyChanged, AddressOf Me.ItemPropertyChangedHandler
                    Next
                Case NotifyCollectionChangedAction.Replace
                    For Each Item As T In e.OldItems
                        RemoveHandler Item.PropertyChanged, AddressOf Me.ItemPropertyChangedHandler
                    Next
                    For Each Item As T In e.NewItems
                        AddHandler Item.PropertyChanged, AddressOf Me.ItemPropertyChangedHandler
                    Next
            End Select
        End Sub

        ''' <summary>
        ''' Clear raises a Reset action that carries no old items, so the handlers are detached
        ''' here, before the base call empties the list.
        ''' </summary>
        Protected Overrides Sub ClearItems()
            For Each Item As T In Me
                RemoveHandler Item.PropertyChanged, AddressOf Me.ItemPropertyChangedHandler
            Next
            MyBase.ClearItems()
        End Sub

        Private Sub ItemPropertyChangedHandler(sender As Object, e As PropertyChangedEventArgs)
            ' The sender stays the changed item, not the collection, so listeners can tell which
            ' item changed.
            RaiseEvent ItemPropertyChanged(sender, e)
        End Sub
        Public Overrides Function ToString() As String
            Return $"Count={Me.Count}"
        End Function

    End Class

End Namespace
