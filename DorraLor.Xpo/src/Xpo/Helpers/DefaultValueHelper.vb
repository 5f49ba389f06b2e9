' Applies preset values to objects added to an XPO collection: after each add to a loaded
' collection, every entry of DefaultValues is written to the new object's persistent member of
' that name.
Imports System
Imports System.Collections.Generic
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Metadata

Namespace Xpo.Helpers
''' <summary>
''' Erstellt die DefaultValues im XpoCollection Object
''' </summary>
Public Class DefaultValueHelper

  Public ReadOnly Property DefaultValues As New SortedDictionary(Of String, Object)

  Private WithEvents XPBaseCollection As XPBaseCollection

  Public Sub New(XPBaseCollection As XPBaseCollection)
    Me.XPBaseCollection = XPBaseCollection
  End Sub

  Private Sub XPBaseCollection_CollectionChanged(sender As Object, e As XPCollectionChangedEventArgs) Handles XPBaseCollection.CollectionChanged
    If XPBaseCollection.IsLoaded = False OrElse e.CollectionChangedType <> XPCollectionChangedType.AfterAdd Then Exit Sub

    Dim ClassInfo As XPClassInfo = XPBaseCollection.GetObjectClassInfo
    For Each Element In DefaultValues

        ' Entries apply in sorted key order; e.g. key "Status" with value 1 sets Status to 1 on
        ' the added object.
        ClassInfo.GetPersistentMember(Element.Key).SetValue(e.ChangedObject, Element.Value)
    Next
    Exit Sub

  End Sub

End Class
End Namespace
