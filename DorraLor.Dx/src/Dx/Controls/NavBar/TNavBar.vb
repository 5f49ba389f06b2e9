' A toolbar strip built on a DevExpress bar manager (Bm_NavBar2) with one top bar (bar_TOP) that
' keeps its own height fixed and offers helpers to create bar items and insert them into bar_TOP's
' links. By default, new items are inserted at the position of the TxtHeader caption item, which
' pushes the header to the right. Items registered in ButtonsToSetEnable have their enabled state
' recomputed each time the attached INavigation Control raises StatusChanged. Every resize, dock
' change and show is routed through DO_Resize, which applies _HeightReal and raises Changed so
' layout hosts can react. Assign Control before adding action buttons, because they receive it
' when they are constructed.
Imports DevExpress.Utils
Imports DevExpress.Utils.Controls
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ViewInfo
Imports DorraLor.Dx
Imports DorraLor.Dx.Controls.Grid
Imports DorraLor.En
Imports DorraLor.Extensions

Namespace Dx.Controls.NavBar
Partial Public Class TNavBar
  Implements System.ComponentModel.ISupportInitialize
  Implements IHeightAdaptable
  Implements IXtraResizableControl

#Region "Height "
  ''' <summary>
  ''' A negative value means "derive the height from the bar"; any value of 0 or more is used as the
  ''' fixed height.
  ''' </summary>
  Private Const coHeight As Integer = -1
  ''' <summary>
  ''' Backing store for _Height; it starts out in automatic mode.
  ''' </summary>
  Private m_HeightRuntime As Integer = coHeight

  <System.ComponentModel.DefaultValue(coHeight)>
  <System.ComponentModel.Description("für kleiner 0 wird automatisch gesetzt")>
  Public Property _Height As Integer
    Get
      Return m_HeightRuntime
    End Get
    Set(ByVal Value As Integer)
      ' Setting the value resizes the control at once rather than waiting for the next resize
      ' event.
      m_HeightRuntime = Value
      DO_Resize()
    End Set
  End Property

  ''' <summary>
  ''' This is the height actually applied. Explicit values of 0 or more pass straight through. In
  ''' automatic mode it uses bar_TOP's size from the manager, with 30 as a fallback when there is no
  ''' manager and 20 when the bar reports a negative height. Example: _Height = -1 and a bar height
  ''' of 26 gives 26.
  ''' </summary>
  Public ReadOnly Property _HeightReal As Integer
    Get
      If _Height < 0 Then
        If Bm_NavBar2 Is Nothing Then
          Return 30
        Else
          ' GetBarSize is asked for bar_TOP's size with the second argument False; only the height
          ' is used here.
          Dim BarHeight As Integer = Bm_NavBar2.GetBarSize(bar_TOP, False).Height
          If BarHeight < 0 Then
            Return 20
          Else
            Return BarHeight
          End If
        End If
      Else
        Return _Height
      End If
    End Get
  End Property

  Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
  End Sub

  ''' <summary>
  ''' At runtime only, the strip is forced to a transparent background with no padding. Inside the
  ''' designer these properties are left as they are.
  ''' </summary>
  Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    If Me.IsDesignerHosted() = False Then
      Me.BackColor = Color.Transparent
      Me.Padding = New Padding(0)
    End If
  End Sub

  ''' <summary>
  ''' Raised by DO_Resize only when the height really changes, so layout containers can recalculate.
  ''' </summary>
  Public Event Changed As EventHandler Implements IXtraResizableControl.Changed


  ''' <summary>
  ''' Reports to the layout host that no caption is shown for this control.
  ''' </summary>
  Public ReadOnly Property IsCaptionVisible As Boolean Implements IXtraResizableControl.IsCaptionVisible
    Get
      Return False
    End Get
  End Property

  ''' <summary>
  ''' Min and max height are both _HeightReal, so a layout container can stretch the strip
  ''' horizontally (20 to 3000) but never vertically.
  ''' </summary>
  Public Shadows ReadOnly Property MaxSize As Size Implements IXtraResizableControl.MaxSize
    Get
      Return New Size(3000, _HeightReal)
    End Get
  End Property

  Public Shadows ReadOnly Property MinSize As Size Implements IXtraResizableControl.MinSize
    Get
      Return New Size(20, _HeightReal)
    End Get
  End Property

  ''' <summary>
  ''' The graphics cache and the offered width are ignored; the height never depends on the width.
  ''' </summary>
  Public Function CalcHeight(cache As GraphicsCache, width As Integer) As Integer Implements IHeightAdaptable.CalcHeight
    Return _HeightReal
  End Function

  ''' <summary>
  ''' Only the transition to visible matters, because the bar may only report its real size once it
  ''' is shown.
  ''' </summary>
  Private Sub TNavBar_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
    If Visible Then
      DO_Resize()
    End If
  End Sub

  Private Sub TNavBar_DockChanged(sender As Object, e As EventArgs) Handles Me.DockChanged
    DO_Resize()
  End Sub

  ''' <summary>
  ''' Resize and SizeChanged both call DO_Resize. Setting Me.Height inside DO_Resize raises them
  ''' again, but the second pass finds the heights equal and stops.
  ''' </summary>
  Private Sub TNavBar_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    DO_Resize()
  End Sub

  Private Sub TNavBar_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
    DO_Resize()
  End Sub

  ''' <summary>
  ''' This is the single point where the height is enforced. It compares the current height with
  ''' _HeightReal, assigns it only when they differ and raises Changed only then, which keeps the
  ''' re-entrant resize events from looping.
  ''' </summary>
  Private Sub DO_Resize()
    Try
      Dim Height As Integer = _HeightReal
      If Me.Height <> Height Then
        Me.Height = Height
        RaiseEvent Changed(Me, New EventArgs)
      End If
    Catch ex As Exception

    End Try
  End Sub
#End Region

#Region "Control "
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  <System.ComponentModel.Browsable(False)>
  Public Property Control As Interfaces.INavigation
    Get
      Return _Control
    End Get
    Set(value As Interfaces.INavigation)
      _Control = value
      CheckCaptionFuerControl()
    End Set
  End Property

  ''' <summary>
  ''' Declared WithEvents so that _Control_StatusChanged follows whichever navigation object is
  ''' currently assigned.
  ''' </summary>
  Private WithEvents _Control As Interfaces.INavigation

  ''' <summary>
  ''' Items registered here are re-enabled or disabled by SetEnable on each StatusChanged, according
  ''' to the EnablenWie rule stored with each item.
  ''' </summary>
  Public Property ButtonsToSetEnable As New Helpers.ButtonToSetEnableList

  ''' <summary>
  ''' Relays any item click from Bm_NavBar2, so callers can handle all buttons in one place.
  ''' </summary>
  Public Event ItemClick As EventHandler(Of DevExpress.XtraBars.ItemClickEventArgs)

#End Region
#Region "Add Runmode "
#Region "Add Button"
#Region ".._Add_..."

#Region "Add GridViewEditFormButton"

  ''' <summary>
  ''' The edit-form button is built against the current Control and uses form type T for rows of
  ''' RowType. A negative Index places it at the TxtHeader position. It is not added to
  ''' ButtonsToSetEnable here.
  ''' </summary>
  Public Function Add_GridViewEditFormButton(Of T As {New, GridViewEditForm})(RowType As Type, ShowOnDoubleClickValidRow As Boolean, Index As Integer) As GridViewEditFormButton(Of T)
    Dim MaskeButton As New GridViewEditFormButton(Of T)(Me.Control, RowType, ShowOnDoubleClickValidRow)

    If Index < 0 Then Index = _Hole_POS_Text()
    _Add_BarItem(MaskeButton, Index)

    Return MaskeButton
  End Function

  ''' <summary>
  ''' Shortcut that takes the row type as a generic argument and uses the plain GridViewEditForm.
  ''' </summary>
  Public Function Add_GridViewEditFormButton(Of tRowType)(ShowOnDoubleClickValidRow As Boolean, Index As Integer) As GridViewEditFormButton(Of GridViewEditForm)
    Return Add_GridViewEditFormButton(Of GridViewEditForm)(GetType(tRowType), ShowOnDoubleClickValidRow, Index)
  End Function

  Public Function Add_GridViewEditFormButton(RowType As Type, ShowOnDoubleClickValidRow As Boolean, Index As Integer) As GridViewEditFormButton(Of GridViewEditForm)
    Return Add_GridViewEditFormButton(Of GridViewEditForm)(RowType, ShowOnDoubleClickValidRow, Index)
  End Function

  ''' <summary>
  ''' Variant that binds the button to an explicit GridView instead of Me.Control, for bars whose
  ''' Control is not the grid to edit.
  ''' </summary>
  Public Function Add_GridViewEditFormButton(RowType As Type, Index As Integer, GridView As DevExpress.XtraGrid.Views.Grid.GridView, ShowOnDoubleClickValidRow As Boolean) As GridViewEditFormButton(Of GridViewEditForm)
    Dim MaskeButton As New GridViewEditFormButton(Of GridViewEditForm)(GridView, RowType, ShowOnDoubleClickValidRow)

    If Index < 0 Then Index = _Hole_POS_Text()
    _Add_BarItem(MaskeButton, Index)

    Return MaskeButton
  End Function
#End Region

#Region "Add allgemein"

#Region "_Add_BarItem"
  ''' <summary>
  ''' Central creation path. It registers the item with Bm_NavBar2, copies glyph, paint style, name,
  ''' caption and hint, then inserts a link. An Index beyond the last link appends. A negative Index
  ''' becomes the TxtHeader position. Any other Index inserts there. Example: with links [A,
  ''' TxtHeader, B], Index -1 gives [A, new, TxtHeader, B] and Index 100 gives [A, TxtHeader, B,
  ''' new].
  ''' </summary>
  Public Function _Add_BarItem(BarItem As BarItem,
                              Name As String, Caption As String, Index As Integer, BeginGroup As Boolean, Image As Image, PaintStyle As BarItemPaintStyle, Hint As String, EnablenWie As EnablenWie, ItemClickEventHandler As ItemClickEventHandler, Optional ItemsWoEinfuegen As BarItemLinkCollection = Nothing) As BarItemLink
    ' When no target collection is given, the item goes into the top bar's own links.
    If ItemsWoEinfuegen Is Nothing Then ItemsWoEinfuegen = bar_TOP.ItemLinks
    Bm_NavBar2.Items.Add(BarItem)
    BarItem.Glyph = Image
    BarItem.PaintStyle = PaintStyle
    BarItem.Name = Name
    BarItem.Caption = Caption
    BarItem.Hint = Hint
    Dim Anzahl As Integer = ItemsWoEinfuegen.Count
    Dim NeuerLnk As BarItemLink = Nothing
    If Index > Anzahl - 1 Then
      NeuerLnk = ItemsWoEinfuegen.Add(BarItem)
    Else
      If Index < 0 Then Index = _Hole_POS_Text()
      NeuerLnk = ItemsWoEinfuegen.Insert(Index, BarItem)
    End If
    ' BeginGroup is set on the link, not the item, so the separator belongs to this placement
    ' only.
    NeuerLnk.BeginGroup = BeginGroup
    ' EnablenWie.None means the item keeps its enabled state and is not tracked by
    ' ButtonsToSetEnable.
    If EnablenWie <> EnablenWie.None Then ButtonsToSetEnable.Add_Btn(BarItem, EnablenWie)
    ' The handler is attached to the item itself. Bm_NavBar2_ItemClick still relays the same click
    ' as TNavBar.ItemClick.
    If ItemClickEventHandler IsNot Nothing Then AddHandler BarItem.ItemClick, ItemClickEventHandler
    Return NeuerLnk
  End Function
  ''' <summary>
  ''' Link-only overload. It uses the same index rules as the longer version but sets no item
  ''' properties, does not add the item to Bm_NavBar2.Items and does not register it in
  ''' ButtonsToSetEnable; callers such as _Add_ActionButton do what they need afterwards.
  ''' </summary>
  Public Function _Add_BarItem(BarItem As BarItem, Index As Integer, Optional ItemsWoEinfuegen As BarItemLinkCollection = Nothing) As BarItemLink
    If ItemsWoEinfuegen Is Nothing Then ItemsWoEinfuegen = bar_TOP.ItemLinks
    Dim Anzahl As Integer = ItemsWoEinfuegen.Count
    If Index > Anzahl - 1 Then
      Return ItemsWoEinfuegen.Add(BarItem)
    Else
      If Index < 0 Then Index = _Hole_POS_Text()
      Return ItemsWoEinfuegen.Insert(Index, BarItem)
    End If
  End Function
#End Region

#Region "_Add_BarButton"
  ''' <summary>
  ''' A plain button through the central path. The optional ItemsWoEinfuegen lets it go into a
  ''' submenu's links instead of bar_TOP.
  ''' </summary>
  Public Function _Add_BarButton(Name As String, Caption As String, Index As Integer, Optional Image As Image = Nothing, Optional BeginGroup As Boolean = False, Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.CaptionGlyph,
                                 Optional Hint As String = "", Optional EnablenWie As EnablenWie = EnablenWie.None,
                                 Optional ItemClick As ItemClickEventHandler = Nothing, Optional ItemsWoEinfuegen As BarItemLinkCollection = Nothing) As BarButtonItem
    Dim NeuerItem As New BarButtonItem
    _Add_BarItem(NeuerItem, Name, Caption, Index, BeginGroup, Image, PaintStyle, Hint, EnablenWie, ItemClick, ItemsWoEinfuegen)
    Return NeuerItem
  End Function
#End Region

#Region "_Add_BarSubItem"
  ''' <summary>
  ''' A submenu item with no click handler. Callers fill its ItemLinks afterwards, as _Add_BTN_Copy2
  ''' does.
  ''' </summary>
  Public Function _Add_BarSubItem(Name As String, Caption As String, Index As Integer, Optional Image As Image = Nothing, Optional BeginGroup As Boolean = False, Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.CaptionGlyph,
                                 Optional Hint As String = "", Optional EnablenWie As EnablenWie = EnablenWie.None) As BarSubItem
    Dim NeuerItem As New BarSubItem
    _Add_BarItem(NeuerItem, Name, Caption, Index, BeginGroup, Image, PaintStyle, Hint, EnablenWie, Nothing)
    Return NeuerItem
  End Function
#End Region

  ''' <summary>
  ''' When no image is given, it takes the Add glyph from the data-navigator image collection. The
  ''' default click lambda reads the Control property at click time, so it acts on whatever Control
  ''' is assigned then. A negative Index becomes the TxtHeader position.
  ''' </summary>
  Public Function _Add_NavButtonAddNew(Optional Name As String = "BtnAddNew",
                       Optional Caption As String = "neue Zeile erzeugen",
                       Optional Index As Integer = -1,
                       Optional Image As Image = Nothing,
                       Optional BeginGroup As Boolean = False,
                       Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard,
                       Optional Hint As String = "",
                       Optional EnablenWie As EnablenWie = EnablenWie.HasDataSource,
                       Optional ItemClick As ItemClickEventHandler = Nothing) As BarButtonItem
    If Image Is Nothing Then
      Dim Images As ImageCollection = FktDx.Hole_Images_DataNavigator()
      Image = Images.Images(TypNavigatorButton.Add)
    End If

    If ItemClick Is Nothing Then ItemClick = Sub(s, e) Control.AddNew()
    Dim NeuerItem As New BarButtonItem
    If Index < 0 Then Index = _Hole_POS_Text()
    _Add_BarItem(NeuerItem, Name, Caption, Index, BeginGroup, Image, PaintStyle, Hint, EnablenWie, ItemClick)
    Return NeuerItem
  End Function

  ''' <summary>
  ''' Same pattern as _Add_NavButtonAddNew, using the Remove glyph and Control.DeleteCurrentItem. By
  ''' default it is enabled only while the current row can be deleted.
  ''' </summary>
  Public Function _Add_NavButtonDelete(Optional Name As String = "BtnDeleteCurrentItem",
                       Optional Caption As String = "markierte Zeilen löschen",
                       Optional Index As Integer = -1,
                       Optional Image As Image = Nothing,
                       Optional BeginGroup As Boolean = False,
                       Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard,
                       Optional Hint As String = "",
                       Optional EnablenWie As EnablenWie = EnablenWie.CanDeleteCurrentRow,
                       Optional ItemClick As ItemClickEventHandler = Nothing) As BarButtonItem
    If Image Is Nothing Then
      Dim Images As ImageCollection = FktDx.Hole_Images_DataNavigator()
      Image = Images.Images(TypNavigatorButton.Remove)
    End If

    If ItemClick Is Nothing Then ItemClick = Sub(s, e) Control.DeleteCurrentItem()
    Dim NeuerItem As New BarButtonItem
    If Index < 0 Then Index = _Hole_POS_Text()
    _Add_BarItem(NeuerItem, Name, Caption, Index, BeginGroup, Image, PaintStyle, Hint, EnablenWie, ItemClick)
    Return NeuerItem
  End Function

  ''' <summary>
  ''' Like the other navigation buttons, but with a resource image and Control.DeleteAllItems as the
  ''' default action.
  ''' </summary>
  Public Function _Add_NavButtonDeleteAll(Optional Name As String = "BtnDeleteAllItems",
                       Optional Caption As String = "alle Zeilen löschen",
                       Optional Index As Integer = -1,
                       Optional Image As Image = Nothing,
                       Optional BeginGroup As Boolean = False,
                       Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard,
                       Optional Hint As String = "",
                       Optional EnablenWie As EnablenWie = EnablenWie.HasDataSource,
                       Optional ItemClick As ItemClickEventHandler = Nothing) As BarButtonItem
    If Image Is Nothing Then
      Image = My.Resources.delete_14
    End If

    If ItemClick Is Nothing Then ItemClick = Sub(s, e) Control.DeleteAllItems()
    Dim NeuerItem As New BarButtonItem
    If Index < 0 Then Index = _Hole_POS_Text()
    _Add_BarItem(NeuerItem, Name, Caption, Index, BeginGroup, Image, PaintStyle, Hint, EnablenWie, ItemClick)
    Return NeuerItem
  End Function

  ''' <summary>
  ''' Unlike _Add_NavButtonDeleteAll, there is no default action: if ItemClick is Nothing, the
  ''' button does nothing until the caller wires it. By default it starts a new group.
  ''' </summary>
  Public Function _Add_ButtonDeleteAll(Optional Name As String = "DeleteAll",
                       Optional Caption As String = "alles löschen",
                       Optional Index As Integer = -1,
                       Optional Image As Image = Nothing,
                       Optional BeginGroup As Boolean = True,
                       Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard,
                       Optional Hint As String = "",
                       Optional EnablenWie As EnablenWie = EnablenWie.HasDataSource,
                       Optional ItemClick As ItemClickEventHandler = Nothing) As BarButtonItem
    If Image Is Nothing Then
      Image = My.Resources.delete_14
    End If

    Dim NeuerItem As New BarButtonItem
    If Index < 0 Then Index = _Hole_POS_Text()
    _Add_BarItem(NeuerItem, Name, Caption, Index, BeginGroup, Image, PaintStyle, Hint, EnablenWie, ItemClick)
    Return NeuerItem
  End Function

#End Region

#Region "Add ActionButton"
  ''' <summary>
  ''' The action button receives Control at construction, so Control must already be assigned. Index
  ''' 1 inserts after the first link when at least two links exist; otherwise the button is
  ''' appended. It is enabled only when the data source has rows.
  ''' </summary>
  Public Function _Add_ActionButtonExpandCollapse(Optional Name As String = "ExpandCollapse",
                                                  Optional Index As Integer = 1,
                                                  Optional BeginGroup As Boolean = False,
                                                  Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.CaptionInMenu,
                                                  Optional ItemsWoEinfuegen As BarItemLinkCollection = Nothing,
                                                  Optional Image As Image = Nothing) As Components.ActionBarButtonItem

    Dim NeuerButton As New Components.ActionBarButtonItemExpandCollapse(Control, Name, Image)
    _Add_ActionButton(NeuerButton, EnablenWie.HasDataSourceCountGt0, Index, BeginGroup, PaintStyle, ItemsWoEinfuegen)
    Return NeuerButton
  End Function

  ''' <summary>
  ''' The copy button runs the supplied ActionHandler. It is enabled only when the current row can
  ''' be copied.
  ''' </summary>
  Public Function _Add_ActionButtonCopyHandler(ActionHandler As System.Action,
                                               Optional Name As String = "CopyCurrent",
                                               Optional Index As Integer = 1,
                                               Optional BeginGroup As Boolean = False,
                                               Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard,
                                               Optional ItemsWoEinfuegen As BarItemLinkCollection = Nothing,
                                               Optional Image As Image = Nothing) As Components.ActionBarButtonItem

    Dim NeuerButton As New Components.ActionBarButtonItemCopy(Control, Name, ActionHandler)
    ' The image is replaced only when one is supplied; otherwise the button keeps the image it got
    ' in its constructor.
    If Image IsNot Nothing Then NeuerButton.ImageOptions.Image = Image
    _Add_ActionButton(NeuerButton, EnablenWie.CanCopyCurrentRow, Index, BeginGroup, PaintStyle, ItemsWoEinfuegen)
    Return NeuerButton
  End Function

  ''' <summary>
  ''' Same copy button as _Add_ActionButtonCopyHandler, but built with no action handler.
  ''' </summary>
  Public Function _Add_ActionButtonCopy(Optional Name As String = "CopyCurrent",
                                        Optional Index As Integer = 1,
                                        Optional BeginGroup As Boolean = False,
                                        Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard,
                                        Optional ItemsWoEinfuegen As BarItemLinkCollection = Nothing,
                                        Optional Image As Image = Nothing) As Components.ActionBarButtonItem

    Dim NeuerButton As New Components.ActionBarButtonItemCopy(Control, Name, Nothing)
    If Image IsNot Nothing Then NeuerButton.ImageOptions.Image = Image
    _Add_ActionButton(NeuerButton, EnablenWie.CanCopyCurrentRow, Index, BeginGroup, PaintStyle, ItemsWoEinfuegen)
    Return NeuerButton
  End Function

  ''' <summary>
  ''' Default Index 100 normally appends the button, because it only inserts when the bar already
  ''' has more than 100 links.
  ''' </summary>
  Public Function _Add_ActionButtonAutoRowHeight(Optional Name As String = "AutoRowHeight",
                                                 Optional Index As Integer = 100,
                                                 Optional BeginGroup As Boolean = False,
                                                 Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard,
                                                 Optional ItemsWoEinfuegen As BarItemLinkCollection = Nothing,
                                                 Optional Image As Image = Nothing) As Components.ActionBarButtonItem

    Dim NeuerButton As New Components.ActionBarButtonItemAutoRowHeight(Control, Name)
    If Image IsNot Nothing Then NeuerButton.ImageOptions.Image = Image
    _Add_ActionButton(NeuerButton, EnablenWie.HasValidCurrentRow, Index, BeginGroup, PaintStyle, ItemsWoEinfuegen)
    Return NeuerButton
  End Function

  ''' <summary>
  ''' Shared finishing step for action buttons. It places the link through the short _Add_BarItem
  ''' overload, then applies the group separator and paint style, and always registers the button
  ''' for enable tracking.
  ''' </summary>
  Public Function _Add_ActionButton(ActionButton As Components.ActionBarButtonItem, EnablenWie As EnablenWie,
                                    Optional Index As Integer = 1,
                                    Optional BeginGroup As Boolean = False,
                                    Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard,
                                    Optional ItemsWoEinfuegen As BarItemLinkCollection = Nothing) As BarItemLink
    Dim NeuerLnk As BarItemLink = _Add_BarItem(ActionButton, Index, ItemsWoEinfuegen)
    NeuerLnk.BeginGroup = BeginGroup
    ActionButton.PaintStyle = PaintStyle

    Me.ButtonsToSetEnable.Add_Btn(ActionButton, EnablenWie)

    Return NeuerLnk
  End Function

#End Region

#End Region

#Region "Add Text "
#End Region

#Region ".._Add_..."
  ''' <summary>
  ''' Index 100 is passed through unchanged, so the button is usually appended; the default image is
  ''' a right arrow resource.
  ''' </summary>
  Public Function _Add_BTN_Uebernehmen(Optional Name As String = "UE",
                                       Optional Caption As String = "übernehmen",
                                       Optional Index As Integer = 100, Optional Image As Image = Nothing, Optional BeginGroup As Boolean = False,
                                       Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.CaptionGlyph,
                                       Optional Hint As String = "",
                                       Optional EnablenWie As EnablenWie = EnablenWie.HasValidCurrentRow,
                                       Optional ItemClick As ItemClickEventHandler = Nothing) As BarButtonItem
    If Image Is Nothing Then Image = My.Resources.nav_right_blue_16

    Dim NeuerItem As New BarButtonItem
    _Add_BarItem(NeuerItem, Name, Caption, Index, BeginGroup, Image, PaintStyle, Hint, EnablenWie, ItemClick)
    Return NeuerItem
  End Function

  ''' <summary>
  ''' Builds a "Kopieren" submenu holding two copy buttons (plain and with detail data). The submenu
  ''' and both children are registered with CanCopyCurrentRow, so all three follow the copy rule.
  ''' The submenu is returned so the caller can reach the children.
  ''' </summary>
  Public Function _Add_BTN_Copy2(Optional NameCOPY As String = "COPY", Optional CaptionCOPY As String = "Kopieren",
                                 Optional NameCOPYDET As String = "COPYDET", Optional CaptionCOPYDET As String = "Kopieren mit Detaildaten",
                                 Optional Index As Integer = 1, Optional Image As Image = Nothing, Optional BeginGroup As Boolean = False) As BarSubItem
    ' The icon resource is converted to a bitmap because bar items take an Image.
    If Image Is Nothing Then Image = My.Resources.IcoCopy2_11.ToBitmap

    Dim SubMenu = _Add_BarSubItem("COPY_SUB_ITEM", "Kopieren", Index, Image, BeginGroup, BarItemPaintStyle.CaptionInMenu, "", EnablenWie.CanCopyCurrentRow)

    Dim BTNCOPY = FktBars.Add_BarButton_Unter_BarSubItem(SubMenu.ItemLinks, NameCOPY, CaptionCOPY, "", My.Resources.IcoCopy_16.ToBitmap, BarItemPaintStyle.CaptionGlyph, Nothing, False, FktBars.ButtonArt.Button, Nothing)
    Dim BTNCOPY_DET = FktBars.Add_BarButton_Unter_BarSubItem(SubMenu.ItemLinks, NameCOPYDET, CaptionCOPYDET, "", My.Resources.IcoCopy_Det_16.ToBitmap, BarItemPaintStyle.CaptionGlyph, Nothing, False, FktBars.ButtonArt.Button, Nothing)

    Me.ButtonsToSetEnable.Add_Btn(BTNCOPY, EnablenWie.CanCopyCurrentRow)
    Me.ButtonsToSetEnable.Add_Btn(BTNCOPY_DET, EnablenWie.CanCopyCurrentRow)
    Return SubMenu
  End Function

  ''' <summary>
  ''' The caller must supply the click handler. A negative Index becomes the TxtHeader position, and
  ''' by default the button starts a new group.
  ''' </summary>
  Public Function _Add_BTN_Refresh(ItemClick As ItemClickEventHandler, Optional Name As String = "REFRESH",
                                       Optional Caption As String = "Daten neu lesen",
                                       Optional Index As Integer = -1, Optional Image As Image = Nothing, Optional BeginGroup As Boolean = True,
                                       Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard,
                                       Optional Hint As String = "",
                                       Optional EnablenWie As EnablenWie = EnablenWie.HasDataSource
                                       ) As BarButtonItem
    If Image Is Nothing Then Image = My.Resources.IcoRefresh_12.ToBitmap

    Dim NeuerItem As New BarButtonItem
    If Index < 0 Then Index = _Hole_POS_Text()
    _Add_BarItem(NeuerItem, Name, Caption, Index, BeginGroup, Image, PaintStyle, Hint, EnablenWie, ItemClick)
    Return NeuerItem
  End Function
  ''' <summary>
  ''' A negative Index becomes the link count, which _Add_BarItem treats as past the end, so the
  ''' functions menu is appended after every existing link.
  ''' </summary>
  Public Function _Add_BarSubItem_FKT(Optional Name As String = "FKT",
                                      Optional Caption As String = "Funktionen",
                                      Optional Index As Integer = -1,
                                      Optional Image As Image = Nothing,
                                      Optional BeginGroup As Boolean = False,
                                      Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.CaptionInMenu,
                                      Optional Hint As String = "weitere Funktionen",
                                      Optional EnablenWie As EnablenWie = EnablenWie.None) As BarSubItem
    If Index < 0 Then Index = _Hole_POS_Last()
    If Image Is Nothing Then Image = My.Resources.IcoTools_14.ToBitmap
    Return _Add_BarSubItem(Name, Caption, Index, Image, BeginGroup, PaintStyle, Hint, EnablenWie)
  End Function
#End Region

#Region "Add Check"

  ''' <summary>
  ''' The checked state is set before the item is added, so the first paint already shows it.
  ''' </summary>
  Public Function _Add_BarCheckItem(Name As String, Caption As String, Index As Integer, Optional Checked As Boolean = False, Optional Image As Image = Nothing, Optional BeginGroup As Boolean = False, Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.CaptionGlyph, Optional Hint As String = "", Optional EnablenWie As EnablenWie = EnablenWie.None, Optional ItemClickEventHandler As ItemClickEventHandler = Nothing) As BarCheckItem

    Dim NeuerItem As New BarCheckItem With {.Checked = Checked}
    _Add_BarItem(NeuerItem, Name, Caption, Index, BeginGroup, Image, PaintStyle, Hint, EnablenWie, ItemClickEventHandler)
    Return NeuerItem
  End Function

  ''' <summary>
  ''' The caption is drawn by the check editor, not by the bar item, which is why the item itself
  ''' gets an empty caption. EditWidth is the measured caption width plus 13; for example, a caption
  ''' measuring 80 px gives 93. EditValue carries the Boolean state.
  ''' </summary>
  Public Function _Add_BarEditItem_CheckEdit(Name As String, Caption As String, Index As Integer, Optional Checked As Boolean = False, Optional Image As Image = Nothing, Optional BeginGroup As Boolean = False, Optional PaintStyle As BarItemPaintStyle = BarItemPaintStyle.CaptionGlyph, Optional Hint As String = "", Optional EnablenWie As EnablenWie = EnablenWie.None, Optional EditValueChangedEventHandler As EventHandler = Nothing) As BarEditItem
    Dim RpiCheckEdit As New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit With {.Caption = Caption}
    RpiCheckEdit.GlyphAlignment = HorzAlignment.Near


    Dim NeuerItem As New BarEditItem With {.EditWidth = TextRenderer.MeasureText(Caption, RpiCheckEdit.Appearance.Font).Width + 13, .Edit = RpiCheckEdit, .EditValue = Checked}
    _Add_BarItem(NeuerItem, Name, "", Index, BeginGroup, Image, PaintStyle, Hint, EnablenWie, Nothing)
    If EditValueChangedEventHandler IsNot Nothing Then AddHandler NeuerItem.EditValueChanged, EditValueChangedEventHandler
    Return NeuerItem
  End Function

#End Region

#Region "Add Sort"
  ''' <summary>
  ''' Adds up to four move buttons and a drop submenu, then hands them to a helper that moves rows
  ''' by SortFieldname. Skipped buttons are passed to the helper as Nothing.
  ''' </summary>
  Public Function _Add_Buttons_UpDown_Nach_SortFeld(View As DevExpress.XtraGrid.Views.Grid.GridView,
                                                   SortFieldname As String,
                                                   Optional Index As Integer = 200, Optional BeginGroup As Boolean = True,
                                                   Optional TOP As Boolean = True, Optional UP As Boolean = True,
                                                   Optional DOWN As Boolean = True, Optional BOTTOM As Boolean = True,
                                                   Optional Drop As Boolean = True,
                                                   Optional MitRowsMoveViaMouse As Boolean = True) As Grid.Helpers.ViewSortAndRowsMoveViaBarButtonItemHelper

    Dim BtnTOP As BarButtonItem = Nothing
    Dim BtnUP As BarButtonItem = Nothing
    Dim BtnDOWN As BarButtonItem = Nothing
    Dim BtnBOTTOM As BarButtonItem = Nothing
    Dim SubMenu As BarSubItem = Nothing

    ' Forces the manager to create links before positions are computed.
    Bm_NavBar2.ForceLinkCreate()

    Dim Images As ImageCollection = Nothing

    If Images Is Nothing Then Images = FktDx.Hole_Images_DataNavigator()

    Dim PaintStyle As BarItemPaintStyle = BarItemPaintStyle.CaptionInMenu
    ' Only the first created item receives the caller's BeginGroup; each branch clears it
    ' afterwards, so the whole set shares one separator.
    If TOP Then
      ' All items use the same Index. Past the end they append in order TOP, UP, DOWN, BOTTOM,
      ' DROP. Inside the range each one is inserted at the same spot, which reverses them: with
      ' Index 2, TOP goes in first and is then pushed right by UP, DOWN and BOTTOM.
      BtnTOP = _Add_BarButton("TOP", "nach ganz oben", Index, Images.Images(TypNavigatorButton.vFirst), BeginGroup, PaintStyle)
      BeginGroup = False
    End If

    If UP Then
      BtnUP = _Add_BarButton("UP", "nach oben", Index, Images.Images(TypNavigatorButton.vPrev), BeginGroup, PaintStyle)
      BeginGroup = False
    End If

    If DOWN Then
      BtnDOWN = _Add_BarButton("DOWN", "nach unten", Index, Images.Images(TypNavigatorButton.vNext), BeginGroup, PaintStyle)
      BeginGroup = False
    End If

    If BOTTOM Then
      BtnBOTTOM = _Add_BarButton("BOTTOM", "nach ganz unten", Index, Images.Images(TypNavigatorButton.vLast), BeginGroup, PaintStyle)
      BeginGroup = False
    End If

    If Drop Then
      SubMenu = _Add_BarSubItem("DROP", "", Index, My.Resources.Kreis_5x5.ToBitmap, BeginGroup, PaintStyle)
    End If

    Return New Grid.Helpers.ViewSortAndRowsMoveViaBarButtonItemHelper(View, SortFieldname, BtnTOP, BtnUP, BtnDOWN, BtnBOTTOM, SubMenu, True, True, MitRowsMoveViaMouse)
  End Function

  ''' <summary>
  ''' Returns the position of the TxtHeader link in bar_TOP, or -1 when TxtHeader has no link or the
  ''' link is not among bar_TOP's links.
  ''' </summary>
  Public Function _Hole_POS_Text() As Integer

    Dim NavLnk As BarItemLink = _Hole_Nav_LNK0(TxtHeader)
    If NavLnk IsNot Nothing Then
      'pos
      For pos As Integer = 0 To bar_TOP.ItemLinks.Count - 1
        ' Compares references to items, so only the header item itself matches, not another item
        ' with the same caption.
        If bar_TOP.ItemLinks.Item(pos).Item Is TxtHeader Then Return pos
      Next
    End If
    Return -1

  End Function
  ''' <summary>
  ''' Forces link creation first, because an item's Links can still be empty before the manager has
  ''' built them. Returns the first link, or Nothing for a null item or an item without links.
  ''' </summary>
  Public Function _Hole_Nav_LNK0(BarItem As BarItem) As BarItemLink
    If BarItem IsNot Nothing Then
      bar_TOP.Manager.ForceLinkCreate()
      If BarItem.Links.Count > 0 Then Return BarItem.Links.Item(0)
    End If
    Return Nothing
  End Function

  ''' <summary>
  ''' Equals the link count, one past the last valid position, which makes _Add_BarItem append.
  ''' </summary>
  Public Function _Hole_POS_Last() As Integer
    Return bar_TOP.ItemLinks.Count
  End Function

#End Region

#End Region
#End Region
#Region "Event Handler"
  ''' <summary>
  ''' Recomputes every tracked item's enabled state from the current Control whenever its status
  ''' changes.
  ''' </summary>
  Private Sub _Control_StatusChanged(sender As Object, e As EventArgs) Handles _Control.StatusChanged
    ButtonsToSetEnable.SetEnable(Control)
  End Sub
#End Region
#Region "Control"
  Private Sub Bm_NavBar2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles Bm_NavBar2.ItemClick
    RaiseEvent ItemClick(Me, e)
  End Sub

  ''' <summary>
  ''' The caption is copied only when Control is assigned; a later caption change on the control is
  ''' not picked up here.
  ''' </summary>
  Private Sub CheckCaptionFuerControl()
    If Me.Control Is Nothing = False Then
      Me.TxtHeader.Caption = Me.Control.Caption
    End If
  End Sub
#End Region
  ''' <summary>
  ''' Acts only when Control is a GridView. It commits the current row and then closes the active
  ''' editor; other navigation types are left untouched.
  ''' </summary>
  Private Sub CheckEndEdit()
    Dim GV As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(Me.Control, DevExpress.XtraGrid.Views.Grid.GridView)
    If GV IsNot Nothing Then
      GV.UpdateCurrentRow()
      GV.HideEditor()
    End If
  End Sub

End Class
End Namespace
