' Reloads a wrapped XPO collection whenever another collection of the same persistent class
' reports a change through the global ChangedXpCollection event. Each reload increments the
' event's counter. Dispose must be called to detach from that global event.
Imports System.Runtime.CompilerServices
Imports DevExpress.Xpo
Imports DorraLor.Xpo

Namespace Xpo.Helpers

    Public Class XpCollectionReloadHelper
        Implements IDisposable

        Private WithEvents _XPBaseCollection As XPBaseCollection
        Private FullTypeName As String

        Sub New()
            AddHandler GlobalEvents.ChangedXpCollection, AddressOf EhChangedXpCollectionEventHandler
        End Sub
        Sub New(XPBaseCollection As XPBaseCollection)
            Me.New()
            Me.XPBaseCollection = XPBaseCollection
        End Sub

        Public Property XPBaseCollection As XPBaseCollection
            Get
                Return _XPBaseCollection
            End Get
            Set(value As XPBaseCollection)
                _XPBaseCollection = value
                ' The class full name is cached here so the handler can compare plain strings;
                ' setting Nothing leaves it Nothing.
                FullTypeName = _XPBaseCollection?.GetObjectClassInfo()?.FullName
            End Set
        End Property


        Private Sub EhChangedXpCollectionEventHandler(Sender As Object, e As GlobalEvents.ChangedXpCollectionEventArgs)

            If FullTypeName <> e.FullTypeName Then Exit Sub

            ' The collection that raised the change is skipped, so it is not reloaded in response
            ' to its own change.
            If XPBaseCollection IsNot e.XPBaseCollection Then
                XPBaseCollection.Reload()
                e.CountReloaded += 1
            End If

        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            RemoveHandler GlobalEvents.ChangedXpCollection, AddressOf EhChangedXpCollectionEventHandler
        End Sub


    End Class

End Namespace
