' Builds a tree of TreeItem nodes from a flat list in which each item carries its own key and its
' parent's key, both read by reflection through the named properties. Items whose parent key
' equals RootKey go straight under Root. Each remaining item is then attached, one per pass, to
' the placed node whose key matches its parent key. Every pass rescans the leftovers from the
' start, so siblings keep their input order. Items that never find a placed parent stop the build
' with an exception. For example, with RootKey 0, (1,0), (2,1), (3,1) and (4,2) give Root → 1 → {2
' → 4, 3}.
Option Strict On
Option Explicit On

Imports DorraLor.Ex
Imports DorraLor.Extensions

Namespace Helpers
Public Class CreateTreeListHelper(Of tKey, tItem)
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
#Region "TreeItem"
    ''' <summary>
    ''' Node of the built tree: Root holds an item of Nothing, and every other node wraps one input
    ''' item.
    ''' </summary>
    Public Class TreeItem
        '****************************************************************************************
#Region "Lifecylce"
        '----------------------------------------------------------------------------------------
        Public Sub New(ByVal Item As tItem)
            Me.Item = Item
        End Sub
#End Region

        '****************************************************************************************
#Region "Properties"
        Public Property Item() As tItem
        Public Property ParentItem() As TreeItem
        Public Property SubItems() As New List(Of TreeItem)
#End Region

        '****************************************************************************************
#Region "ToString"
        Public Overrides Function ToString() As String
            Return String.Format("{0}, ({1})", Item, SubItems.Count)
        End Function
#End Region
    End Class
#End Region

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
#Region "Helper class"
    ''' <summary>
    ''' Reads one named property of an item by reflection and casts the value to tKey. The
    ''' constructor builds one helper for the key and one for the parent key.
    ''' </summary>
    Private Class GetKeyHelper
        '****************************************************************************************
#Region "Lifecylce"
        Sub New(ByVal PropertyInfo As Reflection.PropertyInfo)
            Me.PropertyInfo = PropertyInfo
        End Sub
#End Region

        '****************************************************************************************
#Region "Variables"
        Private PropertyInfo As Reflection.PropertyInfo
#End Region

        '****************************************************************************************
#Region "Procedures"
        Default Public ReadOnly Property Key(ByVal Item As tItem) As tKey
            Get
                ' If the property name was not found, PropertyInfo is Nothing and this line fails
                ' on the first read. A value that cannot be cast to tKey fails here too.
                Return CType(PropertyInfo.GetValue(Item), tKey)
            End Get
        End Property
#End Region
    End Class
#End Region

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
#Region "Lifecycle"
    '-------------------------------------------------------------------------
    Public Sub New(ByVal ItemList As IEnumerable(Of tItem), ByVal KeyPropertyname As String, ByVal ParentKeyPropertyname As String, ByVal RootKey As tKey)
        ' An empty list leaves Root with no sub-items and does no property lookup.
        If ItemList.Count > 0 Then
            Dim Item As tItem
            Dim t As Type = GetType(tItem)
            KeyHelper = New GetKeyHelper(t.GetProperty(KeyPropertyname))
            ParentKeyHelper = New GetKeyHelper(t.GetProperty(ParentKeyPropertyname))

            ' A copy is taken so the caller's sequence is never changed while items are removed.
            Dim WorkList As New List(Of tItem)(ItemList)

            'add Main items
            Dim FeedList As List(Of tItem) = GetItemsMitParentKey(WorkList, RootKey, True)
            ' Without at least one first-level item no node could ever match, so the build stops
            ' here.
            If FeedList.Count = 0 Then Throw New ExceptionInfo(String.Format("Es gibt kein TreeItem mit dem RootKey='{0}'.", RootKey.ToString))

            Dim ListToLoop As New List(Of TreeItem)

            For Each Item In FeedList
                Dim TreeItem As New TreeItem(Item)

                Root.SubItems.Add(TreeItem)
                ListToLoop.Add(TreeItem)
            Next

            'add subitems
            Do While WorkList.Count > 0
                Dim FeedItem As TreeItem = Nothing
                Dim FeedDaten As tItem = Nothing

                For Each Item In WorkList
                    ' Object.Equals compares the two tKey values, so equal keys match even when
                    ' they are separate boxed objects.
                    FeedItem = ListToLoop.FindFirst(Function(x) Object.Equals(KeyHelper.Key(x.Item), ParentKeyHelper.Key(Item)))
                    If FeedItem Is Nothing = False Then
                        FeedDaten = Item
                        Exit For
                    End If
                Next

                ' No leftover item has a placed parent. This happens with orphans or cycles, so no
                ' pass could make progress. The exception message carries each leftover item's
                ' parent key.
                If FeedItem Is Nothing Then
                    Dim WorkString As String

                    WorkString = ""
                    For Each Item In WorkList
                        ThRef(WorkString, Convert.ToString(ParentKeyHelper.Key(Item)), ", ")
                    Next
                    Throw New ExceptionInfo(String.Format("Beim Erstellen des Tree bleiben folgende Items übrig:{0}{1}", vbCrLf, WorkString))
                End If

                ' Removing the item before the next pass makes the loop shrink by exactly one item
                ' per pass, so it ends.
                WorkList.Remove(FeedDaten)

                Dim NewItem As New TreeItem(FeedDaten)
                FeedItem.SubItems.Add(NewItem)
                ' ParentItem is set only here, for nodes below the first level.
                NewItem.ParentItem = FeedItem
                ListToLoop.Add(NewItem)
            Loop
        End If
    End Sub
#End Region

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
#Region "Variables"
    Public Root As New TreeItem(Nothing)
    Private KeyHelper As GetKeyHelper
    Private ParentKeyHelper As GetKeyHelper
#End Region

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
#Region "Procedures"
    ''' <summary>
    ''' Collects the items whose parent key equals ParentKey. When RemoveFounded is set, it then
    ''' takes them out of Items. Removal happens in a second loop because a List cannot change
    ''' during its own For Each.
    ''' </summary>
    Private Function GetItemsMitParentKey(ByVal Items As List(Of tItem), ByVal ParentKey As tKey, ByVal RemoveFounded As Boolean) As List(Of tItem)
        Dim FeedList As New List(Of tItem)
        Dim Item As tItem

        For Each Item In Items
            If Object.Equals(ParentKey, ParentKeyHelper.Key(Item)) Then FeedList.Add(Item)
        Next

        If RemoveFounded Then
            For Each Item In FeedList
                Items.Remove(Item)
            Next
        End If

        Return FeedList
    End Function
#End Region
End Class
End Namespace
