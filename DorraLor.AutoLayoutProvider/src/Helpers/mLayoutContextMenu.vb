Namespace Helpers
Public Module mLayoutContextMenu
    ''' <summary>
    ''' Shows the layout menu of UseComponent at Position (screen coordinates): a "Layout" submenu
    ''' (GlobalSettings.Texts) with Load, Save, Delete and Info, each only when its handler is given,
    ''' and only when the component has a database. ContextMenuStrip may hold further items of the
    ''' caller; Nothing: a new menu.
    ''' </summary>
    Public Sub CreateAndShowLayoutContextMenu(ByVal UseComponent As cUseComponent, ByVal Position As Point,
                                              ByVal EhClickSave As EventHandler, ByVal EhClickLoad As EventHandler,
                                              ByVal EhClickDelete As EventHandler, ByVal EhClickInfo As EventHandler,
                                              ByVal Control As Control, ByVal ContextMenuStrip As ContextMenuStrip)
        If ContextMenuStrip Is Nothing Then ContextMenuStrip = New ContextMenuStrip
        If GlobalSettings.DatabaseHelper.HasDatabase(UseComponent) Then
            Dim Texts As cTexts = GlobalSettings.Texts
            Dim SubMenu As New ToolStripMenuItem(Texts.Layout, Images.Images.Layout_16)
            If EhClickLoad IsNot Nothing Then SubMenu.DropDownItems.Add(UseComponent.GetReplacecCaptionText(Texts.MenuCaptionLayoutLoad), Images.Images.open_16, EhClickLoad)
            If EhClickSave IsNot Nothing Then SubMenu.DropDownItems.Add(UseComponent.GetReplacecCaptionText(Texts.MenuCaptionLayoutSave), Images.Images.Save_16, EhClickSave)
            If EhClickDelete IsNot Nothing Then SubMenu.DropDownItems.Add(UseComponent.GetReplacecCaptionText(Texts.MenuCaptionLayoutDelete), Images.Images.delete_14, EhClickDelete)
            If EhClickInfo IsNot Nothing Then SubMenu.DropDownItems.Add(UseComponent.GetReplacecCaptionText(Texts.MenuCaptionLayoutItemInfo), Images.Images.info_16, EhClickInfo)
            If SubMenu.DropDownItems.Count > 0 Then ContextMenuStrip.Items.Add(SubMenu)
        End If
        If ContextMenuStrip.Items.Count = 0 Then Exit Sub
        ContextMenuStrip.Show(Position)
    End Sub
End Module
End Namespace
