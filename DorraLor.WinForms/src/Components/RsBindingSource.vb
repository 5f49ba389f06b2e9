' Extends BindingSource so that adds, removes and in-place item edits are also reported through
' one ItemChangedRs event carrying the affected item and an ItemChangedType. Add and the remove
' overrides run the base list operation first and then raise the event. Item edits come from the
' base ListChanged event, filtered to ItemChanged. Every notification goes through
' OnItemChangedRs.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports System.Windows.Forms



Namespace Components

''' <summary>
''' RsBindingSource stellt die erweiterte Funktion ItemChangedRs zur Verfügung.
''' Diese Funktion muss gegenüber dem ListChanged Event angewendet werden.
''' </summary>

Public Class RsBindingSource
    Inherits BindingSource

    <SuppressMessage("Microsoft.Design", "CA1003")>
    Public Event ItemChangedRs As EventHandler(Of ItemChangedRsEventArgs)
    Public Sub OnItemChangedRs(e As ItemChangedRsEventArgs)
        RaiseEvent ItemChangedRs(Me, e)
    End Sub
    ''' <summary>
    ''' Wraps the item and change type in new event arguments and raises the event through the Sub
    ''' overload. It then returns that same arguments object after all handlers have run.
    ''' </summary>
    Public Function OnItemChangedRs(Item As Object, ChangedType As DorraLor.En.ItemChangedType) As ItemChangedRsEventArgs
        Dim CE As New ItemChangedRsEventArgs(Item, ChangedType)
        OnItemChangedRs(CE)
        Return CE
    End Function

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(dataSource As Object, dataMember As String)
        MyBase.New(dataSource, dataMember)
    End Sub
    Public Sub New(container As IContainer)
        MyBase.New(container)
    End Sub

    Public Overrides Sub Remove(Item As Object)
        MyBase.Remove(Item)
        OnItemChangedRs(Item, En.ItemChangedType.Remove)
    End Sub
    Public Overrides Sub RemoveAt(index As Integer)
        ' The item is read before the base removal, because afterwards the index points to the
        ' following item or lies out of range.
        Dim RemovedItem As Object = Me.Item(index)
        MyBase.RemoveAt(index)
        OnItemChangedRs(RemovedItem, En.ItemChangedType.Remove)

    End Sub
    Public Overrides Function Add(value As Object) As Integer
        Dim Result As Integer = MyBase.Add(value)
        OnItemChangedRs(value, En.ItemChangedType.Add)
        Return Result
    End Function
    Private Sub RsBindingSource_ListChanged(sender As Object, e As ListChangedEventArgs) Handles Me.ListChanged
        If e.ListChangedType = ListChangedType.ItemChanged Then
            ' NewIndex is the position of the edited item, so Me.Item there gives the edited
            ' object itself.
            Dim ChangedItem As Object = Me.Item(e.NewIndex)
            OnItemChangedRs(ChangedItem, En.ItemChangedType.Change)
        End If
    End Sub

    Public Class ItemChangedRsEventArgs
        Inherits System.EventArgs

        Public Sub New(Item As Object, ChangedType As En.ItemChangedType)
            _Item = Item
            _ChangedType = ChangedType
        End Sub

        Public ReadOnly Property Item As Object
        Public ReadOnly Property ChangedType As En.ItemChangedType
    End Class

End Class

End Namespace
