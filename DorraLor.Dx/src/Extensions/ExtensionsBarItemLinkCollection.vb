' Creates a BarButtonItem with glyph, paint style, name, caption and hint, places a link to it in
' a bar link collection, and returns the item itself rather than the link.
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

Public Module ExtensionsBarItemLinkCollection
    <Extension()> _
    Public Function AddBarButtonItem(BarItemLinkCollection As BarItemLinkCollection, Name As String, Caption As String, Index As Integer, Image As Image, Optional Hint As String = "", Optional ItemClickEventHandler As ItemClickEventHandler = Nothing, Optional BeginGroup As Boolean = False, _
                    Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.CaptionGlyph) As BarButtonItem

        Dim B As New BarButtonItem
        B.Glyph = Image
        B.PaintStyle = PaintStyle
        B.Name = Name
        B.Caption = Caption
        B.Hint = Hint

        Dim Count = BarItemLinkCollection.Count
        Dim BarItemLink As BarItemLink = Nothing
        ' An Index past the last link appends, and a negative Index becomes 0, so it inserts at
        ' the front. With two links, Index 5 appends and Index -1 inserts first.
        If Index > Count - 1 Then
            BarItemLink = BarItemLinkCollection.Add(B)
        Else
            If Index < 0 Then Index = 0
            BarItemLink = BarItemLinkCollection.Insert(Index, B)
        End If
        ' BeginGroup is set on the new link, not on the item.
        BarItemLink.BeginGroup = BeginGroup

        If ItemClickEventHandler IsNot Nothing Then
            AddHandler B.ItemClick, ItemClickEventHandler
        End If
        Return B
    End Function


End Module
End Namespace
