' Watches an object graph for collection changes. The constructor walks public instance properties
' recursively and gathers every reachable object that implements INotifyCollectionChanged, then
' subscribes to each. Any notification sets IsChanged and forwards the original event through
' CollectionChanged. Objects holds the watched collections, so RemoveHandlers and ClearObjects
' detach through the same set.
Imports System.Collections.Specialized
Imports System.Reflection
Imports DorraLor.Extensions


Namespace Helpers

Public Class NestedCollectionChangedHelper

  'Pruefen ob sich in einer Autowiredclass oder displayclass etwas geaendert hat 


  Public Event Changed As EventHandler
  Private Objects As New HashSet(Of INotifyCollectionChanged)
  ''' <summary>
  ''' Objects whose properties were already scanned, compared by reference.
  ''' </summary>
  Private Visited As New List(Of Object)

  Public Property IsChanged As Boolean
    Get
      Return _IsChanged
    End Get
    Set(value As Boolean)
      ' Changed fires only when the flag actually flips. A burst of collection events therefore
      ' raises it once, and a caller resetting IsChanged to False raises it again.
      If _IsChanged = value Then Exit Property
      _IsChanged = value
      RaiseEvent Changed(Me, EventArgs.Empty)
    End Set
  End Property : Private _IsChanged As Boolean

  Public Event CollectionChanged As NotifyCollectionChangedEventHandler


  Public Sub New(obj As Object)
    AddObj(obj)
    AddHandlers()
  End Sub

  Private Sub AddObj(obj As Object)
    If obj Is Nothing Then Exit Sub
    Dim t As Type = obj.GetType
    ' A collection is recorded before the Select, so it is watched even though its items are not
    ' scanned below; the HashSet ignores repeats.
    If GetType(INotifyCollectionChanged).IsAssignableFrom(t) Then Objects.Add(obj)
    Select Case True
      Case t.IsValueType
      Case t.IsIEnumerable 'ist dann eine spezial Behandlung daher hier kein weiteres
      Case Else
        ' Comparing by reference stops endless recursion on cycles, such as a child property
        ' pointing back to its parent.
        If Visited.Exists(Function(v) v Is obj) Then Exit Sub
        Visited.Add(obj)
        Dim propinfos As PropertyInfo() = t.GetProperties(BindingFlags.Instance Or BindingFlags.Public)
        ' A getter that throws is skipped; the remaining properties are still scanned.
        For Each propInfo As PropertyInfo In propinfos
          Try
            Dim o As Object = propInfo.GetValue(obj)
            AddObj(o)
          Catch ex As Exception
          End Try
        Next
    End Select
  End Sub

  Private Sub EhCollectionChanged(sender As Object, e As NotifyCollectionChangedEventArgs)
    IsChanged = True

    RaiseEvent CollectionChanged(sender, e)
  End Sub

  ''' <summary>
  ''' Each call subscribes again, so calling it twice without RemoveHandlers doubles every
  ''' notification.
  ''' </summary>
  Public Sub AddHandlers()
    For Each o As INotifyCollectionChanged In Objects
      AddHandler o.CollectionChanged, AddressOf EhCollectionChanged
      Trace.WriteLine(o.GetType.Name)
    Next
  End Sub

  Public Sub RemoveHandlers()
    For Each o As INotifyCollectionChanged In Objects
      RemoveHandler o.CollectionChanged, AddressOf EhCollectionChanged
    Next
  End Sub

  Public Sub ClearObjects()
    RemoveHandlers()
    Objects.Clear()
  End Sub

End Class

End Namespace
