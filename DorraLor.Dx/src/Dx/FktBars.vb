' Helpers for DevExpress bar menus: enabling or hiding items in bulk, creating buttons under a
' sub-menu, reading screen positions and sizes, and collecting or removing bar items. All methods
' are stateless and shared. The collectors walk item-link collections, descending into sub-menus
' when asked, and the Remove_* methods feed those lists into the owning BarManager's Items
' collection. Screen rectangle and bar size are read through non-public DevExpress members found
' by reflection.
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Controls
Imports System.Drawing
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Namespace Dx
Public Class FktBars
    Public Enum ButtonArt
        Button
        CheckButton
        BarSubItem
    End Enum
    ''' <summary>
    ''' Sets Enabled on every non-null item given; Nothing entries are skipped, so callers can pass
    ''' optional items directly.
    ''' </summary>
    Public Shared Sub Enablen(ByVal Wie As Boolean, ByVal ParamArray BarItems() As BarItem)
        For Each BarItem As BarItem In BarItems
            If BarItem Is Nothing Then Continue For
            BarItem.Enabled = Wie
        Next
    End Sub
    Public Shared Sub Visiblen(ByVal Wie As Boolean, ByVal ParamArray BarItems() As BarItem)
        ' True maps to Always and False to Never; the intermediate states are never produced here.
        Dim Vis As BarItemVisibility = If(Wie = True, BarItemVisibility.Always, BarItemVisibility.Never)
        For Each BarItem As BarItem In BarItems
            If BarItem Is Nothing Then Continue For
            BarItem.Visibility = Vis
        Next
    End Sub
    ''' <summary>
    ''' Only Always counts as visible; OnlyInCustomizing and OnlyInRuntime both give False.
    ''' </summary>
    Public Shared Function GetBoll_von_Vis(ByVal Vis As BarItemVisibility) As Boolean
        GetBoll_von_Vis = Vis = BarItemVisibility.Always
    End Function
    Public Shared Function Add_BarButton_Unter_BarSubItem(ByVal wo As BarSubItem,
                                   ByVal Name As String, ByVal Caption As String,
                                   Optional ByVal Hint As String = "",
                                   Optional ByVal Glyph As Image = Nothing,
                                   Optional ByVal PaintStyle As BarItemPaintStyle = BarItemPaintStyle.CaptionGlyph,
                                   Optional ByRef resBarItemLink As BarItemLink = Nothing,
                                   Optional ByVal BeginGroup As Boolean = False,
                                   Optional ByVal ButtonArt As ButtonArt = ButtonArt.Button,
                                   Optional ByVal ItemClick As ItemClickEventHandler = Nothing) As BarItem

        ' If the sub-menu's manager already holds an item with this Name, nothing is added,
        ' Nothing is returned and resBarItemLink keeps its incoming value.
        Dim res As BarItem = wo.Manager.Items(Name)
        If res IsNot Nothing Then Return Nothing
        Add_BarButton_Unter_BarSubItem = Add_BarButton_Unter_BarSubItem(wo.ItemLinks, Name, Caption, Hint, Glyph, PaintStyle, resBarItemLink, BeginGroup, ButtonArt, ItemClick)
    End Function
    ''' <summary>
    ''' Does no duplicate-name check. It builds the item type chosen by ButtonArt, fills its display
    ''' properties, wires the optional click handler, adds it to the link collection and returns the
    ''' new item, with its link passed back through resBarItemLink.
    ''' </summary>
    Public Shared Function Add_BarButton_Unter_BarSubItem(ByVal woItemLinks As BarItemLinkCollection,
                                   ByVal Name As String, ByVal Caption As String,
                                   Optional ByVal Hint As String = "",
                                   Optional ByVal Glyph As Image = Nothing,
                                   Optional ByVal PaintStyle As BarItemPaintStyle = BarItemPaintStyle.CaptionGlyph,
                                   Optional ByRef resBarItemLink As BarItemLink = Nothing,
                                   Optional ByVal BeginGroup As Boolean = False,
                                   Optional ByVal ButtonArt As ButtonArt = ButtonArt.Button,
                                   Optional ByVal ItemClick As ItemClickEventHandler = Nothing) As BarItem

        Dim Btn As BarItem = Nothing
        Select Case ButtonArt
            Case ButtonArt.Button : Btn = New BarButtonItem
            Case ButtonArt.BarSubItem : Btn = New BarSubItem
            Case ButtonArt.CheckButton : Btn = New BarCheckItem
        End Select

        With Btn
            .Name = Name
            .Caption = Caption
            .Hint = Hint
            .Glyph = Glyph
            .PaintStyle = PaintStyle
            If ItemClick IsNot Nothing Then AddHandler .ItemClick, ItemClick
        End With
        resBarItemLink = woItemLinks.Add(Btn)
        ' BeginGroup belongs to the link rather than the item, so it can only be set after the
        ' link exists.
        resBarItemLink.BeginGroup = BeginGroup
        Add_BarButton_Unter_BarSubItem = Btn
    End Function
    ''' <summary>
    ''' Uses only the item's first link; an item with no links yields an empty rectangle at 0,0.
    ''' </summary>
    Public Shared Function GetLinksScreenRect_L0(BarItem As BarItem) As Rectangle
        If BarItem.Links.Count = 0 Then
            Return New Rectangle(0, 0, 0, 0)
        Else
            Return GetLinksScreenRect(BarItem.Links(0))
        End If
    End Function
    Public Shared Function GetLinksScreenRect(link As BarItemLink) As Rectangle
        ' Link.Bounds is relative to the control that draws the link, which is reached through the
        ' non-public BarControl property, so RectangleToScreen can turn it into screen
        ' coordinates.
        Dim prp As PropertyInfo = GetType(BarItemLink).GetProperty("BarControl", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim barControl As Control = CType(prp.GetValue(link, Nothing), Control)
        Return barControl.RectangleToScreen(link.Bounds)
    End Function
    ''' <summary>
    ''' Returns one entry per link, without recursion, so an item linked twice appears twice.
    ''' </summary>
    Public Shared Function Hole_BarSubItems_Items(BSI As BarSubItem) As List(Of BarItem)
        Hole_BarSubItems_Items = New List(Of BarItem)
        For Each itm As BarItemLink In BSI.ItemLinks
            Hole_BarSubItems_Items.Add(itm.Item)
        Next
    End Function
    ''' <summary>
    ''' The children are removed first and the sub-menu itself afterwards, so the returned list ends
    ''' with BSI.
    ''' </summary>
    Public Shared Function Remove_Alle_Items_Von_BSI_MitBsi(BSI As BarSubItem) As List(Of BarItem)
        Remove_Alle_Items_Von_BSI_MitBsi = Remove_Alle_Items_Von_BSI(BSI)
        Remove_Alle_Items_Von_BSI_MitBsi.AddRange(Remove_Items({BSI}))
    End Function

    Public Shared Function Remove_Alle_Items_Von_BSI(BSI As BarSubItem) As List(Of BarItem)
        ' Works on a copied list rather than BSI.ItemLinks, so the removals do not change the
        ' collection being enumerated.
        Dim Items As List(Of BarItem) = Hole_BarSubItems_Items(BSI)
        Return Remove_Items(Items.ToArray)
    End Function
    Public Shared Function Remove_Items_Where(Items As IEnumerable(Of BarItem), Match As Func(Of BarItem, Boolean)) As List(Of BarItem)
        Dim Items2 As BarItem() = Items.Where(Match).ToArray
        Return Remove_Items(Items2)
    End Function
    ''' <summary>
    ''' The first item's manager brackets the loop with BeginUpdate/EndUpdate, while each item is
    ''' removed through its own Manager. An empty array returns an empty list and touches no
    ''' manager.
    ''' </summary>
    Public Shared Function Remove_Items(Items As BarItem()) As List(Of BarItem)
        Remove_Items = New List(Of BarItem)
        If Items.Count = 0 Then Exit Function
        Dim mgr As BarManager = Items(0).Manager
        mgr.BeginUpdate()
        For Each Itm As BarItem In Items
            Itm.Manager.Items.Remove(Itm)
            Remove_Items.Add(Itm)
        Next
        mgr.EndUpdate()
    End Function
    ''' <summary>
    ''' The type test uses IsAssignableFrom, so subclasses of T are removed too. No BeginUpdate
    ''' bracket is used here.
    ''' </summary>
    Public Shared Function Remove_Alle_Items_Von_BSI_NurTyp(Of T As BarItem)(BSI As BarSubItem) As List(Of BarItem)
        Dim Typ As Type = GetType(T)
        Remove_Alle_Items_Von_BSI_NurTyp = New List(Of BarItem)
        Dim mgr As BarManager = BSI.Manager
        Dim Items As List(Of BarItem) = Hole_BarSubItems_Items(BSI)
        For Each itm As BarItem In Items
            If Typ.IsAssignableFrom(itm.GetType) Then
                mgr.Items.Remove(itm)
                Remove_Alle_Items_Von_BSI_NurTyp.Add(itm)
            End If
        Next
    End Function
    ''' <summary>
    ''' Scans links in order and stops at the first right-aligned one. For links A, B (left), C
    ''' (right), D (left) it returns B. It returns Nothing if the bar is empty or its first link is
    ''' right-aligned.
    ''' </summary>
    Public Shared Function Hole_letztes_BarItem_Links(Bar As Bar) As BarItemLink
        Hole_letztes_BarItem_Links = Nothing
        For Each Lnk As BarItemLink In Bar.ItemLinks
            Select Case Lnk.Alignment
                Case BarItemLinkAlignment.Right
                    Exit For
                Case Else
                    Hole_letztes_BarItem_Links = Lnk
            End Select
        Next
    End Function
    Public Shared Sub ShowPopup(ByVal dxPopupMenu As DXPopupMenu, parentControl As Control, pt As Point)
        ' The popup is shown through its IDXDropDownControl interface, with a menu manager skinned
        ' from the application's default look and feel.
        Dim dropDownControl As IDXDropDownControl = dxPopupMenu
        dropDownControl.Show(New SkinMenuManager(UserLookAndFeel.Default), parentControl, pt)
    End Sub
    ''' <summary>
    ''' ForceInitialize makes the manager build its bar controls first. The non-public barControl
    ''' field stays Nothing until the bar is created, and then -1,-1 is returned.
    ''' </summary>
    Public Shared Function GetBarSize(Bar As Bar, ForceInitialize As Boolean) As Size
        Dim mgr As BarManager = Bar.Manager
        If ForceInitialize Then mgr.ForceInitialize()
        Dim fi As FieldInfo = Bar.GetType.GetField("barControl", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim ctl As CustomBarControl = fi.GetValue(Bar)
        If ctl Is Nothing Then
            GetBarSize = New Size(-1, -1)
        Else
            GetBarSize = ctl.Size
        End If
    End Function
    Public Shared Function Remove_Alle_Items_Von_Bar(Bar As Bar, AuchItemsUnterSubItems As Boolean) As List(Of BarItem)
        ' Nested sub-item contents are collected only when AuchItemsUnterSubItems is True.
        Remove_Alle_Items_Von_Bar = Hole_Alle_Items_Von_Bar(Bar, AuchItemsUnterSubItems)
        ' The removal loop is wrapped in BeginUpdate/EndUpdate so the manager repaints once rather
        ' than once per item.
        Bar.Manager.BeginUpdate()
        For Each itm As BarItem In Remove_Alle_Items_Von_Bar
            Bar.Manager.Items.Remove(itm)
        Next
        Bar.Manager.EndUpdate()
    End Function
    Public Shared Function Hole_Alle_Items_Von_Bar(Bar As Bar, AuchItemsUnterSubItems As Boolean) As List(Of BarItem)
        Return Hole_Alle_Items_Von_ItemLinks(Bar.ItemLinks, AuchItemsUnterSubItems)
    End Function
    Public Shared Function Hole_Alle_Items_Von_BarSubItem(BSI As BarSubItem, AuchItemsUnterSubItems As Boolean) As List(Of BarItem)
        Return Hole_Alle_Items_Von_ItemLinks(BSI.ItemLinks, AuchItemsUnterSubItems)
    End Function
    ''' <summary>
    ''' Collects depth-first, each item before its contents. A sub-menu S holding x and y, followed
    ''' by button b, yields S, x, y, b.
    ''' </summary>
    Public Shared Function Hole_Alle_Items_Von_ItemLinks(BILs As BarItemLinkCollection, AuchItemsUnterSubItems As Boolean) _
            As List(Of BarItem)
        Hole_Alle_Items_Von_ItemLinks = New List(Of BarItem)
        For Each lnk As BarItemLink In BILs
            Hole_Alle_Items_Von_ItemLinks.Add(lnk.Item)
            If AuchItemsUnterSubItems Then
                If GetType(BarSubItem).IsAssignableFrom(lnk.Item.GetType) Then
                    Dim unter As List(Of BarItem) = Hole_Alle_Items_Von_BarSubItem(CType(lnk.Item, BarSubItem), True)
                    Hole_Alle_Items_Von_ItemLinks.AddRange(unter)
                End If
            End If
        Next
    End Function

End Class
End Namespace
