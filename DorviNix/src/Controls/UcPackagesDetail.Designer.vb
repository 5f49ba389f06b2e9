Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcPackagesDetail
    Inherits DorviNix.Controls.Base.UcBaseProject

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim EditorButtonImageOptions5 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions6 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions7 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject13 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject14 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject15 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject16 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.bm_Main = New DorraLor.Dx.Controls.BarManager.tBarManager(Me.components)
        Me.BarMain = New DevExpress.XtraBars.Bar()
        Me.BsiSortierfolge = New DevExpress.XtraBars.BarSubItem()
        Me.SortMode_Packages = New DevExpress.XtraBars.BarEditItem()
        Me.rpiSortMode_Packages = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.Ansicht = New DevExpress.XtraBars.BarEditItem()
        Me.rpiAnsicht = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.IstStehend = New DevExpress.XtraBars.BarCheckItem()
        Me.IstLiegend = New DevExpress.XtraBars.BarCheckItem()
        Me.Show_Mirrored = New DevExpress.XtraBars.BarCheckItem()
        Me.Show_Rests = New DevExpress.XtraBars.BarCheckItem()
        Me.Show_Holes = New DevExpress.XtraBars.BarCheckItem()
        Me.Show_Texts_in_Cuts_and_Rests = New DevExpress.XtraBars.BarCheckItem()
        Me.Show_BackColors = New DevExpress.XtraBars.BarCheckItem()
        Me.Show_Schnittlinien = New DevExpress.XtraBars.BarCheckItem()
        Me.Show_Protectors = New DevExpress.XtraBars.BarCheckItem()
        Me.Show_TrimBlancs = New DevExpress.XtraBars.BarCheckItem()
        Me.Show_TrimCuts = New DevExpress.XtraBars.BarCheckItem()
        Me.Show_Measurement = New DevExpress.XtraBars.BarCheckItem()
        Me.Btn_MeasWie = New DevExpress.XtraBars.BarSubItem()
        Me.MeasureTyp = New DevExpress.XtraBars.BarEditItem()
        Me.rpiMeasureTyp = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.Show_PackageHeader = New DevExpress.XtraBars.BarCheckItem()
        Me.Show_PartList_on_TopRight = New DevExpress.XtraBars.BarCheckItem()
        Me.BsiScale = New DevExpress.XtraBars.BarSubItem()
        Me.mnuWidth_1_to = New DevExpress.XtraBars.BarEditItem()
        Me.RPI_Breite1Zu = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.Scale_X = New DevExpress.XtraBars.BarEditItem()
        Me.RPI_Scale_Y = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.Scale_Y = New DevExpress.XtraBars.BarEditItem()
        Me.RPI_Scale_X = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.mnuSave_Scale_for_Material = New DevExpress.XtraBars.BarButtonItem()
        Me.MnuTools = New DevExpress.XtraBars.BarSubItem()
        Me.MnuSaveCurrentViewSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.MnuProperties_Bleeds = New DevExpress.XtraBars.BarButtonItem()
        Me.MnuProperties_Drawing = New DevExpress.XtraBars.BarButtonItem()
        Me.MnuSaveToImage = New DevExpress.XtraBars.BarButtonItem()
        Me.MnuFullScreen = New DevExpress.XtraBars.BarButtonItem()
        Me.MnuRecalc_Snips = New DevExpress.XtraBars.BarButtonItem()
        Me.MnuRefresh_Image = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStatus = New DevExpress.XtraBars.Bar()
        Me.mnuZoom = New DevExpress.XtraBars.BarStaticItem()
        Me.btnZoom = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemZoomTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.lbl_Zoom = New DevExpress.XtraBars.BarStaticItem()
        Me.MnuFit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.scrollControl = New DevExpress.XtraEditors.XtraScrollableControl()
        Me.PicImage = New System.Windows.Forms.PictureBox()
        CType(Me.bm_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rpiSortMode_Packages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rpiAnsicht, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rpiMeasureTyp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RPI_Breite1Zu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RPI_Scale_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RPI_Scale_X, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scrollControl.SuspendLayout()
        CType(Me.PicImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bm_Main
        '
        Me.bm_Main.AllowCustomization = False
        Me.bm_Main.AllowMoveBarOnToolbar = False
        Me.bm_Main.AllowQuickCustomization = False
        Me.bm_Main.AllowShowToolbarsPopup = False
        Me.bm_Main.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.BarMain, Me.BarStatus})
        Me.bm_Main.DockControls.Add(Me.barDockControlTop)
        Me.bm_Main.DockControls.Add(Me.barDockControlBottom)
        Me.bm_Main.DockControls.Add(Me.barDockControlLeft)
        Me.bm_Main.DockControls.Add(Me.barDockControlRight)
        Me.bm_Main.Form = Me
        Me.bm_Main.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.IstStehend, Me.IstLiegend, Me.Show_Mirrored, Me.Show_Rests, Me.Show_Holes, Me.Show_Texts_in_Cuts_and_Rests, Me.Show_PartList_on_TopRight, Me.Show_BackColors, Me.Show_Schnittlinien, Me.Show_PackageHeader, Me.BsiScale, Me.mnuWidth_1_to, Me.Scale_X, Me.Scale_Y, Me.mnuSave_Scale_for_Material, Me.Show_Measurement, Me.Btn_MeasWie, Me.MnuTools, Me.MnuRefresh_Image, Me.MnuSaveCurrentViewSettings, Me.MnuSaveToImage, Me.MnuFullScreen, Me.MnuProperties_Bleeds, Me.MnuRecalc_Snips, Me.btnZoom, Me.MnuFit, Me.lbl_Zoom, Me.Show_Protectors, Me.MnuProperties_Drawing, Me.Show_TrimBlancs, Me.mnuZoom, Me.Show_TrimCuts, Me.MeasureTyp, Me.SortMode_Packages, Me.BsiSortierfolge, Me.Ansicht})
        Me.bm_Main.MaxItemId = 46
        Me.bm_Main.OptionsLayout.AllowAddNewItems = False
        Me.bm_Main.OptionsLayout.ResetRecentItems = False
        Me.bm_Main.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RPI_Breite1Zu, Me.RPI_Scale_Y, Me.RPI_Scale_X, Me.RepositoryItemZoomTrackBar1, Me.rpiMeasureTyp, Me.rpiSortMode_Packages, Me.rpiAnsicht})
        Me.bm_Main.ShowFullMenusAfterDelay = False
        Me.bm_Main.StatusBar = Me.BarStatus
        '
        'BarMain
        '
        Me.BarMain.BarItemVertIndent = 0
        Me.BarMain.BarName = "Befehle"
        Me.BarMain.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Top
        Me.BarMain.DockCol = 0
        Me.BarMain.DockRow = 0
        Me.BarMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.BarMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BsiSortierfolge), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.Ansicht, "", True, True, True, 103), New DevExpress.XtraBars.LinkPersistInfo(Me.IstStehend), New DevExpress.XtraBars.LinkPersistInfo(Me.IstLiegend), New DevExpress.XtraBars.LinkPersistInfo(Me.Show_Mirrored), New DevExpress.XtraBars.LinkPersistInfo(Me.Show_Rests, True), New DevExpress.XtraBars.LinkPersistInfo(Me.Show_Holes), New DevExpress.XtraBars.LinkPersistInfo(Me.Show_Texts_in_Cuts_and_Rests), New DevExpress.XtraBars.LinkPersistInfo(Me.Show_BackColors), New DevExpress.XtraBars.LinkPersistInfo(Me.Show_Schnittlinien), New DevExpress.XtraBars.LinkPersistInfo(Me.Show_Protectors), New DevExpress.XtraBars.LinkPersistInfo(Me.Show_TrimBlancs), New DevExpress.XtraBars.LinkPersistInfo(Me.Show_TrimCuts), New DevExpress.XtraBars.LinkPersistInfo(Me.Show_Measurement), New DevExpress.XtraBars.LinkPersistInfo(Me.Btn_MeasWie), New DevExpress.XtraBars.LinkPersistInfo(Me.Show_PackageHeader, True), New DevExpress.XtraBars.LinkPersistInfo(Me.Show_PartList_on_TopRight), New DevExpress.XtraBars.LinkPersistInfo(Me.BsiScale, True), New DevExpress.XtraBars.LinkPersistInfo(Me.MnuTools), New DevExpress.XtraBars.LinkPersistInfo(Me.MnuRefresh_Image)})
        Me.BarMain.OptionsBar.AllowQuickCustomization = False
        Me.BarMain.OptionsBar.DisableClose = True
        Me.BarMain.OptionsBar.DisableCustomization = True
        Me.BarMain.OptionsBar.DrawBorder = False
        Me.BarMain.OptionsBar.DrawDragBorder = False
        Me.BarMain.OptionsBar.UseWholeRow = True
        Me.BarMain.Text = "Befehle"
        '
        'BsiSortierfolge
        '
        Me.BsiSortierfolge.Caption = "Sortierfolge"
        Me.BsiSortierfolge.Id = 43
        Me.BsiSortierfolge.ImageOptions.Image = My.Resources.Resources.sort_descending_16x16_32
        Me.BsiSortierfolge.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.SortMode_Packages, "", False, True, True, 137)})
        Me.BsiSortierfolge.Name = "BsiSortierfolge"
        Me.BsiSortierfolge.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'SortMode_Packages
        '
        Me.SortMode_Packages.Edit = Me.rpiSortMode_Packages
        Me.SortMode_Packages.EditHeight = 150
        Me.SortMode_Packages.Id = 42
        Me.SortMode_Packages.Name = "SortMode_Packages"
        '
        'rpiSortMode_Packages
        '
        Me.rpiSortMode_Packages.Columns = 1
        Me.rpiSortMode_Packages.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(1, Byte), "Packmuster-Id"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(2, Byte), "Ausbeute"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(3, Byte), "Rohling-Höhe"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(4, Byte), "Rohling-Id"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(5, Byte), "Anzahl Packmuster"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(6, Byte), "Material"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(7, Byte), "Optimierungstyp")})
        Me.rpiSortMode_Packages.Name = "rpiSortMode_Packages"
        '
        'Ansicht
        '
        Me.Ansicht.Caption = "Ansicht:"
        Me.Ansicht.Edit = Me.rpiAnsicht
        Me.Ansicht.Hint = "Ansicht"
        Me.Ansicht.Id = 45
        Me.Ansicht.Name = "Ansicht"
        '
        'rpiAnsicht
        '
        Me.rpiAnsicht.AutoHeight = False
        Me.rpiAnsicht.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rpiAnsicht.Name = "rpiAnsicht"
        '
        'IstStehend
        '
        Me.IstStehend.BindableChecked = True
        Me.IstStehend.Caption = "stehend"
        Me.IstStehend.Checked = True
        Me.IstStehend.GroupIndex = 2
        Me.IstStehend.Hint = "Ansicht stehend (wie Datenengabe)"
        Me.IstStehend.Id = 0
        Me.IstStehend.ImageOptions.Image = My.Resources.Resources.Hoch
        Me.IstStehend.Name = "IstStehend"
        '
        'IstLiegend
        '
        Me.IstLiegend.Caption = "liegend"
        Me.IstLiegend.GroupIndex = 2
        Me.IstLiegend.Hint = "Ansicht liegend (90 Grad nach rechts gedreht)"
        Me.IstLiegend.Id = 1
        Me.IstLiegend.ImageOptions.Image = My.Resources.Resources.Quer
        Me.IstLiegend.Name = "IstLiegend"
        '
        'Show_Mirrored
        '
        Me.Show_Mirrored.Caption = "spiegeln"
        Me.Show_Mirrored.Hint = "Anzeige spiegeln (Achse je nach Lage)"
        Me.Show_Mirrored.Id = 2
        Me.Show_Mirrored.ImageOptions.Image = My.Resources.Resources.HochMirror
        Me.Show_Mirrored.Name = "Show_Mirrored"
        '
        'Show_Rests
        '
        Me.Show_Rests.Caption = "Reste"
        Me.Show_Rests.Hint = "Reste anzeigen"
        Me.Show_Rests.Id = 3
        Me.Show_Rests.ImageOptions.Image = My.Resources.Resources.ball_green_16x16_32
        Me.Show_Rests.Name = "Show_Rests"
        '
        'Show_Holes
        '
        Me.Show_Holes.Caption = "Löcher"
        Me.Show_Holes.Hint = "Löcher zeigen"
        Me.Show_Holes.Id = 4
        Me.Show_Holes.ImageOptions.Image = My.Resources.Resources.Restricted__2__16x16_32
        Me.Show_Holes.Name = "Show_Holes"
        '
        'Show_Texts_in_Cuts_and_Rests
        '
        Me.Show_Texts_in_Cuts_and_Rests.Caption = "Texte"
        Me.Show_Texts_in_Cuts_and_Rests.Hint = "Texte in Zuschnitten, Löschern und Resten zeigen"
        Me.Show_Texts_in_Cuts_and_Rests.Id = 5
        Me.Show_Texts_in_Cuts_and_Rests.ImageOptions.Image = My.Resources.Resources.font_16x16_32
        Me.Show_Texts_in_Cuts_and_Rests.Name = "Show_Texts_in_Cuts_and_Rests"
        '
        'Show_BackColors
        '
        Me.Show_BackColors.Caption = "Farben"
        Me.Show_BackColors.Hint = "Füllfarben ein/aus"
        Me.Show_BackColors.Id = 7
        Me.Show_BackColors.ImageOptions.Image = My.Resources.Resources.colors_16x16_32
        Me.Show_BackColors.Name = "Show_BackColors"
        '
        'Show_Schnittlinien
        '
        Me.Show_Schnittlinien.Caption = "Schnitte"
        Me.Show_Schnittlinien.Hint = "Schnittanweisungen zeigen"
        Me.Show_Schnittlinien.Id = 8
        Me.Show_Schnittlinien.ImageOptions.Image = My.Resources.Resources.cut_16_blau
        Me.Show_Schnittlinien.Name = "Show_Schnittlinien"
        '
        'Show_Protectors
        '
        Me.Show_Protectors.Caption = "Anleimer"
        Me.Show_Protectors.Id = 31
        Me.Show_Protectors.ImageOptions.Image = My.Resources.Resources.shield_16
        Me.Show_Protectors.Name = "Show_Protectors"
        '
        'Show_TrimBlancs
        '
        Me.Show_TrimBlancs.Caption = "Anschnitte"
        Me.Show_TrimBlancs.Id = 33
        Me.Show_TrimBlancs.ImageOptions.Image = My.Resources.Resources.Trim
        Me.Show_TrimBlancs.Name = "Show_TrimBlancs"
        '
        'Show_TrimCuts
        '
        Me.Show_TrimCuts.Caption = "Originalmaß Zuschnitte"
        Me.Show_TrimCuts.Id = 36
        Me.Show_TrimCuts.ImageOptions.Image = My.Resources.Resources.Trim
        Me.Show_TrimCuts.Name = "Show_TrimCuts"
        '
        'Show_Measurement
        '
        Me.Show_Measurement.Caption = "Bemassung"
        Me.Show_Measurement.Hint = "Bemassung zeigen"
        Me.Show_Measurement.Id = 17
        Me.Show_Measurement.ImageOptions.Image = My.Resources.Resources.measurement1_16x16
        Me.Show_Measurement.Name = "Show_Measurement"
        '
        'Btn_MeasWie
        '
        Me.Btn_MeasWie.Id = 18
        Me.Btn_MeasWie.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.MeasureTyp, "", False, True, True, 104)})
        Me.Btn_MeasWie.Name = "Btn_MeasWie"
        '
        'MeasureTyp
        '
        Me.MeasureTyp.Caption = "Typ Bemaßung:"
        Me.MeasureTyp.Edit = Me.rpiMeasureTyp
        Me.MeasureTyp.EditHeight = 50
        Me.MeasureTyp.Id = 40
        Me.MeasureTyp.Name = "MeasureTyp"
        '
        'rpiMeasureTyp
        '
        Me.rpiMeasureTyp.Columns = 1
        Me.rpiMeasureTyp.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(1, Byte), "Distanzen"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(2, Byte), "Positionen")})
        Me.rpiMeasureTyp.Name = "rpiMeasureTyp"
        '
        'Show_PackageHeader
        '
        Me.Show_PackageHeader.Caption = "Überschriften"
        Me.Show_PackageHeader.Hint = "Packmusterüberschrift zeigen"
        Me.Show_PackageHeader.Id = 9
        Me.Show_PackageHeader.ImageOptions.Image = My.Resources.Resources.Header_16
        Me.Show_PackageHeader.Name = "Show_PackageHeader"
        '
        'Show_PartList_on_TopRight
        '
        Me.Show_PartList_on_TopRight.Caption = "Teileliste"
        Me.Show_PartList_on_TopRight.Hint = "Teileliste zeigen"
        Me.Show_PartList_on_TopRight.Id = 6
        Me.Show_PartList_on_TopRight.ImageOptions.Image = My.Resources.Resources.TeileListe
        Me.Show_PartList_on_TopRight.Name = "Show_PartList_on_TopRight"
        '
        'BsiScale
        '
        Me.BsiScale.Caption = "Scale"
        Me.BsiScale.Id = 10
        Me.BsiScale.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.mnuWidth_1_to), New DevExpress.XtraBars.LinkPersistInfo(Me.Scale_X), New DevExpress.XtraBars.LinkPersistInfo(Me.Scale_Y), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuSave_Scale_for_Material, True)})
        Me.BsiScale.Name = "BsiScale"
        '
        'mnuWidth_1_to
        '
        Me.mnuWidth_1_to.Caption = "Breite 1:"
        Me.mnuWidth_1_to.Edit = Me.RPI_Breite1Zu
        Me.mnuWidth_1_to.EditWidth = 132
        Me.mnuWidth_1_to.Id = 11
        Me.mnuWidth_1_to.Name = "mnuWidth_1_to"
        '
        'RPI_Breite1Zu
        '
        Me.RPI_Breite1Zu.AutoHeight = False
        Me.RPI_Breite1Zu.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Up, "", -1, True, True, False, EditorButtonImageOptions5, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "Überhöhung Breite verkleinern", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default]), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "1:1", -1, True, True, False, EditorButtonImageOptions6, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default]), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Down, "", -1, True, True, False, EditorButtonImageOptions7, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, SerializableAppearanceObject14, SerializableAppearanceObject15, SerializableAppearanceObject16, "Überhöhung Breite vergrößern", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.RPI_Breite1Zu.Name = "RPI_Breite1Zu"
        Me.RPI_Breite1Zu.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'Scale_X
        '
        Me.Scale_X.Caption = "Länge:"
        Me.Scale_X.Edit = Me.RPI_Scale_Y
        Me.Scale_X.Id = 12
        Me.Scale_X.ImageOptions.Image = My.Resources.Resources.Scale_X16
        Me.Scale_X.Name = "Scale_X"
        Me.Scale_X.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'RPI_Scale_Y
        '
        Me.RPI_Scale_Y.AutoHeight = False
        Me.RPI_Scale_Y.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RPI_Scale_Y.Name = "RPI_Scale_Y"
        '
        'Scale_Y
        '
        Me.Scale_Y.Caption = "Breite:"
        Me.Scale_Y.Edit = Me.RPI_Scale_X
        Me.Scale_Y.Id = 15
        Me.Scale_Y.ImageOptions.Image = My.Resources.Resources.Scale_Y16
        Me.Scale_Y.Name = "Scale_Y"
        Me.Scale_Y.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'RPI_Scale_X
        '
        Me.RPI_Scale_X.AutoHeight = False
        Me.RPI_Scale_X.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RPI_Scale_X.Name = "RPI_Scale_X"
        '
        'mnuSave_Scale_for_Material
        '
        Me.mnuSave_Scale_for_Material.Caption = "Speichern für dieses Projekt"
        Me.mnuSave_Scale_for_Material.Id = 16
        Me.mnuSave_Scale_for_Material.ImageOptions.Image = My.Resources.Resources.Save_16
        Me.mnuSave_Scale_for_Material.Name = "mnuSave_Scale_for_Material"
        Me.mnuSave_Scale_for_Material.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'MnuTools
        '
        Me.MnuTools.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.MnuTools.Caption = "Funktionen"
        Me.MnuTools.Id = 21
        Me.MnuTools.ImageOptions.Image = My.Resources.Resources.Control_Panel4_16
        Me.MnuTools.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.MnuSaveCurrentViewSettings), New DevExpress.XtraBars.LinkPersistInfo(Me.MnuProperties_Bleeds, True), New DevExpress.XtraBars.LinkPersistInfo(Me.MnuProperties_Drawing), New DevExpress.XtraBars.LinkPersistInfo(Me.MnuSaveToImage, True), New DevExpress.XtraBars.LinkPersistInfo(Me.MnuFullScreen), New DevExpress.XtraBars.LinkPersistInfo(Me.MnuRecalc_Snips, True)})
        Me.MnuTools.Name = "MnuTools"
        Me.MnuTools.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'MnuSaveCurrentViewSettings
        '
        Me.MnuSaveCurrentViewSettings.Caption = "Speichern aktuelle Ansichtseinstellungen"
        Me.MnuSaveCurrentViewSettings.Id = 23
        Me.MnuSaveCurrentViewSettings.ImageOptions.Image = My.Resources.Resources.Save_16
        Me.MnuSaveCurrentViewSettings.Name = "MnuSaveCurrentViewSettings"
        '
        'MnuProperties_Bleeds
        '
        Me.MnuProperties_Bleeds.Caption = "Eigenschaften Anleimer"
        Me.MnuProperties_Bleeds.Id = 26
        Me.MnuProperties_Bleeds.ImageOptions.Image = My.Resources.Resources.Design_16
        Me.MnuProperties_Bleeds.Name = "MnuProperties_Bleeds"
        Me.MnuProperties_Bleeds.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'MnuProperties_Drawing
        '
        Me.MnuProperties_Drawing.Caption = "Alle Draw-Eigenschaften"
        Me.MnuProperties_Drawing.Id = 32
        Me.MnuProperties_Drawing.ImageOptions.Image = My.Resources.Resources.Design_16
        Me.MnuProperties_Drawing.Name = "MnuProperties_Drawing"
        Me.MnuProperties_Drawing.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'MnuSaveToImage
        '
        Me.MnuSaveToImage.Caption = "Speichern als Bild"
        Me.MnuSaveToImage.Id = 24
        Me.MnuSaveToImage.ImageOptions.Image = My.Resources.Resources.Image_16x16_0
        Me.MnuSaveToImage.Name = "MnuSaveToImage"
        Me.MnuSaveToImage.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'MnuFullScreen
        '
        Me.MnuFullScreen.Caption = "Vollbild"
        Me.MnuFullScreen.Id = 25
        Me.MnuFullScreen.ImageOptions.Image = My.Resources.Resources.Screen_16
        Me.MnuFullScreen.Name = "MnuFullScreen"
        Me.MnuFullScreen.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'MnuRecalc_Snips
        '
        Me.MnuRecalc_Snips.Caption = "Schnitte neu erzeugen"
        Me.MnuRecalc_Snips.Id = 27
        Me.MnuRecalc_Snips.ImageOptions.Image = My.Resources.Resources.cut_16gelb
        Me.MnuRecalc_Snips.Name = "MnuRecalc_Snips"
        Me.MnuRecalc_Snips.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'MnuRefresh_Image
        '
        Me.MnuRefresh_Image.Caption = "Refresh"
        Me.MnuRefresh_Image.Id = 22
        Me.MnuRefresh_Image.ImageOptions.Image = My.Resources.Resources.refresh_16x16_32
        Me.MnuRefresh_Image.Name = "MnuRefresh_Image"
        '
        'BarStatus
        '
        Me.BarStatus.BarItemVertIndent = 0
        Me.BarStatus.BarName = "Statusleiste"
        Me.BarStatus.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.BarStatus.DockCol = 0
        Me.BarStatus.DockRow = 0
        Me.BarStatus.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.BarStatus.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.mnuZoom), New DevExpress.XtraBars.LinkPersistInfo(Me.btnZoom), New DevExpress.XtraBars.LinkPersistInfo(Me.lbl_Zoom), New DevExpress.XtraBars.LinkPersistInfo(Me.MnuFit)})
        Me.BarStatus.OptionsBar.AllowQuickCustomization = False
        Me.BarStatus.OptionsBar.DrawDragBorder = False
        Me.BarStatus.OptionsBar.UseWholeRow = True
        Me.BarStatus.Text = "Statusleiste"
        '
        'mnuZoom
        '
        Me.mnuZoom.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.mnuZoom.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.mnuZoom.Caption = "Zoom"
        Me.mnuZoom.Id = 35
        Me.mnuZoom.Name = "mnuZoom"
        '
        'btnZoom
        '
        Me.btnZoom.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.btnZoom.Caption = "Zoom"
        Me.btnZoom.Edit = Me.RepositoryItemZoomTrackBar1
        Me.btnZoom.EditWidth = 188
        Me.btnZoom.Id = 28
        Me.btnZoom.Name = "btnZoom"
        '
        'RepositoryItemZoomTrackBar1
        '
        Me.RepositoryItemZoomTrackBar1.LargeChange = 100
        Me.RepositoryItemZoomTrackBar1.Maximum = 1000
        Me.RepositoryItemZoomTrackBar1.Middle = 525
        Me.RepositoryItemZoomTrackBar1.Minimum = 50
        Me.RepositoryItemZoomTrackBar1.Name = "RepositoryItemZoomTrackBar1"
        Me.RepositoryItemZoomTrackBar1.SmallChange = 20
        '
        'lbl_Zoom
        '
        Me.lbl_Zoom.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.lbl_Zoom.Caption = "lbl_Zoom"
        Me.lbl_Zoom.Id = 30
        Me.lbl_Zoom.Name = "lbl_Zoom"
        '
        'MnuFit
        '
        Me.MnuFit.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.MnuFit.Caption = "Einpassen"
        Me.MnuFit.Id = 29
        Me.MnuFit.ImageOptions.Image = My.Resources.Resources.Move_Arrows_16
        Me.MnuFit.Name = "MnuFit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.bm_Main
        Me.barDockControlTop.Size = New System.Drawing.Size(681, 25)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 267)
        Me.barDockControlBottom.Manager = Me.bm_Main
        Me.barDockControlBottom.Size = New System.Drawing.Size(681, 21)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 25)
        Me.barDockControlLeft.Manager = Me.bm_Main
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 242)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(681, 25)
        Me.barDockControlRight.Manager = Me.bm_Main
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 242)
        '
        'scrollControl
        '
        Me.scrollControl.Appearance.BackColor = System.Drawing.Color.White
        Me.scrollControl.Appearance.Options.UseBackColor = True
        Me.scrollControl.Controls.Add(Me.PicImage)
        Me.scrollControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scrollControl.Location = New System.Drawing.Point(0, 25)
        Me.scrollControl.Name = "scrollControl"
        Me.scrollControl.Size = New System.Drawing.Size(681, 242)
        Me.scrollControl.TabIndex = 16
        '
        'PicImage
        '
        Me.PicImage.BackColor = System.Drawing.Color.White
        Me.PicImage.Location = New System.Drawing.Point(52, 6)
        Me.PicImage.Name = "PicImage"
        Me.PicImage.Size = New System.Drawing.Size(421, 129)
        Me.PicImage.TabIndex = 10
        Me.PicImage.TabStop = False
        Me.PicImage.Visible = False
        '
        'UcPackagesDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.scrollControl)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "UcPackagesDetail"
        Me.Size = New System.Drawing.Size(681, 288)
        CType(Me.bm_Main, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rpiSortMode_Packages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rpiAnsicht, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rpiMeasureTyp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RPI_Breite1Zu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RPI_Scale_Y, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RPI_Scale_X, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scrollControl.ResumeLayout(False)
        CType(Me.PicImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents scrollControl As DevExpress.XtraEditors.XtraScrollableControl
    Friend WithEvents PicImage As System.Windows.Forms.PictureBox
    Friend WithEvents mnuWidth_1_to As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RPI_Breite1Zu As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents Scale_X As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RPI_Scale_Y As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents Scale_Y As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RPI_Scale_X As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents mnuSave_Scale_for_Material As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MnuTools As DevExpress.XtraBars.BarSubItem
    Friend WithEvents MnuSaveToImage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MnuFullScreen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MnuProperties_Bleeds As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MnuRecalc_Snips As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnZoom As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemZoomTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents lbl_Zoom As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents MnuProperties_Drawing As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuZoom As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents MeasureTyp As DevExpress.XtraBars.BarEditItem
    Friend WithEvents rpiMeasureTyp As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents SortMode_Packages As DevExpress.XtraBars.BarEditItem
    Friend WithEvents rpiSortMode_Packages As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents Ansicht As DevExpress.XtraBars.BarEditItem
    Friend WithEvents rpiAnsicht As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Public WithEvents bm_Main As DorraLor.Dx.Controls.BarManager.tBarManager
    Public WithEvents BarMain As DevExpress.XtraBars.Bar
    Public WithEvents BarStatus As DevExpress.XtraBars.Bar
    Public WithEvents IstStehend As DevExpress.XtraBars.BarCheckItem
    Public WithEvents IstLiegend As DevExpress.XtraBars.BarCheckItem
    Public WithEvents Show_Mirrored As DevExpress.XtraBars.BarCheckItem
    Public WithEvents Show_Rests As DevExpress.XtraBars.BarCheckItem
    Public WithEvents Show_Holes As DevExpress.XtraBars.BarCheckItem
    Public WithEvents Show_Texts_in_Cuts_and_Rests As DevExpress.XtraBars.BarCheckItem
    Public WithEvents Show_BackColors As DevExpress.XtraBars.BarCheckItem
    Public WithEvents Show_Schnittlinien As DevExpress.XtraBars.BarCheckItem
    Public WithEvents Show_Measurement As DevExpress.XtraBars.BarCheckItem
    Public WithEvents Btn_MeasWie As DevExpress.XtraBars.BarSubItem
    Public WithEvents Show_Protectors As DevExpress.XtraBars.BarCheckItem
    Public WithEvents Show_TrimBlancs As DevExpress.XtraBars.BarCheckItem
    Public WithEvents Show_TrimCuts As DevExpress.XtraBars.BarCheckItem
    Public WithEvents BsiSortierfolge As DevExpress.XtraBars.BarSubItem
    Public WithEvents Show_PartList_on_TopRight As DevExpress.XtraBars.BarCheckItem
    Public WithEvents Show_PackageHeader As DevExpress.XtraBars.BarCheckItem
    Public WithEvents BsiScale As DevExpress.XtraBars.BarSubItem
    Public WithEvents MnuRefresh_Image As DevExpress.XtraBars.BarButtonItem
    Public WithEvents MnuFit As DevExpress.XtraBars.BarButtonItem
    Public WithEvents MnuSaveCurrentViewSettings As DevExpress.XtraBars.BarButtonItem

End Class
End Namespace
