' Adds skin controls to a DevExpress bar submenu and stores the active skin name and two mask
' colors either in properties of an object (read and written by reflection) or in an INI section.
' The submenu gets a Save button (OnSaveAction mode only), a skin list, an optional gallery button
' and a color submenu. Init_PropertyInfo or Init_Ini records the storage target and then calls
' Init. Init builds the items, subscribes to the global StyleChanged event and to manager
' disposal, applies the stored skin and sets the caption. In OnChangeSkin mode every global style
' change saves; otherwise only the Save button does. CSkinValue carries the values between the
' global UserLookAndFeel and storage.
Imports DevExpress.Skins
Imports DevExpress.Utils.Helpers
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.ColorWheel
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Helpers
Imports DevExpress.XtraBars.Ribbon.Gallery
Imports DevExpress.XtraBars.Ribbon
Imports DorraLor.Format.Fm
Imports DorraLor.IniFiles
Imports DorraLor.Extensions.ExtensionsString
Imports DorraLor.Extensions.ExtensionsColor
Imports DorraLor.Dx.Forms

Namespace Dx.Helpers
Public Class DXSkinsButtonLoadSave

    ''' <summary>
    ''' Text searched for in skin names and captions and replaced by coStandard, so these skins are
    ''' shown as "Standard".
    ''' </summary>
    Private Const coDevExpress As String = "devexpress"
    Private Const coStandard As String = "Standard"

    Public Property Owner As IWin32Window

    ''' <summary>
    ''' Falls back to the form of the bar manager that hosts BTN_SKIN when Owner is not set. Before
    ''' Init assigns BTN_SKIN, this yields Nothing.
    ''' </summary>
    Private ReadOnly Property OwnerReal As IWin32Window
        Get
            If Owner Is Nothing Then
                Return BTN_SKIN?.Manager?.Form
            Else
                Return Owner
            End If
        End Get
    End Property

#Region "Property"
    Private BTN_SKIN As BarSubItem
    Private IniFilename As String
    Private Section As String

    ''' <summary>
    ''' These names are property names in PropertyInfo mode and INI keys in Inifile mode. Set them
    ''' before calling Init, because Init loads the stored values immediately.
    ''' </summary>
    Public Property VarnameSkin() As String = "SkinName"
    Public Property VarnameSkinMaskColor() As String = "SkinMaskColor"
    Public Property VarnameSkinSkinMaskColor2() As String = "SkinMaskColor2"
    ''' <summary>
    ''' Read only inside Init; changing it later does not add or remove the gallery button.
    ''' </summary>
    Public Property ShowGalerie As Boolean = True
    ''' <summary>
    ''' Skin name that DoLoad returns when the INI file does not exist. In PropertyInfo mode the
    ''' object's value always replaces it.
    ''' </summary>
    Public Property StandardSkinName As String = coStandard
    Public Property SizeGalerie As New System.Drawing.Size(600, 400)

#End Region

    Public Enum ModeSaveTarget
        PropertyInfo
        Inifile
    End Enum

    Public Enum ModeOnSave
        OnChangeSkin
        OnSaveAction
    End Enum

#Region "Property"
    Private mModeSaveTarget As ModeSaveTarget

    Public Property ModeSaveZiel() As ModeSaveTarget
        Get
            Return mModeSaveTarget
        End Get
        Set(value As ModeSaveTarget)
            mModeSaveTarget = value
        End Set
    End Property

    Private mModeSave As ModeOnSave

    Public Property ModeSave() As ModeOnSave
        Get
            Return mModeSave
        End Get
        Set(value As ModeOnSave)
            mModeSave = value
        End Set
    End Property

#End Region

    Private Objekt As Object
    ''' <summary>
    ''' In PropertyInfo mode this object must have properties with the names in the Varname
    ''' properties: a String for the skin and Colors for both masks.
    ''' </summary>
    Public Property ObToSaveModePropertyInfo() As Object
        Get
            Return Objekt
        End Get
        Set(value As Object)
            Objekt = value
        End Set
    End Property

    ''' <summary>
    ''' The object is stored before Init runs, because Init calls DoLoad, which reads from it right
    ''' away.
    ''' </summary>
    Public Sub Init_PropertyInfo(BTN_SKIN As BarSubItem, ModeSave As ModeOnSave, Objekt As Object)
        Me.Objekt = Objekt
        mModeSaveTarget = ModeSaveTarget.PropertyInfo
        Init(BTN_SKIN, ModeSave)
    End Sub

    ''' <summary>
    ''' The file name and section are stored before Init runs, because Init loads from them
    ''' immediately.
    ''' </summary>
    Public Sub Init_Ini(BTN_SKIN As BarSubItem, ModeSave As ModeOnSave, IniFilename As String, Section As String)
        Me.IniFilename = IniFilename
        Me.Section = Section
        mModeSaveTarget = ModeSaveTarget.Inifile
        Init(BTN_SKIN, ModeSave)
    End Sub

    ''' <summary>
    ''' Items are added in this order: Save (OnSaveAction only), the skin submenu starting a group,
    ''' the gallery button if ShowGalerie is set, then the Farben submenu starting a group. Each
    ''' further call adds another full set of items.
    ''' </summary>
    Private Sub Init(BTN_SKIN As BarSubItem, ModeSave As ModeOnSave)

        mModeSave = ModeSave
        Me.BTN_SKIN = BTN_SKIN

        If ModeSave = ModeOnSave.OnSaveAction Then
            Dim BtnSave As New BarButtonItem(BTN_SKIN.Manager, "Speichern")
            BtnSave.Glyph = My.Resources.Save_16
            BtnSave.Name = "BtnSave"
            AddHandler BtnSave.ItemClick, AddressOf btnSave_Click
            BTN_SKIN.AddItem(BtnSave)
        End If

        ' Create a Skin Bar Subitem and assign it to our Main Menu.
        Dim bsiSkins As New BarSubItem()
        bsiSkins.Name = "bsiSkinBar"
        bsiSkins.Caption = "Skins"
        bsiSkins.Glyph = My.Resources.Eye14x9
        bsiSkins.Manager = BTN_SKIN.Manager
        bsiSkins.PaintStyle = BarItemPaintStyle.CaptionGlyph
        ' Populates the Bar with the list of available skins.
        SkinHelper.InitSkinPopupMenu(bsiSkins)
        Dim bli As BarItemLink = BTN_SKIN.AddItem(bsiSkins)
        bli.BeginGroup = True ' Starts a new Group of Links
        Dim btnGalerie As BarButtonItem = Nothing
        If ShowGalerie Then
            btnGalerie = New BarButtonItem(BTN_SKIN.Manager, "zeige alle ...")
            btnGalerie.Glyph = My.Resources.Eye14x9
            AddHandler btnGalerie.ItemClick, AddressOf btnGalerie_Click
            Dim BliSonstige As BarItemLink = BTN_SKIN.AddItem(btnGalerie)
        End If

        Dim BtnColors As New BarSubItem(BTN_SKIN.Manager, "Farben")
        BtnColors.Glyph = My.Resources.colormixer_16
        AddHandler BtnColors.ItemClick, AddressOf btnColors_Click
        Dim BliFarben As BarItemLink = BTN_SKIN.AddItem(BtnColors)
        BliFarben.BeginGroup = True

        ' Removing the handler before adding it keeps a single subscription to the global event
        ' when Init runs more than once on the same instance.
        RemoveHandler UserLookAndFeel.Default.StyleChanged, AddressOf EVENT_StyleChanged
        AddHandler UserLookAndFeel.Default.StyleChanged, AddressOf EVENT_StyleChanged
        RemoveHandler BTN_SKIN.Manager.Disposed, AddressOf EVENT_ManagerDisposed
        AddHandler BTN_SKIN.Manager.Disposed, AddressOf EVENT_ManagerDisposed

        RenameSkins(bsiSkins)

        ' The StyleChanged handler is already attached at this point. Applying the loaded skin can
        ' therefore raise it, and in OnChangeSkin mode the loaded values are written straight
        ' back.
        DoLoadSkin()
        Set_Text_BTN()

    End Sub


    ''' <summary>
    ''' Pushes the stored values into the global UserLookAndFeel. Errors from an unusable skin name
    ''' are swallowed inside ToDevEx.
    ''' </summary>
    Public Sub DoLoadSkin()
        Dim SV As CSkinValue = DoLoad()

        'und auch direk anwenden
        SV.ToDevEx()
    End Sub

#Region "Click Event"

    ''' <summary>
    ''' Saves whatever skin is globally active at the moment of the click, which may have been set
    ''' outside this menu.
    ''' </summary>
    Public Sub btnSave_Click(sender As Object, e As ItemClickEventArgs)
        DoSave()
        MsgDxSaved(OwnerReal, "Skin", "")
    End Sub

    ''' <summary>
    ''' A new popup and gallery are built on every click. The CloseUp handler disposes the container
    ''' through BeginInvoke, so disposal runs after the close-up event has finished rather than
    ''' inside it.
    ''' </summary>
    Private Sub btnGalerie_Click(sender As Object, e As ItemClickEventArgs)
        Dim GC As New GalleryControl()
        SkinHelper.InitSkinGallery(GC, True, False, True)
        Dim ParentPopupControl As New PopupControlContainer

        With ParentPopupControl
            .ShowSizeGrip = True
            .ShowCloseButton = True

            .AutoSize = True
            .BorderStyle = BorderStyles.NoBorder

            .Controls.Add(GC)
            .Location = New Point(129, 130)
            .Manager = BTN_SKIN.Manager
            .Name = "pc"
            .ShowCloseButton = True
            .ShowSizeGrip = True
            .Size = SizeGalerie
        End With

        GC.Dock = DockStyle.Fill

        RenameSkins(GC)
        AddHandler ParentPopupControl.CloseUp, Sub(s, a) ParentPopupControl.BeginInvoke(New MethodInvoker(AddressOf ParentPopupControl.Dispose))
        ParentPopupControl.ShowPopup(Control.MousePosition)
    End Sub

    ''' <summary>
    ''' Shows the color wheel modally and disposes it afterwards. Nothing is saved here; saving is
    ''' left to StyleChanged or the Save button.
    ''' </summary>
    Public Sub btnColors_Click(sender As Object, e As ItemClickEventArgs)

        Using Dxfrm As New ColorWheelForm()
            Dxfrm.ShowDialog(OwnerReal)

        End Using
    End Sub

#End Region

    ''' <summary>
    ''' Detaches from the disposed manager. The global StyleChanged subscription is dropped only
    ''' when that manager belongs to BTN_SKIN, so the static UserLookAndFeel stops holding this
    ''' instance.
    ''' </summary>
    Private Sub EVENT_ManagerDisposed(sender As Object, e As EventArgs)
        RemoveHandler DirectCast(sender, BarManager).Disposed, AddressOf EVENT_ManagerDisposed
        If sender Is BTN_SKIN?.Manager Then
            RemoveHandler UserLookAndFeel.Default.StyleChanged, AddressOf EVENT_StyleChanged
        End If
    End Sub

    ''' <summary>
    ''' Fires for every global look-and-feel change, whether it came from this menu or elsewhere.
    ''' </summary>
    Private Sub EVENT_StyleChanged(sender As Object, e As EventArgs)
        Set_Text_BTN()
        Select Case mModeSave
            Case ModeOnSave.OnChangeSkin
                DoSave()
        End Select
    End Sub


    ''' <summary>
    ''' Defaults are an empty name and Color.Empty for both masks.
    ''' </summary>
    Public Class CSkinValue
        Public Property SkinName() As String = ""
        Public Property SkinMaskColor() As System.Drawing.Color = System.Drawing.Color.Empty
        Public Property SkinMaskColor2() As System.Drawing.Color = System.Drawing.Color.Empty

        ''' <summary>
        ''' Turns off the XP theme so the skin applies, then sets the skin. If IsEmptyColor reports
        ''' the first mask color, the mask colors are reset; otherwise both colors are set. Any
        ''' exception is swallowed and the previous look stays.
        ''' </summary>
        Public Sub ToDevEx()
            Try
                Dim DevEx As DevExpress.LookAndFeel.UserLookAndFeel = DevExpress.LookAndFeel.UserLookAndFeel.Default
                DevEx.UseWindowsXPTheme = False

                DevEx.SetSkinStyle(SkinName)

                If IsEmptyColor(SkinMaskColor) Then
                    DevEx.ResetSkinMaskColors()
                Else
                    DevEx.SetSkinMaskColors(SkinMaskColor, SkinMaskColor2)
                End If
            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' If reading fails, the fields keep their earlier values, which are the defaults for a new
        ''' instance.
        ''' </summary>
        Public Sub FromDevEx()
            Try
                SkinName = UserLookAndFeel.Default.ActiveSkinName
                SkinMaskColor = UserLookAndFeel.Default.SkinMaskColor
                SkinMaskColor2 = UserLookAndFeel.Default.SkinMaskColor2

            Catch ex As Exception
                ' NO LOG : wäre ungünstig, wenn im ini der Skin nicht richtig eingetragen worden ist und dauernt diese Exception käme.
            End Try
        End Sub

    End Class

#Region "Load"
    ''' <summary>
    ''' Starts from StandardSkinName. In PropertyInfo mode every named property must exist on the
    ''' object. In Inifile mode a missing file leaves the defaults; otherwise all three values come
    ''' from the section.
    ''' </summary>
    Private Function DoLoad() As CSkinValue
        Dim SV As New CSkinValue
        SV.SkinName = StandardSkinName

        Select Case mModeSaveTarget
            Case ModeSaveTarget.PropertyInfo
                Dim PropertyInfo As Reflection.PropertyInfo = Objekt.GetType.GetProperty(VarnameSkin)
                SV.SkinName = CStr(PropertyInfo.GetValue(Objekt, Nothing))

                PropertyInfo = Objekt.GetType.GetProperty(VarnameSkinMaskColor)
                SV.SkinMaskColor = CType(PropertyInfo.GetValue(Objekt, Nothing), System.Drawing.Color)

                PropertyInfo = Objekt.GetType.GetProperty(VarnameSkinSkinMaskColor2)
                SV.SkinMaskColor2 = CType(PropertyInfo.GetValue(Objekt, Nothing), System.Drawing.Color)

            Case ModeSaveTarget.Inifile
                'Ini als file laden
                If IO.File.Exists(IniFilename) Then
                    Dim Ini As New IniDirekt(IniFilename, False)
                    SV.SkinName = Ini.Read_Value(Of String)(Section, VarnameSkin)
                    SV.SkinMaskColor = GetColor(Ini.Read_Value(Of String)(Section, VarnameSkinMaskColor))
                    SV.SkinMaskColor2 = GetColor(Ini.Read_Value(Of String)(Section, VarnameSkinSkinMaskColor2))
                End If
        End Select

        Return SV
    End Function

    ''' <summary>
    ''' Colors are stored as signed ARGB integer text. For example, "-65536" is 0xFFFF0000, which is
    ''' opaque red. Empty text gives Color.Empty. Unparseable text leaves Wert at 0, which gives
    ''' FromArgb(0), transparent black.
    ''' </summary>
    Private Function GetColor(Text As String) As System.Drawing.Color
        If Text = "" Then Return System.Drawing.Color.Empty

        Dim Wert As Integer
        Integer.TryParse(Text, Wert)
        Return System.Drawing.Color.FromArgb(Wert)
    End Function

    ''' <summary>
    ''' Takes a snapshot of the global look-and-feel through FromDevEx. In Inifile mode colors are
    ''' written as ToArgb integers, the format GetColor reads back; Color.Empty is written as 0.
    ''' </summary>
    Private Sub DoSave()
        Dim SV As New CSkinValue
        SV.FromDevEx()

        Select Case mModeSaveTarget
            Case ModeSaveTarget.PropertyInfo
                'Object selber setzen
                Dim PropertyInfo As Reflection.PropertyInfo = Objekt.GetType.GetProperty(VarnameSkin)
                PropertyInfo.SetValue(Objekt, SV.SkinName, Nothing)

                PropertyInfo = Objekt.GetType.GetProperty(VarnameSkinMaskColor)
                PropertyInfo.SetValue(Objekt, SV.SkinMaskColor, Nothing)

                PropertyInfo = Objekt.GetType.GetProperty(VarnameSkinSkinMaskColor2)
                PropertyInfo.SetValue(Objekt, SV.SkinMaskColor2, Nothing)
            Case ModeSaveTarget.Inifile
                'Ini als file überschreiben
                Dim Ini As New IniDirekt(IniFilename, True)
                Ini.Save_Value(Section, VarnameSkin, SV.SkinName)
                Ini.Save_Value(Section, VarnameSkinMaskColor, SV.SkinMaskColor.ToArgb)
                Ini.Save_Value(Section, VarnameSkinSkinMaskColor2, SV.SkinMaskColor2.ToArgb)
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' The setter ignores an empty name. Applying a skin here can raise StyleChanged and, in
    ''' OnChangeSkin mode, save it. Errors are shown in a message box.
    ''' </summary>
    Public Property SkinName_Aktiv() As String
        Get
            Return UserLookAndFeel.Default.ActiveSkinName
        End Get

        Set(value As String)
            Dim NewSkin As String

            Try
                NewSkin = value
                If NewSkin <> "" Then

                    UserLookAndFeel.Default.UseWindowsXPTheme = False
                    UserLookAndFeel.Default.SetSkinStyle(NewSkin)

                    Set_Text_BTN()
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End Set
    End Property

    ''' <summary>
    ''' Needs BTN_SKIN to be assigned, so it can only work after Init. The displayed name has
    ''' "devexpress" replaced through RplN, and the icon is looked up under the unreplaced name.
    ''' </summary>
    Private Sub Set_Text_BTN()
        Dim sTitle As String = UserLookAndFeel.Default.ActiveSkinName
        BTN_SKIN.Caption = "Skin: " & sTitle.RplN(coDevExpress, coStandard)

        Dim ic As System.Drawing.Image = SkinCollectionHelper.GetSkinIcon(sTitle, SkinIconsSize.Small)
        BTN_SKIN.Glyph = ic

    End Sub


    ''' <summary>
    ''' Only captions containing the marker (ignoring case) are changed. The hint is set to the new
    ''' caption.
    ''' </summary>
    Private Sub RenameSkins(bsiSkins As BarSubItem)
        For Each Link As BarInListItemLink In bsiSkins.ItemLinks
            If Link.Caption.Contains(coDevExpress, StringComparison.OrdinalIgnoreCase) Then
                Dim Item As BarButtonItem = Link.Item
                Item.Caption = Item.Caption.RplN(coDevExpress, coStandard)
                Item.Hint = Item.Caption
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies the same renaming to gallery items in every group.
    ''' </summary>
    Private Sub RenameSkins(GC As GalleryControl)
        For Each grp As GalleryItemGroup In GC.Gallery.Groups
            For Each Item As GalleryItem In grp.Items
                If Item.Caption.Contains(coDevExpress, StringComparison.OrdinalIgnoreCase) Then
                    Item.Caption = Item.Caption.RplN(coDevExpress, coStandard)
                    Item.Hint = Item.Caption
                End If
            Next
        Next

    End Sub


End Class
End Namespace
