' Extension methods for DevExpress DXMenuItemCollection that create or insert menu items and look
' them up. Both creating functions build the item and hand it to the Sub AddMenuItem, which sets
' Image, Tag and BeginGroup and then chooses between appending and inserting. The lookup functions
' return the first match by caption or by tag text, and the Contains functions only test those
' results against Nothing.
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid.Views.Grid

Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports System.Windows.Forms


Namespace Extensions

Public Module ExtensionDXMenuItemCollection
#Region "Menü"

    <System.Runtime.CompilerServices.Extension()>
    Public Function AddMenuItem(Items As DXMenuItemCollection, Caption As String,
        Position As Integer, Image As Image,
        click As EventHandler, BeginGroup As Boolean,
        Tag As Object) As DXMenuItem
        Dim Item As New DXMenuItem(Caption, click)
        AddMenuItem(Items, Item, Position, Image, BeginGroup, Tag)
        Return Item
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function AddSubMenuItem(Items As DXMenuItemCollection, Caption As String,
                             Position As Integer, Image As Image, BeginGroup As Boolean,
                             Tag As Object) As DXSubMenuItem

        ' A submenu item is created without a click handler, unlike the plain item built by the
        ' first AddMenuItem.
        Dim Item As New DXSubMenuItem(Caption)
        AddMenuItem(Items, Item, Position, Image, BeginGroup, Tag)
        Return Item
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Sub AddMenuItem(Items As DXMenuItemCollection, Item As DXMenuItem, Position As Integer, Image As Image, BeginGroup As Boolean, Tag As Object)
        Item.Image = Image
        Item.Tag = Tag
        Item.BeginGroup = BeginGroup
        ' Any Position outside 0 to Count-1 appends. With three items, Position 3 or -1 adds at
        ' the end, and Position 1 inserts before the current second item; an empty collection
        ' always appends.
        If Position < 0 Or Position > Items.Count - 1 Then
            Items.Add(Item)
        Else
            Items.Insert(Position, Item)
        End If
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Function ContainsItemWithCaption(Items As DXMenuItemCollection, Caption As String) As Boolean
        Return ItemByCaption(Items, Caption) IsNot Nothing
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ContainsItemWithTagText(Items As DXMenuItemCollection, TagText As String) As Boolean
        Return ItemByTagText(Items, TagText) IsNot Nothing
    End Function

    ''' <summary>The first item with this caption, or Nothing.</summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ItemByCaption(Items As DXMenuItemCollection, Caption As String) As DXMenuItem
        Return Items.Cast(Of DXMenuItem).FirstOrDefault(Function(x) x.Caption = Caption)
    End Function

    ''' <summary>The first item whose Tag, as text, equals TagText, or Nothing.</summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ItemByTagText(Items As DXMenuItemCollection, TagText As String) As DXMenuItem
        ' Items whose Tag is Nothing are skipped, so an untagged item can never be found by tag
        ' text.
        Return Items.Cast(Of DXMenuItem).FirstOrDefault(Function(x) x.Tag IsNot Nothing AndAlso x.Tag.ToString = TagText)
    End Function

#End Region

End Module
End Namespace
