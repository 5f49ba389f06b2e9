Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fXML
    Inherits DorraLor.Dx.Forms.fBaseDx

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fXML))
        Me.bmMain = New DorraLor.Dx.Controls.BarManager.tBarManager(Me.components)
        Me.barMain = New DevExpress.XtraBars.Bar()
        Me.BtnTest = New DevExpress.XtraBars.BarButtonItem()
        Me.rdgSaveMode = New DevExpress.XtraBars.BarEditItem()
        Me.rpiSaveMode = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.btnOpen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnUebernehmen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnCopy = New DevExpress.XtraBars.BarButtonItem()
        Me.chkWordWrap = New DevExpress.XtraBars.BarEditItem()
        Me.rpiWordWrap = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.BarDockControl1 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl2 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl3 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl4 = New DevExpress.XtraBars.BarDockControl()
        Me.btnFormSave = New DorraLor.Reports.Helpers.trsBarButtonItem()
        Me.btnFormDel = New DorraLor.Reports.Helpers.trsBarButtonItem()
        Me.btnFormLoad = New DorraLor.Reports.Helpers.trsBarButtonItem()
        Me.dbLoad = New DevExpress.XtraBars.BarStaticItem()
        Me.dbSave = New DevExpress.XtraBars.BarStaticItem()
        Me.btn_Spieler = New DorraLor.Reports.Helpers.trsBarButtonItem()
        Me.lblBusy = New DevExpress.XtraBars.BarStaticItem()
        Me.btn_Ordner = New DorraLor.Reports.Helpers.trsBarButtonItem()
        Me.bsiSkin = New DevExpress.XtraBars.BarSubItem()
        Me.lblConnData = New DevExpress.XtraBars.BarStaticItem()
        Me.lblUser = New DevExpress.XtraBars.BarStaticItem()
        Me.btnInfosTBs = New DevExpress.XtraBars.BarButtonItem()
        Me.btnTestForm = New DevExpress.XtraBars.BarButtonItem()
        Me.btnUserViews = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAlleTablesInDBs = New DevExpress.XtraBars.BarButtonItem()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.lac_Main = New DorraLor.Dx.Controls.tLayoutControl()
        Me.txtXML = New DevExpress.XtraEditors.MemoEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AuLay = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.bmMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rpiSaveMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rpiWordWrap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lac_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lac_Main.SuspendLayout()
        CType(Me.txtXML.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AuLay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bmMain
        '
        Me.bmMain.AllowCustomization = False
        Me.bmMain.AllowQuickCustomization = False
        Me.AuLay.SetAutoLayout(Me.bmMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("bmMain", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.NoKey, "", True, False))
        Me.bmMain.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.barMain})
        Me.bmMain.DockControls.Add(Me.BarDockControl1)
        Me.bmMain.DockControls.Add(Me.BarDockControl2)
        Me.bmMain.DockControls.Add(Me.BarDockControl3)
        Me.bmMain.DockControls.Add(Me.BarDockControl4)
        Me.bmMain.Form = Me
        Me.bmMain.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnFormSave, Me.btnFormDel, Me.btnFormLoad, Me.dbLoad, Me.dbSave, Me.btn_Spieler, Me.lblBusy, Me.btn_Ordner, Me.bsiSkin, Me.BtnTest, Me.lblConnData, Me.lblUser, Me.btnInfosTBs, Me.btnTestForm, Me.btnUserViews, Me.btnAlleTablesInDBs, Me.rdgSaveMode, Me.btnOpen, Me.btnUebernehmen, Me.btnCopy, Me.chkWordWrap})
        Me.bmMain.MainMenu = Me.barMain
        Me.bmMain.MaxItemId = 73
        Me.bmMain.OptionsLayout.AllowAddNewItems = False
        Me.bmMain.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1, Me.RepositoryItemTextEdit1, Me.rpiSaveMode, Me.rpiWordWrap})
        '
        'barMain
        '
        Me.barMain.BarName = "Hauptmenü"
        Me.barMain.CanDockStyle = CType((((DevExpress.XtraBars.BarCanDockStyle.Floating Or DevExpress.XtraBars.BarCanDockStyle.Top) _
            Or DevExpress.XtraBars.BarCanDockStyle.Bottom) _
            Or DevExpress.XtraBars.BarCanDockStyle.Standalone), DevExpress.XtraBars.BarCanDockStyle)
        Me.barMain.DockCol = 0
        Me.barMain.DockRow = 0
        Me.barMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.barMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnTest), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.rdgSaveMode, "", False, True, True, 156), New DevExpress.XtraBars.LinkPersistInfo(Me.btnCopy), New DevExpress.XtraBars.LinkPersistInfo(Me.btnOpen), New DevExpress.XtraBars.LinkPersistInfo(Me.btnUebernehmen), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.chkWordWrap, "", False, True, True, 82)})
        Me.barMain.OptionsBar.DrawBorder = False
        Me.barMain.OptionsBar.MultiLine = True
        Me.barMain.OptionsBar.UseWholeRow = True
        Me.barMain.Text = "Hauptmenü"
        '
        'BtnTest
        '
        Me.BtnTest.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.BtnTest.Caption = "Test"
        Me.BtnTest.Id = 54
        Me.BtnTest.ItemAppearance.Normal.BackColor = System.Drawing.Color.Red
        Me.BtnTest.ItemAppearance.Normal.Options.UseBackColor = True
        Me.BtnTest.Name = "BtnTest"
        Me.BtnTest.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'rdgSaveMode
        '
        Me.rdgSaveMode.Caption = "Savemode:"
        Me.rdgSaveMode.Edit = Me.rpiSaveMode
        Me.rdgSaveMode.Id = 68
        Me.rdgSaveMode.Name = "rdgSaveMode"
        Me.rdgSaveMode.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'rpiSaveMode
        '
        Me.rpiSaveMode.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(2, Byte), "repx (C#)"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(1, Byte), "xml")})
        Me.rpiSaveMode.Name = "rpiSaveMode"
        '
        'btnOpen
        '
        Me.btnOpen.Caption = "In Editor öffnen"
        Me.btnOpen.Id = 69
        Me.btnOpen.ImageOptions.Image = My.Resources.Resources.open_16x16_32
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnUebernehmen
        '
        Me.btnUebernehmen.Caption = "aktuellen Text übernehmen"
        Me.btnUebernehmen.Id = 70
        Me.btnUebernehmen.ImageOptions.Image = My.Resources.Resources.redo_16
        Me.btnUebernehmen.Name = "btnUebernehmen"
        Me.btnUebernehmen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnCopy
        '
        Me.btnCopy.Caption = "Kopieren"
        Me.btnCopy.Hint = "kopiert den gesamten Text in die Zwischenablage"
        Me.btnCopy.Id = 71
        Me.btnCopy.ImageOptions.Image = My.Resources.Resources.copy_16x16
        Me.btnCopy.ImageOptions.LargeImage = My.Resources.Resources.copy_32x32
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'chkWordWrap
        '
        Me.chkWordWrap.Caption = "WordWrap"
        Me.chkWordWrap.Edit = Me.rpiWordWrap
        Me.chkWordWrap.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.chkWordWrap.EditValue = False
        Me.chkWordWrap.Id = 72
        Me.chkWordWrap.Name = "chkWordWrap"
        '
        'rpiWordWrap
        '
        Me.rpiWordWrap.AutoHeight = False
        Me.rpiWordWrap.AutoWidth = True
        Me.rpiWordWrap.Caption = "Wordwrap"
        Me.rpiWordWrap.GlyphAlignment = DevExpress.Utils.HorzAlignment.Default
        Me.rpiWordWrap.Name = "rpiWordWrap"
        Me.rpiWordWrap.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        '
        'BarDockControl1
        '
        Me.BarDockControl1.CausesValidation = False
        Me.BarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.BarDockControl1.Location = New System.Drawing.Point(0, 0)
        Me.BarDockControl1.Manager = Me.bmMain
        Me.BarDockControl1.Size = New System.Drawing.Size(919, 26)
        '
        'BarDockControl2
        '
        Me.BarDockControl2.CausesValidation = False
        Me.BarDockControl2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BarDockControl2.Location = New System.Drawing.Point(0, 452)
        Me.BarDockControl2.Manager = Me.bmMain
        Me.BarDockControl2.Size = New System.Drawing.Size(919, 0)
        '
        'BarDockControl3
        '
        Me.BarDockControl3.CausesValidation = False
        Me.BarDockControl3.Dock = System.Windows.Forms.DockStyle.Left
        Me.BarDockControl3.Location = New System.Drawing.Point(0, 26)
        Me.BarDockControl3.Manager = Me.bmMain
        Me.BarDockControl3.Size = New System.Drawing.Size(0, 426)
        '
        'BarDockControl4
        '
        Me.BarDockControl4.CausesValidation = False
        Me.BarDockControl4.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl4.Location = New System.Drawing.Point(919, 26)
        Me.BarDockControl4.Manager = Me.bmMain
        Me.BarDockControl4.Size = New System.Drawing.Size(0, 426)
        '
        'btnFormSave
        '
        Me.btnFormSave.Caption = "Mainform -Speichern"
        Me.btnFormSave.Id = 10
        Me.btnFormSave.Name = "btnFormSave"
        '
        'btnFormDel
        '
        Me.btnFormDel.Caption = "Mainform - Löschen"
        Me.btnFormDel.Id = 11
        Me.btnFormDel.Name = "btnFormDel"
        '
        'btnFormLoad
        '
        Me.btnFormLoad.Caption = "Mainform - Laden"
        Me.btnFormLoad.Id = 12
        Me.btnFormLoad.Name = "btnFormLoad"
        '
        'dbLoad
        '
        Me.dbLoad.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.dbLoad.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.dbLoad.Caption = "Load"
        Me.dbLoad.Id = 13
        Me.dbLoad.ImageOptions.Image = My.Resources.Resources.BallGreen12x12
        Me.dbLoad.Name = "dbLoad"
        Me.dbLoad.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'dbSave
        '
        Me.dbSave.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.dbSave.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.dbSave.Caption = "Save"
        Me.dbSave.Id = 14
        Me.dbSave.ImageOptions.Image = My.Resources.Resources.BallRed12x12
        Me.dbSave.Name = "dbSave"
        Me.dbSave.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'btn_Spieler
        '
        Me.btn_Spieler.Caption = "Spieler"
        Me.btn_Spieler.Id = 17
        Me.btn_Spieler.Name = "btn_Spieler"
        Me.btn_Spieler.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'lblBusy
        '
        Me.lblBusy.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.lblBusy.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblBusy.Caption = "lblBusy"
        Me.lblBusy.Id = 19
        Me.lblBusy.Name = "lblBusy"
        '
        'btn_Ordner
        '
        Me.btn_Ordner.Caption = "Ordner"
        Me.btn_Ordner.Id = 20
        Me.btn_Ordner.Name = "btn_Ordner"
        '
        'bsiSkin
        '
        Me.bsiSkin.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.bsiSkin.Caption = "Skin"
        Me.bsiSkin.Id = 48
        Me.bsiSkin.Name = "bsiSkin"
        Me.bsiSkin.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'lblConnData
        '
        Me.lblConnData.Caption = "lblConnData"
        Me.lblConnData.Id = 55
        Me.lblConnData.ImageOptions.Image = My.Resources.Resources.database_16x16
        Me.lblConnData.Name = "lblConnData"
        Me.lblConnData.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'lblUser
        '
        Me.lblUser.Caption = "lblUser"
        Me.lblUser.Id = 58
        Me.lblUser.ImageOptions.Image = My.Resources.Resources.customer_16x16
        Me.lblUser.ImageOptions.LargeImage = My.Resources.Resources.customer_32x32
        Me.lblUser.Name = "lblUser"
        Me.lblUser.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnInfosTBs
        '
        Me.btnInfosTBs.Caption = "Tabelleninfos aus DB"
        Me.btnInfosTBs.Id = 61
        Me.btnInfosTBs.ImageOptions.Image = CType(resources.GetObject("btnInfosTBs.ImageOptions.Image"), System.Drawing.Image)
        Me.btnInfosTBs.ImageOptions.LargeImage = CType(resources.GetObject("btnInfosTBs.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnInfosTBs.Name = "btnInfosTBs"
        Me.btnInfosTBs.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnTestForm
        '
        Me.btnTestForm.Caption = "Test-View_AutocolumnsundEdits"
        Me.btnTestForm.Id = 62
        Me.btnTestForm.Name = "btnTestForm"
        '
        'btnUserViews
        '
        Me.btnUserViews.Caption = "UserViews Erstellen"
        Me.btnUserViews.Id = 63
        Me.btnUserViews.ImageOptions.Image = CType(resources.GetObject("btnUserViews.ImageOptions.Image"), System.Drawing.Image)
        Me.btnUserViews.ImageOptions.LargeImage = CType(resources.GetObject("btnUserViews.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnUserViews.Name = "btnUserViews"
        Me.btnUserViews.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnAlleTablesInDBs
        '
        Me.btnAlleTablesInDBs.Caption = "UserViews Ansehen"
        Me.btnAlleTablesInDBs.Id = 64
        Me.btnAlleTablesInDBs.ImageOptions.Image = CType(resources.GetObject("btnAlleTablesInDBs.ImageOptions.Image"), System.Drawing.Image)
        Me.btnAlleTablesInDBs.ImageOptions.LargeImage = CType(resources.GetObject("btnAlleTablesInDBs.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnAlleTablesInDBs.Name = "btnAlleTablesInDBs"
        Me.btnAlleTablesInDBs.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'lac_Main
        '
        Me.AuLay.SetAutoLayout(Me.lac_Main, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lac_Main", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.NoKey, "", True, False))
        Me.lac_Main.Controls.Add(Me.txtXML)
        Me.lac_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lac_Main.Location = New System.Drawing.Point(0, 26)
        Me.lac_Main.Name = "lac_Main"
        Me.lac_Main.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(384, 445, 450, 400)
        Me.lac_Main.Root = Me.LayoutControlGroup1
        Me.lac_Main.Size = New System.Drawing.Size(919, 426)
        Me.lac_Main.TabIndex = 5
        Me.lac_Main.Text = "TLayoutControl1"
        '
        'txtXML
        '
        Me.txtXML.Location = New System.Drawing.Point(0, 0)
        Me.txtXML.MenuManager = Me.bmMain
        Me.txtXML.Name = "txtXML"
        Me.txtXML.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.txtXML.ShowToolTips = False
        Me.txtXML.Size = New System.Drawing.Size(919, 426)
        Me.txtXML.StyleController = Me.lac_Main
        Me.txtXML.TabIndex = 4
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(919, 426)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.txtXML
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(919, 426)
        Me.LayoutControlItem1.Text = "XML-Text"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'AuLay
        '
        Me.AuLay.ContainerControl = Me
        Me.AuLay.Tag = Nothing
        Me.AuLay.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("fXML", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.NoKey, "", True, False))
        '
        'fXML
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(919, 452)
        Me.Controls.Add(Me.lac_Main)
        Me.Controls.Add(Me.BarDockControl3)
        Me.Controls.Add(Me.BarDockControl4)
        Me.Controls.Add(Me.BarDockControl2)
        Me.Controls.Add(Me.BarDockControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fXML"
        Me.Text = "XML-Infos"
        CType(Me.bmMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rpiSaveMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rpiWordWrap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lac_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lac_Main.ResumeLayout(False)
        CType(Me.txtXML.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AuLay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarDockControl3 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl4 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl2 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl1 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents bmMain As DorraLor.Dx.Controls.BarManager.tBarManager
    Friend WithEvents barMain As DevExpress.XtraBars.Bar
    Friend WithEvents btnFormSave As DorraLor.Reports.Helpers.trsBarButtonItem
    Friend WithEvents btnFormDel As DorraLor.Reports.Helpers.trsBarButtonItem
    Friend WithEvents btnFormLoad As DorraLor.Reports.Helpers.trsBarButtonItem
    Friend WithEvents dbLoad As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents dbSave As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents btn_Spieler As DorraLor.Reports.Helpers.trsBarButtonItem
    Friend WithEvents lblBusy As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents btn_Ordner As DorraLor.Reports.Helpers.trsBarButtonItem
    Friend WithEvents bsiSkin As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BtnTest As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lblConnData As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents lblUser As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents btnInfosTBs As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnTestForm As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnUserViews As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAlleTablesInDBs As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lac_Main As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents txtXML As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents rdgSaveMode As DevExpress.XtraBars.BarEditItem
    Friend WithEvents rpiSaveMode As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents btnOpen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnUebernehmen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents AuLay As DorraLor.Dx.Components.AutoLayoutProviderDx
    Friend WithEvents btnCopy As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents chkWordWrap As DevExpress.XtraBars.BarEditItem
    Friend WithEvents rpiWordWrap As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
End Class
End Namespace
