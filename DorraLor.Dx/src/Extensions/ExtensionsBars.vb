' Adds bar items to a bar link collection through one shared routine, AddBarItem. AddBarButton
' supplies a new BarButtonItem and AddBarSubMenu a new BarSubItem, and both pass every other
' argument straight through. AddBarItem sets the item's properties, links it at the requested
' position, marks the group start and hooks up the click handler, then returns the link rather
' than the item.
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraBars

Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports System.Windows.Forms


Namespace Extensions

Public Module ExtensionsBars
    ''' <summary>
    ''' PaintStyle defaults to Nothing, which for an enum parameter is its zero value.
    ''' </summary>
    <Extension()>
    Public Function AddBarButton(Value As BarItemLinkCollection, Name As String, Caption As String, Index As Integer, Optional BeginGroup As Boolean = False, Optional Image As System.Drawing.Image = Nothing,
                             Optional PaintStyle As BarItemPaintStyle = Nothing, Optional Hint As String = "",
                             Optional ItemClickEventHandler As ItemClickEventHandler = Nothing, Optional Tag As Object = Nothing) As BarItemLink

        Return AddBarItem(Value, New BarButtonItem, Name, Caption, Index, BeginGroup, Image, PaintStyle, Hint, ItemClickEventHandler, Tag)
    End Function

    <Extension()>
    Function AddBarSubMenu(Value As DevExpress.XtraBars.BarItemLinkCollection, Name As String, Caption As String, Index As Integer, BeginGroup As Boolean, Image As System.Drawing.Image,
                           PaintStyle As BarItemPaintStyle, Hint As String, Optional ItemClickEventHandler As ItemClickEventHandler = Nothing, Optional Tag As Object = Nothing) As BarItemLink

        Return AddBarItem(Value, New BarSubItem, Name, Caption, Index, BeginGroup, Image, PaintStyle, Hint, ItemClickEventHandler, Tag)
    End Function

    <Extension()>
    Function AddBarItem(Value As DevExpress.XtraBars.BarItemLinkCollection, BarItem As BarItem,
                        Name As String, Caption As String, Index As Integer, BeginGroup As Boolean, Image As System.Drawing.Image,
                           PaintStyle As BarItemPaintStyle, Hint As String, ItemClickEventHandler As ItemClickEventHandler, Tag As Object) As BarItemLink

        BarItem.Glyph = Image
        BarItem.PaintStyle = PaintStyle
        BarItem.Name = Name
        BarItem.Caption = Caption
        BarItem.Hint = Hint
        BarItem.Tag = Tag
        Dim Count = Value.Count
        Dim BarItemLink As BarItemLink
        ' Placement follows the same rule as the single-button helper: an index past the end
        ' appends, and a negative index inserts at position 0.
        If Index > Count - 1 Then
            BarItemLink = Value.Add(BarItem)
        Else
            If Index < 0 Then Index = 0
            BarItemLink = Value.Insert(Index, BarItem)
        End If

        ' BeginGroup is set on the item's first link. For the freshly created items passed in by
        ' the two wrappers, this is the link just added.
        BarItem.Links.Item(0).BeginGroup = BeginGroup
        If ItemClickEventHandler IsNot Nothing Then
            AddHandler BarItem.ItemClick, ItemClickEventHandler
        End If

        ' The link is returned, so callers reach the item through the link's Item property.
        Return BarItemLink
    End Function

End Module
End Namespace
