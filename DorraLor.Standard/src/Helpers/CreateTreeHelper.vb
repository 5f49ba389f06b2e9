' Builds trees out of flat item lists by matching each item's parent key against the other items'
' keys. PopulateTreeHelper reads both keys by reflection from named properties, links each item to
' its parent, keeps parentless items as roots and numbers their depth starting at 1;
' GetAllTreeItems then flattens the tree again. CreateITreeHelper reads keys through the ITreeItem
' interface instead and returns its roots sorted recursively by SortInParent. In both, an item
' whose parent key matches no item's key becomes a root, and every item's parent is found by a
' linear scan, so building takes time quadratic in the list size.
Imports System.Reflection
Imports DorraLor.Extensions
Namespace Helpers
    Public Class PopulateTreeHelper(Of tKey, tItem)

        Public Class TreeItem
            Property Item As tItem
            Property ParentItem As TreeItem
            Property SubItems As List(Of TreeItem) = New List(Of TreeItem)
            ''' <summary>
            ''' Stays -1 until SetLevel reaches the item, so items that no root leads to, such as
            ''' items whose parents form a cycle, keep -1.
            ''' </summary>
            Property Level As Integer = -1
            Public Sub New(Item As tItem)
                Me.Item = Item
            End Sub
            Public Overrides Function ToString() As String
                Return String.Format("L={0}, {1}, ({2})", Level, Item.ToString, SubItems.Count)
            End Function
        End Class

        Private KeyHelper, ParentKeyHelper As GetKeyHelper
        Public Result_RootList As New List(Of TreeItem)
        Public Sub New(ItemList As IEnumerable(Of tItem), KeyPropertyname As String, ParentKeyPropertyname As String)
            ' Empty input leaves Result_RootList empty and both key helpers unset.
            If ItemList.Count > 0 Then
                Dim T As Type = GetType(tItem)
                KeyHelper = New GetKeyHelper(T.GetProperty(KeyPropertyname))
                ParentKeyHelper = New GetKeyHelper(T.GetProperty(ParentKeyPropertyname))

                Dim lst As New List(Of TreeItem)
                For Each I In ItemList
                    lst.Add(New TreeItem(I))
                Next
                For Each I In lst
                    ' When several items share the wanted key, the first one in input order
                    ' becomes the parent.
                    I.ParentItem = GetTreeItemMitItemsParentKey(lst, I)
                    If I.ParentItem Is Nothing Then Result_RootList.Add(I) Else I.ParentItem.SubItems.Add(I)
                Next
                ' Roots get level 1, their children 2, and so on down each branch.
                SetLevel(Result_RootList, 1)
            End If
        End Sub
        Public Function GetAllTreeItems() As List(Of TreeItem)
            Dim lst As New List(Of TreeItem)
            ' AddItems adds a whole sibling list before descending into it, so roots A and B,
            ' where A has child A1 with child A2 and B has child B1, come out as A, B, A1, A2, B1.
            AddItems(Result_RootList, lst)
            Return lst
        End Function
        Private Sub SetLevel(Lst As List(Of TreeItem), Level As Integer)
            For Each TI In Lst
                TI.Level = Level
                SetLevel(TI.SubItems, Level + 1)
            Next
        End Sub
        Private Function GetTreeItemMitItemsParentKey(TreeItems As List(Of TreeItem), ItemMitParentKey As TreeItem) As TreeItem
            Dim K As tKey = ParentKeyHelper.Key(ItemMitParentKey.Item)
            For Each TI In TreeItems
                Dim Q As tKey = KeyHelper.Key(TI.Item)
                ' Object.Equals also treats two Nothing keys as equal, so an item with a Nothing
                ' parent key is attached under the first item with a Nothing key.
                If Object.Equals(K, Q) Then Return TI
            Next
            Return Nothing
        End Function
        Private Sub AddItems(LstQu As List(Of TreeItem), LstZi As List(Of TreeItem))
            LstZi.AddRange(LstQu)
            For Each TI In LstQu
                AddItems(TI.SubItems, LstZi)
            Next
        End Sub
        Private Class GetKeyHelper
            Private PropertyInfo As PropertyInfo
            Public Sub New(PropertyInfo As PropertyInfo)
                Me.PropertyInfo = PropertyInfo
            End Sub
            Default ReadOnly Property Key(Item As tItem) As tKey
                Get
                    ' The Object returned by reflection is converted to tKey on return.
                    Return PropertyInfo.GetValue(Item)
                End Get
            End Property
        End Class
    End Class

    Public Class CreateITreeHelper(Of tKey, tItem As Interfaces.ITreeItem(Of tKey))
        Public Shared Function GetTreeRootList(AllItems As IEnumerable(Of tItem)) As TreeItemLst
            Dim TmpTreeItemList As New TreeItemLst
            For Each I In AllItems
                TmpTreeItemList.Add(New TreeItem(I))
            Next
            Dim Result As New TreeItemLst
            For Each I In TmpTreeItemList
                ' The search covers all items, not only roots, so parents can sit at any depth.
                I.ParentItem = TmpTreeItemList.FindItemWithKey(I.Item.ParentKey)
                If I.ParentItem Is Nothing Then Result.Add(I)
            Next
            ' Children are attached in a separate pass after every parent link is set, in input
            ' order; the sort that follows reorders them.
            For Each I In TmpTreeItemList
                If I.ParentItem IsNot Nothing Then
                    I.ParentItem.SubItems.Add(I)
                End If
            Next
            Result.DoSort(True)
            Return Result
        End Function

        Public Class TreeItemLst
            Inherits List(Of TreeItem)
            Public Sub New()

            End Sub
            Public Sub New(TreeItems As IEnumerable(Of TreeItem))
                AddRange(TreeItems)
            End Sub
            Function FindItemWithKey(Key As tKey) As TreeItem
                ' Uses Object.Equals, so Nothing keys match each other.
                Return Me.FindFirst(Function(x) Object.Equals(x.Item.Key, Key))
            End Function
            Public Sub DoSort(AuchSubList As Boolean)
                Me.Sort()
                For Each I In Me
                    ' The recursion reaches every level below, as each sublist calls DoSort(True)
                    ' again.
                    If AuchSubList Then I.SubItems.DoSort(True)
                Next
            End Sub
        End Class
        Public Class TreeItem
            Implements IComparable(Of TreeItem)
            Property Item As tItem
            Property ParentItem As TreeItem
            Property SubItems As TreeItemLst
            Public Sub New(Item As tItem)
                SubItems = New TreeItemLst
                Me.Item = Item
            End Sub
            Public Overrides Function ToString() As String
                Return String.Format("{0}, ({1})", Item.ToString, SubItems.Count)
            End Function

            Public Function CompareTo(other As TreeItem) As Integer Implements IComparable(Of TreeItem).CompareTo
                ' An item without Item always reports itself as the greater one.
                If Item Is Nothing Then Return 1
                Return Item.SortInParent.CompareTo(other?.Item?.SortInParent)
            End Function
        End Class
    End Class

End Namespace
