' Adds a layout submenu with save, delete, load and info entries, either to a DevExpress popup
' menu (DXMenuItemCollection) or to a bar menu (BarItemLinkCollection). Captions come from the
' AutoLayoutProvider GlobalSettings.Texts and pass through GetReplacecCaptionText. Each entry is
' added only when its handler is not Nothing, and Row counts positions so the entries stay in
' order without gaps. The bar overload creates the submenu and hands it to AddLayoutMenuToSubMenu,
' which can also fill a BarSubItem the caller already has.
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars


Imports DorraLor.AutoLayoutProvider
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.Extensions

Namespace Dx
Public Class FktMenu

    Public Shared Sub AddLayoutMenu(UsedComp As cUseComponent, Items As DXMenuItemCollection, ItemPosition As Integer, EH_ClickSave As EventHandler, EH_ClickDelete As EventHandler,
                                   EH_ClickLoad As EventHandler, EH_ClickInfo As EventHandler, Optional Tag As Object = Nothing)

        ' Only this popup-menu overload checks HasDatabase; the bar overloads add their items
        ' without that check.
        If Global.DorraLor.AutoLayoutProvider.GlobalSettings.DatabaseHelper.HasDatabase(UsedComp) = False Then Exit Sub

        Dim Texts As cTexts = Global.DorraLor.AutoLayoutProvider.GlobalSettings.Texts
        Dim Row As Integer = 0
        ' The layout key is appended in parentheses; key "Main" turns the save caption into
        ' "<caption> (Main)".
        Dim key As String = UsedComp.AutoLayout.Key

        Dim subMenuItem = Items.AddSubMenuItem(Texts.Layout, ItemPosition, DorraLor.Images.Bitmaps.Layout_16, False, Tag)

        If EH_ClickSave Is Nothing = False Then
            ' In this overload only the save caption carries the key; the delete, load and info
            ' captions do not.
            subMenuItem.Items.AddMenuItem(UsedComp.GetReplacecCaptionText(Texts.MenuCaptionLayoutSave) & $" ({key})",
                                          Row, DorraLor.Images.Bitmaps.Save_16,
                                          EH_ClickSave, False, Tag)
            Row += 1
        End If

        ' Row example: without a save handler, delete goes to position 0, load to 1 and info to 2.
        If EH_ClickDelete Is Nothing = False Then
            subMenuItem.Items.AddMenuItem(UsedComp.GetReplacecCaptionText(Texts.MenuCaptionLayoutDelete),
                                          Row, DorraLor.Images.Bitmaps.delete_14,
                                          EH_ClickDelete, False, Tag)
            Row += 1
        End If

        If EH_ClickLoad Is Nothing = False Then
            ' The load and info items pass True where save and delete pass False for the same
            ' argument.
            subMenuItem.Items.AddMenuItem(UsedComp.GetReplacecCaptionText(Texts.MenuCaptionLayoutLoad),
                                          Row, DorraLor.Images.Bitmaps.refresh_16,
                                          EH_ClickLoad, True, Tag)
            Row += 1
        End If
        If EH_ClickInfo Is Nothing = False Then
            subMenuItem.Items.AddMenuItem(UsedComp.GetReplacecCaptionText(Texts.MenuCaptionLayoutItemInfo),
                                          Row, DorraLor.Images.Bitmaps.info_16,
                                          EH_ClickInfo, True, Tag)
            Row += 1
        End If

    End Sub

    ''' <summary>
    ''' The bar overload takes no load handler, so its submenu has at most save, delete and info.
    ''' </summary>
    Public Shared Sub AddLayoutMenu(UsedComp As cUseComponent, Items As BarItemLinkCollection, ItemPosition As Integer,
                                    EH_ClickSave As ItemClickEventHandler, EH_ClickDelete As ItemClickEventHandler, EH_ClickInfo As ItemClickEventHandler,
                                    Optional Tag As Object = Nothing)

        Dim Texts As cTexts = Global.DorraLor.AutoLayoutProvider.GlobalSettings.Texts
        Dim Row As Integer = 0
        Dim ItemPaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu

        ' The submenu link is inserted at ItemPosition, and its Item is the BarSubItem that
        ' receives the entries.
        Dim subMenuItem As DevExpress.XtraBars.BarItemLink = Items.AddBarSubMenu("LoadSave", Texts.Layout, ItemPosition, True,
                                                                                 DorraLor.Images.Bitmaps.Layout_16, ItemPaintStyle, "", Nothing, Tag)

        Dim subMenu As DevExpress.XtraBars.BarSubItem = subMenuItem.Item

        AddLayoutMenuToSubMenu(UsedComp, subMenu, EH_ClickSave, EH_ClickDelete, EH_ClickInfo, Tag)

    End Sub

    ''' <summary>
    ''' Fills the given BarSubItem starting at position 0, next to any links it already has; every
    ''' caption here carries the layout key.
    ''' </summary>
    Public Shared Sub AddLayoutMenuToSubMenu(UsedComp As cUseComponent, BarSubItem As BarSubItem,
                                             EH_ClickSave As ItemClickEventHandler, EH_ClickDelete As ItemClickEventHandler, EH_ClickInfo As ItemClickEventHandler,
                                    Optional Tag As Object = Nothing)

        Dim ItemPaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        Dim Texts As cTexts = Global.DorraLor.AutoLayoutProvider.GlobalSettings.Texts
        Dim Row As Integer = 0
        Dim key As String = UsedComp.AutoLayout.Key
        ' Each added button advances Row, so a missing handler leaves no empty slot.
        If EH_ClickSave Is Nothing = False Then
            BarSubItem.ItemLinks.AddBarButton("", UsedComp.GetReplacecCaptionText(Texts.MenuCaptionLayoutSave) & $" ({key})",
                                          Row, False,
                                         DorraLor.Images.Bitmaps.Save_16, ItemPaintStyle, "",
                                        EH_ClickSave, Tag)
            Row += 1
        End If

        If EH_ClickDelete Is Nothing = False Then
            BarSubItem.ItemLinks.AddBarButton("", UsedComp.GetReplacecCaptionText(Texts.MenuCaptionLayoutDelete) & $" ({key})",
                                          Row, False,
                                         DorraLor.Images.Bitmaps.delete_14, ItemPaintStyle, "",
                                        EH_ClickDelete, Tag)
            Row += 1
        End If

        If EH_ClickInfo Is Nothing = False Then
            BarSubItem.ItemLinks.AddBarButton("", UsedComp.GetReplacecCaptionText(Texts.MenuCaptionLayoutItemInfo) & $" ({key})",
                                          Row, False,
                                         DorraLor.Images.Bitmaps.info_16, ItemPaintStyle, "",
                                        EH_ClickInfo, Tag)
            Row += 1
        End If

    End Sub

End Class
End Namespace
