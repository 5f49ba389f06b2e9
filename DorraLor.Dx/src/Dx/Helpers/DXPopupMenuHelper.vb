' Builds and shows a DevExpress popup menu. The helper wraps one DXPopupMenu and creates an empty
' one when none is given. Its instance Add_ methods create sub-menus, buttons, named buttons and
' check items, and each one places its item through Add_Item, so BeforeIndex is handled the same
' way for all of them. When no collection is passed, the root menu's items are used. Show displays
' the menu in the standard view with the default skin, either at the mouse position or at a given
' client point.
Imports DevExpress.Utils.Menu
Imports DevExpress.LookAndFeel

Namespace Dx.Helpers
Public Class DXPopupMenuHelper

#Region "DXPopupMenu"
    Public Property DXPopupMenu As DXPopupMenu
    Public Sub New()
        Me.New(Nothing)
    End Sub

    Public Sub New(ByVal DXPopupMenu As DXPopupMenu)
        Me.DXPopupMenu = DXPopupMenu
        If Me.DXPopupMenu Is Nothing Then Me.DXPopupMenu = New DXPopupMenu
    End Sub

#End Region

    ''' <summary>
    ''' Targets the given sub-menu's items, or passes Nothing so the item lands in the root menu.
    ''' BeginGroup and Tag stay at their defaults, and the new item is always appended.
    ''' </summary>
    Public Function Add_SubItem(caption As String, image As Image, Optional beforePopup As EventHandler = Nothing, Optional DXSubMenuItem As DXSubMenuItem = Nothing) As DXSubMenuItem
        Dim Items As DXMenuItemCollection = Nothing
        If DXSubMenuItem IsNot Nothing Then Items = DXSubMenuItem.Items
        Return Add_SubItem(caption, image, Items, , beforePopup)
    End Function

    Public Function Add_SubItem(caption As String, image As Image, Items As DXMenuItemCollection, Optional BeforeIndex As Integer = -1, Optional beforePopup As EventHandler = Nothing, Optional BeginGroup As Boolean = False, Optional Tag As Object = Nothing) As DXSubMenuItem
        If Items Is Nothing Then Items = DXPopupMenu.Items
        Dim ret As New DXSubMenuItem(caption, beforePopup)
        ret.Image = image
        ret.BeginGroup = BeginGroup
        ret.Tag = Tag
        Add_Item(Items, ret, BeforeIndex)
        Return ret
    End Function

    Public Function Add_ButtonItem(caption As String, Items As DXMenuItemCollection, image As Image, Optional BeforeIndex As Integer = -1, Optional BeginGroup As Boolean = False, Optional click As EventHandler = Nothing, Optional Tag As Object = Nothing) As DXMenuItem
        If Items Is Nothing Then Items = DXPopupMenu.Items
        Dim ret As New DXMenuItem(caption, click, image)
        ret.Tag = Tag
        ret.BeginGroup = BeginGroup
        Add_Item(Items, ret, BeforeIndex)
        Return ret
    End Function

    Public Function Add_ButtonItemMitName(Name As String, caption As String, Optional Items As DXMenuItemCollection = Nothing, Optional image As Image = Nothing,
                                          Optional BeforeIndex As Integer = -1, Optional BeginGroup As Boolean = False, Optional click As EventHandler = Nothing, Optional Tag As Object = Nothing) As DXMenuItemMitName
        If Items Is Nothing Then Items = DXPopupMenu.Items
        ' DXMenuItemMitName receives the image, group flag, click handler and tag in its
        ' constructor, so nothing is set on it afterwards here.
        Dim ret As New DXMenuItemMitName(Name, caption, image, BeginGroup, click, Tag)
        Add_Item(Items, ret, BeforeIndex)
        Return ret
    End Function

    Public Function Add_CheckItem(caption As String, Items As DXMenuItemCollection, image As Image, Checked As Boolean, Optional BeforeIndex As Integer = -1, Optional BeginGroup As Boolean = False, Optional CheckChanged As EventHandler = Nothing, Optional Tag As Object = Nothing) As DXMenuCheckItem
        If Items Is Nothing Then Items = DXPopupMenu.Items
        Dim ret As New DXMenuCheckItem(caption, Checked, image, CheckChanged)
        ret.Tag = Tag
        ret.BeginGroup = BeginGroup
        Add_Item(Items, ret, BeforeIndex)
        Return ret
    End Function

    Public Sub Add_Item(Items As DXMenuItemCollection, Item As DXMenuItem, Optional BeforeIndex As Integer = -1)
        If Items Is Nothing Then Items = DXPopupMenu.Items
        ' A negative BeforeIndex or an empty collection appends the item. Otherwise the item is
        ' inserted at BeforeIndex: with three items and BeforeIndex 1, the new item becomes the
        ' second. With an empty collection, BeforeIndex 0 also appends.
        If BeforeIndex < 0 Or Items.Count = 0 Then
            Items.Add(Item)
        Else
            Items.Insert(BeforeIndex, Item)
        End If
    End Sub

    ''' <summary>
    ''' The shared variant needs no helper instance and ignores any index. It always appends, to the
    ''' sub-menu when one is given and otherwise to the menu's top level.
    ''' </summary>
    Public Shared Function Add_Item(Menu As DXPopupMenu, caption As String, click As EventHandler, image As Image, Optional DXSubMenuItem As DXSubMenuItem = Nothing, Optional BeginGroup As Boolean = False, Optional Tag As Object = Nothing) As DXMenuItem
        Dim Items As DXMenuItemCollection = Menu.Items
        If DXSubMenuItem IsNot Nothing Then Items = DXSubMenuItem.Items
        Dim Item As New DXMenuItem(caption, click, image)
        Item.Tag = Tag
        Item.BeginGroup = BeginGroup
        Items.Add(Item)
        Return Item
    End Function

    ''' <summary>
    ''' Only top-level items are searched, not the contents of sub-menus. The first item whose
    ''' string Tag equals Tag is returned, and Nothing is returned when none matches.
    ''' </summary>
    Public Shared Function Hole_DXMenuItem_Mit_Tag(Menu As DXPopupMenu, Tag As String) As DXMenuItem
        For Each Item As DXMenuItem In Menu.Items
            Dim ItemTag As String = TryCast(Item.Tag, String)
            If ItemTag = Tag Then Return Item
        Next
        Return Nothing
    End Function

    Public Sub Show(parentControl As Control)
        ' The screen mouse position is converted into parentControl's client coordinates, which
        ' the other Show overload expects.
        Dim Pc As Point = parentControl.PointToClient(Control.MousePosition)
        Show(parentControl, Pc)
    End Sub

    Public Sub Show(parentControl As Control, Pclient As Point)
        ' A menu with no visible items is not shown at all.
        If DXPopupMenu.Items.VisibleItemCount = 0 Then Exit Sub
        DXPopupMenu.MenuViewType = MenuViewType.Standard
        Dim lookandfeel As UserLookAndFeel = UserLookAndFeel.Default
        CType(DXPopupMenu, IDXDropDownControl).Show(New SkinMenuManager(lookandfeel), parentControl, Pclient)
    End Sub

End Class
End Namespace
