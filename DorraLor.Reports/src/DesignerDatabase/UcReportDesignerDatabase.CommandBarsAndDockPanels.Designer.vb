Namespace DesignerDatabase
Partial Class UcReportDesignerDatabase
    Inherits DorraLor.Dx.Controls.Base.ucBaseDx

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip5 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip6 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem6 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip7 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem7 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip8 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem8 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip9 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem9 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem9 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip10 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem10 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem10 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip11 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem11 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem11 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip12 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem12 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem12 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip13 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem13 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem13 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip14 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem14 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem14 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip15 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem15 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem15 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip16 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem16 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem16 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip17 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem17 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem17 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip18 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem18 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem18 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip19 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem19 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem19 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip20 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem20 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem20 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip21 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem21 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem21 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip22 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem22 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem22 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip23 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem23 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem23 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip24 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem24 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem24 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcReportDesignerDatabase))
        Dim SuperToolTip25 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem25 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem25 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip26 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem26 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem26 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip27 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem27 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem27 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip28 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem28 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem28 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.CommandBarItem26.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys))
        Me.CommandBarItem26.Name = "CommandBarItem26"
        SuperToolTip1.FixedTooltipWidth = True
        ToolTipTitleItem1.Text = "Unterstreichen (Strg+U)"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Unterstreicht den markierten Text"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.MaxWidth = 210
        Me.CommandBarItem26.SuperTip = SuperToolTip1
        Me.CommandColorBarItem1.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.CommandColorBarItem1.Caption = "Schriftfarbe"
        Me.CommandColorBarItem1.CloseSubMenuOnClickMode = DevExpress.Utils.DefaultBoolean.False
        Me.CommandColorBarItem1.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.ForeColor
        Me.CommandColorBarItem1.Enabled = False
        Me.CommandColorBarItem1.Id = 27
        Me.CommandColorBarItem1.Name = "CommandColorBarItem1"
        SuperToolTip2.FixedTooltipWidth = True
        ToolTipTitleItem2.Text = "Schriftfarbe"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Ändert die Schriftfarbe des Textes."
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.MaxWidth = 210
        Me.CommandColorBarItem1.SuperTip = SuperToolTip2
        Me.CommandColorBarItem2.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.CommandColorBarItem2.Caption = "Hintergrundfarbe"
        Me.CommandColorBarItem2.CloseSubMenuOnClickMode = DevExpress.Utils.DefaultBoolean.False
        Me.CommandColorBarItem2.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.BackColor
        Me.CommandColorBarItem2.Enabled = False
        Me.CommandColorBarItem2.Id = 28
        Me.CommandColorBarItem2.Name = "CommandColorBarItem2"
        SuperToolTip3.FixedTooltipWidth = True
        ToolTipTitleItem3.Text = "Hintergrundfarbe"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Ändert die Farbe des Hintergrundes."
        SuperToolTip3.Items.Add(ToolTipTitleItem3)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.MaxWidth = 210
        Me.CommandColorBarItem2.SuperTip = SuperToolTip3
        Me.CommandBarItem27.Caption = "Ausrichtung nach links"
        Me.CommandBarItem27.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.JustifyLeft
        Me.CommandBarItem27.Enabled = False
        Me.CommandBarItem27.Id = 29
        Me.CommandBarItem27.Name = "CommandBarItem27"
        SuperToolTip4.FixedTooltipWidth = True
        ToolTipTitleItem4.Text = "Ausrichtung nach links"
        ToolTipItem4.LeftIndent = 6
        ToolTipItem4.Text = "Richtet den Text nach linksbündig aus."
        SuperToolTip4.Items.Add(ToolTipTitleItem4)
        SuperToolTip4.Items.Add(ToolTipItem4)
        SuperToolTip4.MaxWidth = 210
        Me.CommandBarItem27.SuperTip = SuperToolTip4
        Me.CommandBarItem28.Caption = "Text zentrieren"
        Me.CommandBarItem28.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.JustifyCenter
        Me.CommandBarItem28.Enabled = False
        Me.CommandBarItem28.Id = 30
        Me.CommandBarItem28.Name = "CommandBarItem28"
        SuperToolTip5.FixedTooltipWidth = True
        ToolTipTitleItem5.Text = "Text zentrieren"
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = "Zentriert den Text."
        SuperToolTip5.Items.Add(ToolTipTitleItem5)
        SuperToolTip5.Items.Add(ToolTipItem5)
        SuperToolTip5.MaxWidth = 210
        Me.CommandBarItem28.SuperTip = SuperToolTip5
        Me.CommandBarItem29.Caption = "Ausrichtung nach rechts"
        Me.CommandBarItem29.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.JustifyRight
        Me.CommandBarItem29.Enabled = False
        Me.CommandBarItem29.Id = 31
        Me.CommandBarItem29.Name = "CommandBarItem29"
        SuperToolTip6.FixedTooltipWidth = True
        ToolTipTitleItem6.Text = "Ausrichtung nach rechts"
        ToolTipItem6.LeftIndent = 6
        ToolTipItem6.Text = "Richtet den Text nach rechtsbündig aus."
        SuperToolTip6.Items.Add(ToolTipTitleItem6)
        SuperToolTip6.Items.Add(ToolTipItem6)
        SuperToolTip6.MaxWidth = 210
        Me.CommandBarItem29.SuperTip = SuperToolTip6
        Me.CommandBarItem30.Caption = "Blocksatz"
        Me.CommandBarItem30.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.JustifyJustify
        Me.CommandBarItem30.Enabled = False
        Me.CommandBarItem30.Id = 32
        Me.CommandBarItem30.Name = "CommandBarItem30"
        SuperToolTip7.FixedTooltipWidth = True
        ToolTipTitleItem7.Text = "Blocksatz"
        ToolTipItem7.LeftIndent = 6
        ToolTipItem7.Text = "Richtet den Text im Blocksatz aus."
        SuperToolTip7.Items.Add(ToolTipTitleItem7)
        SuperToolTip7.Items.Add(ToolTipItem7)
        SuperToolTip7.MaxWidth = 210
        Me.CommandBarItem30.SuperTip = SuperToolTip7
        Me.BtnSave.Caption = "Speichern"
        Me.BtnSave.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.SaveFile
        Me.BtnSave.Description = "Speichert den Bericht."
        Me.BtnSave.Enabled = False
        Me.BtnSave.Id = 34
        Me.BtnSave.ImageOptions.Image = My.Resources.Resources.data_disk_32x32_32
        Me.BtnSave.ImageOptions.LargeImage = My.Resources.Resources.data_disk_32x32_32
        Me.BtnSave.Name = "BtnSave"
        SuperToolTip8.FixedTooltipWidth = True
        ToolTipTitleItem8.Text = "Speichern"
        ToolTipItem8.LeftIndent = 6
        ToolTipItem8.Text = "Speichert den Bericht."
        SuperToolTip8.Items.Add(ToolTipTitleItem8)
        SuperToolTip8.Items.Add(ToolTipItem8)
        SuperToolTip8.MaxWidth = 210
        Me.BtnSave.SuperTip = SuperToolTip8
        Me.btnSaveAll.Caption = "Alle speichern"
        Me.btnSaveAll.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.SaveAll
        Me.btnSaveAll.Enabled = False
        Me.btnSaveAll.Id = 35
        Me.btnSaveAll.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys))
        Me.btnSaveAll.Name = "btnSaveAll"
        SuperToolTip9.FixedTooltipWidth = True
        ToolTipTitleItem9.Text = "Alle Berichte speichern (Strg+L)"
        ToolTipItem9.LeftIndent = 6
        ToolTipItem9.Text = "Alle geänderten Berichte speichern."
        SuperToolTip9.Items.Add(ToolTipTitleItem9)
        SuperToolTip9.Items.Add(ToolTipItem9)
        SuperToolTip9.MaxWidth = 210
        Me.btnSaveAll.SuperTip = SuperToolTip9
        Me.CommandBarItem35.Caption = "Neuer Bericht"
        Me.CommandBarItem35.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.NewReport
        Me.CommandBarItem35.Description = "Erstellt einen neuen leeren Bericht, so dass Sie Ihre Elemente dort einfügen könn" &
    "en."
        Me.CommandBarItem35.Enabled = False
        Me.CommandBarItem35.Id = 37
        Me.CommandBarItem35.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys))
        Me.CommandBarItem35.Name = "CommandBarItem35"
        SuperToolTip10.FixedTooltipWidth = True
        ToolTipTitleItem10.Text = "Neuer Bericht (Strg+N)"
        ToolTipItem10.LeftIndent = 6
        ToolTipItem10.Text = "Erstellt einen neuen leeren Bericht, so dass Sie Ihre Elemente dort einfügen könn" &
    "en."
        SuperToolTip10.Items.Add(ToolTipTitleItem10)
        SuperToolTip10.Items.Add(ToolTipItem10)
        SuperToolTip10.MaxWidth = 210
        Me.CommandBarItem35.SuperTip = SuperToolTip10
        Me.CommandBarItem36.Caption = "Neuer Bericht mit Assistenten"
        Me.CommandBarItem36.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.NewReportWizard
        Me.CommandBarItem36.Description = "Erstellt einen neuen Bericht mit Hilfe eines Assistenten, der es Ihnen erleichtert" &
    " alle notwendigen Daten einzutragen."
        Me.CommandBarItem36.Enabled = False
        Me.CommandBarItem36.Id = 38
        Me.CommandBarItem36.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys))
        Me.CommandBarItem36.Name = "CommandBarItem36"
        SuperToolTip11.FixedTooltipWidth = True
        ToolTipTitleItem11.Text = "Neuer Bericht mit Assistenten (Strg+W)"
        ToolTipItem11.LeftIndent = 6
        ToolTipItem11.Text = "Erstellt einen neuen Bericht mit Hilfe eines Assistenten, der es Ihnen erleichter" &
    "t alle notwendigen Daten einzutragen."
        SuperToolTip11.Items.Add(ToolTipTitleItem11)
        SuperToolTip11.Items.Add(ToolTipItem11)
        SuperToolTip11.MaxWidth = 210
        Me.CommandBarItem36.SuperTip = SuperToolTip11
        Me.CommandBarItem37.Caption = "Speichern"
        Me.CommandBarItem37.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.SaveFile
        Me.CommandBarItem37.Description = "Speichert den Bericht."
        Me.CommandBarItem37.Enabled = False
        Me.CommandBarItem37.Id = 39
        Me.CommandBarItem37.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys))
        Me.CommandBarItem37.Name = "CommandBarItem37"
        SuperToolTip12.FixedTooltipWidth = True
        ToolTipTitleItem12.Text = "Speichern (Strg+S)"
        ToolTipItem12.LeftIndent = 6
        ToolTipItem12.Text = "Speichert den Bericht."
        SuperToolTip12.Items.Add(ToolTipTitleItem12)
        SuperToolTip12.Items.Add(ToolTipItem12)
        SuperToolTip12.MaxWidth = 210
        Me.CommandBarItem37.SuperTip = SuperToolTip12
        Me.btnSaveAs.Caption = "Speichern als..."
        Me.btnSaveAs.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.SaveFileAs
        Me.btnSaveAs.Description = "Speichert den Bericht unter einen anderen Namen."
        Me.btnSaveAs.Enabled = False
        Me.btnSaveAs.Id = 40
        Me.btnSaveAs.Name = "btnSaveAs"
        SuperToolTip13.FixedTooltipWidth = True
        ToolTipTitleItem13.Text = "Speichern als"
        ToolTipItem13.LeftIndent = 6
        ToolTipItem13.Text = "Speichert den Bericht unter einen anderen Namen."
        SuperToolTip13.Items.Add(ToolTipTitleItem13)
        SuperToolTip13.Items.Add(ToolTipItem13)
        SuperToolTip13.MaxWidth = 210
        Me.btnSaveAs.SuperTip = SuperToolTip13
        Me.CommandBarItem39.Caption = "Ausschneiden"
        Me.CommandBarItem39.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Cut
        Me.CommandBarItem39.Enabled = False
        Me.CommandBarItem39.Id = 41
        Me.CommandBarItem39.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys))
        Me.CommandBarItem39.Name = "CommandBarItem39"
        SuperToolTip14.FixedTooltipWidth = True
        ToolTipTitleItem14.Text = "Ausschneiden (Strg+X)"
        ToolTipItem14.LeftIndent = 6
        ToolTipItem14.Text = "Schneidet die selektierten Elemente aus und kopiert sie in die Zwischenablage."
        SuperToolTip14.Items.Add(ToolTipTitleItem14)
        SuperToolTip14.Items.Add(ToolTipItem14)
        SuperToolTip14.MaxWidth = 210
        Me.CommandBarItem39.SuperTip = SuperToolTip14
        Me.CommandBarItem40.Caption = "Kopieren"
        Me.CommandBarItem40.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Copy
        Me.CommandBarItem40.Enabled = False
        Me.CommandBarItem40.Id = 42
        Me.CommandBarItem40.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys))
        Me.CommandBarItem40.Name = "CommandBarItem40"
        SuperToolTip15.FixedTooltipWidth = True
        ToolTipTitleItem15.Text = "Kopieren (Strg+C)"
        ToolTipItem15.LeftIndent = 6
        ToolTipItem15.Text = "Kopiert das selektierte Element und speichert es in die Zwischenablage."
        SuperToolTip15.Items.Add(ToolTipTitleItem15)
        SuperToolTip15.Items.Add(ToolTipItem15)
        SuperToolTip15.MaxWidth = 210
        Me.CommandBarItem40.SuperTip = SuperToolTip15
        Me.CommandBarItem41.Caption = "Einfügen"
        Me.CommandBarItem41.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Paste
        Me.CommandBarItem41.Enabled = False
        Me.CommandBarItem41.Id = 43
        Me.CommandBarItem41.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys))
        Me.CommandBarItem41.Name = "CommandBarItem41"
        SuperToolTip16.FixedTooltipWidth = True
        ToolTipTitleItem16.Text = "Einfügen (Strg+V)"
        ToolTipItem16.LeftIndent = 6
        ToolTipItem16.Text = "Fügt das Element aus der Zwischenablage ein."
        SuperToolTip16.Items.Add(ToolTipTitleItem16)
        SuperToolTip16.Items.Add(ToolTipItem16)
        SuperToolTip16.MaxWidth = 210
        Me.CommandBarItem41.SuperTip = SuperToolTip16
        Me.CommandBarItem42.Caption = "Rückgängig"
        Me.CommandBarItem42.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Undo
        Me.CommandBarItem42.Enabled = False
        Me.CommandBarItem42.Id = 44
        Me.CommandBarItem42.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys))
        Me.CommandBarItem42.Name = "CommandBarItem42"
        SuperToolTip17.FixedTooltipWidth = True
        ToolTipTitleItem17.Text = "Rückgängig (Strg+Z)"
        ToolTipItem17.LeftIndent = 6
        ToolTipItem17.Text = "Macht die letzte Operation rückgängig."
        SuperToolTip17.Items.Add(ToolTipTitleItem17)
        SuperToolTip17.Items.Add(ToolTipItem17)
        SuperToolTip17.MaxWidth = 210
        Me.CommandBarItem42.SuperTip = SuperToolTip17
        Me.CommandBarItem43.Caption = "Wiederholen"
        Me.CommandBarItem43.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Redo
        Me.CommandBarItem43.Enabled = False
        Me.CommandBarItem43.Id = 45
        Me.CommandBarItem43.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys))
        Me.CommandBarItem43.Name = "CommandBarItem43"
        SuperToolTip18.FixedTooltipWidth = True
        ToolTipTitleItem18.Text = "Wiederholen (Strg+Y)"
        ToolTipItem18.LeftIndent = 6
        ToolTipItem18.Text = "Wiederholt die letzte Operation."
        SuperToolTip18.Items.Add(ToolTipTitleItem18)
        SuperToolTip18.Items.Add(ToolTipItem18)
        SuperToolTip18.MaxWidth = 210
        Me.CommandBarItem43.SuperTip = SuperToolTip18
        Me.CommandBarItem44.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.CommandBarItem44.Caption = "Zoom"
        Me.CommandBarItem44.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Zoom
        Me.CommandBarItem44.Enabled = False
        Me.CommandBarItem44.Id = 46
        Me.CommandBarItem44.Name = "CommandBarItem44"
        SuperToolTip19.FixedTooltipWidth = True
        ToolTipTitleItem19.Text = "Zoom"
        ToolTipItem19.LeftIndent = 6
        ToolTipItem19.Text = "Ändern der Zoomstufe für dieses Dokument."
        SuperToolTip19.Items.Add(ToolTipTitleItem19)
        SuperToolTip19.Items.Add(ToolTipItem19)
        SuperToolTip19.MaxWidth = 210
        Me.CommandBarItem44.SuperTip = SuperToolTip19
        Me.CommandBarItem45.Caption = "Vergrößern"
        Me.CommandBarItem45.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.ZoomIn
        Me.CommandBarItem45.Enabled = False
        Me.CommandBarItem45.Id = 47
        Me.CommandBarItem45.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Add), System.Windows.Forms.Keys))
        Me.CommandBarItem45.Name = "CommandBarItem45"
        SuperToolTip20.FixedTooltipWidth = True
        ToolTipTitleItem20.Text = "Vergrößern (Strg+Add) (Strg+Num +) (Strg+Add)"
        ToolTipItem20.LeftIndent = 6
        ToolTipItem20.Text = "Vergrößert die Anzeige um besser lesen und positionieren zu können."
        SuperToolTip20.Items.Add(ToolTipTitleItem20)
        SuperToolTip20.Items.Add(ToolTipItem20)
        SuperToolTip20.MaxWidth = 210
        Me.CommandBarItem45.SuperTip = SuperToolTip20
        Me.CommandBarItem46.Caption = "Verkleinern"
        Me.CommandBarItem46.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.ZoomOut
        Me.CommandBarItem46.Enabled = False
        Me.CommandBarItem46.Id = 48
        Me.CommandBarItem46.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Subtract), System.Windows.Forms.Keys))
        Me.CommandBarItem46.Name = "CommandBarItem46"
        SuperToolTip21.FixedTooltipWidth = True
        ToolTipTitleItem21.Text = "Verkleinern (Strg+Subtract) (Strg+Num -) (Strg+Subtract)"
        ToolTipItem21.LeftIndent = 6
        ToolTipItem21.Text = "Verkleinern der Anzeige um einen besseren Überblick über das gesamte Dokument zu " &
    "bekommen."
        SuperToolTip21.Items.Add(ToolTipTitleItem21)
        SuperToolTip21.Items.Add(ToolTipItem21)
        SuperToolTip21.MaxWidth = 210
        Me.CommandBarItem46.SuperTip = SuperToolTip21
        Me.BarEditItem1.Edit = Me.RecentlyUsedItemsComboBox1
        Me.BarEditItem1.EditWidth = 140
        Me.BarEditItem1.Id = 49
        Me.BarEditItem1.Name = "BarEditItem1"
        SuperToolTip22.FixedTooltipWidth = True
        ToolTipTitleItem22.Text = "Schriftart"
        ToolTipItem22.LeftIndent = 6
        ToolTipItem22.Text = "Ändert die Schriftart."
        SuperToolTip22.Items.Add(ToolTipTitleItem22)
        SuperToolTip22.Items.Add(ToolTipItem22)
        SuperToolTip22.MaxWidth = 210
        Me.BarEditItem1.SuperTip = SuperToolTip22
        Me.RecentlyUsedItemsComboBox1.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 11.25!)
        Me.RecentlyUsedItemsComboBox1.AppearanceDropDown.Options.UseFont = True
        Me.RecentlyUsedItemsComboBox1.AutoHeight = False
        Me.RecentlyUsedItemsComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RecentlyUsedItemsComboBox1.Name = "RecentlyUsedItemsComboBox1"
        ' BarEditItem2
        Me.BarEditItem2.Edit = Me.DesignRepositoryItemComboBox1
        Me.BarEditItem2.EditWidth = 50
        Me.BarEditItem2.Id = 50
        Me.BarEditItem2.Name = "BarEditItem2"
        SuperToolTip23.FixedTooltipWidth = True
        ToolTipTitleItem23.Text = "Schriftgröße"
        ToolTipItem23.LeftIndent = 6
        ToolTipItem23.Text = "Ändert die Schriftgröße"
        SuperToolTip23.Items.Add(ToolTipTitleItem23)
        SuperToolTip23.Items.Add(ToolTipItem23)
        SuperToolTip23.MaxWidth = 210
        Me.BarEditItem2.SuperTip = SuperToolTip23
        ' DesignRepositoryItemComboBox1
        Me.DesignRepositoryItemComboBox1.AutoHeight = False
        Me.DesignRepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DesignRepositoryItemComboBox1.Name = "DesignRepositoryItemComboBox1"
        ' BarDockPanelsListItem1
        Me.BarDockPanelsListItem1.Caption = "Fenster"
        Me.BarDockPanelsListItem1.DockManager = Me.XrDesignDockManager1
        Me.BarDockPanelsListItem1.Id = 51
        Me.BarDockPanelsListItem1.Name = "BarDockPanelsListItem1"
        Me.BarDockPanelsListItem1.ShowCustomizationItem = False
        Me.BarDockPanelsListItem1.ShowDockPanels = True
        Me.BarDockPanelsListItem1.ShowToolbars = False
        SuperToolTip24.FixedTooltipWidth = True
        ToolTipTitleItem24.Text = "Ein-/Ausblenden des Fensters"
        ToolTipItem24.LeftIndent = 6
        ToolTipItem24.Text = "Zeigt oder blendet die Fernster der Werkzeugleiste, des Berichts-Explorer, der Eig" &
    "enschaften und der Felder aus."
        SuperToolTip24.Items.Add(ToolTipTitleItem24)
        SuperToolTip24.Items.Add(ToolTipItem24)
        SuperToolTip24.MaxWidth = 210
        Me.BarDockPanelsListItem1.SuperTip = SuperToolTip24
        Me.LayProv.SetAutoLayout(Me.XrDesignDockManager1, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("XrDesignDockManager1", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.RealKey, "", True, False))
        ' XrDesignDockManager1
        Me.XrDesignDockManager1.Form = Me
        Me.XrDesignDockManager1.ImageStream = CType(resources.GetObject("XrDesignDockManager1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.XrDesignDockManager1.RootPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.panelContainer2, Me.panelContainer3, Me.ToolBoxDockPanel1, Me.panelContainer4})
        Me.XrDesignDockManager1.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "System.Windows.Forms.MenuStrip", "System.Windows.Forms.StatusStrip", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl", "DevExpress.XtraBars.Navigation.OfficeNavigationBar", "DevExpress.XtraBars.Navigation.TileNavPane", "DevExpress.XtraBars.TabFormControl", "DevExpress.XtraReports.UserDesigner.XRToolBoxPanel"})
        ' panelContainer2
        Me.panelContainer2.ActiveChild = Me.FieldListDockPanel1
        Me.panelContainer2.Controls.Add(Me.ReportExplorerDockPanel1)
        Me.panelContainer2.Controls.Add(Me.FieldListDockPanel1)
        Me.panelContainer2.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.panelContainer2.ID = New System.Guid("49028def-542a-42d6-aafc-f12bc2bec490")
        Me.panelContainer2.Location = New System.Drawing.Point(1019, 114)
        Me.panelContainer2.Name = "panelContainer2"
        Me.panelContainer2.OriginalSize = New System.Drawing.Size(247, 200)
        Me.panelContainer2.Size = New System.Drawing.Size(247, 476)
        Me.panelContainer2.Tabbed = True
        Me.panelContainer2.Text = "panelContainer2"
        ' FieldListDockPanel1
        Me.FieldListDockPanel1.Controls.Add(Me.FieldListDockPanel1_Container)
        Me.FieldListDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.FieldListDockPanel1.ID = New System.Guid("faf69838-a93f-4114-83e8-d0d09cc5ce95")
        Me.FieldListDockPanel1.Location = New System.Drawing.Point(1, 23)
        Me.FieldListDockPanel1.Name = "FieldListDockPanel1"
        Me.FieldListDockPanel1.OriginalSize = New System.Drawing.Size(238, 419)
        Me.FieldListDockPanel1.Size = New System.Drawing.Size(246, 425)
        Me.FieldListDockPanel1.Text = "Liste der Felder"
        ' FieldListDockPanel1_Container
        Me.FieldListDockPanel1_Container.Location = New System.Drawing.Point(0, 0)
        Me.FieldListDockPanel1_Container.Name = "FieldListDockPanel1_Container"
        Me.FieldListDockPanel1_Container.Size = New System.Drawing.Size(246, 425)
        Me.FieldListDockPanel1_Container.TabIndex = 0
        ' ReportExplorerDockPanel1
        Me.ReportExplorerDockPanel1.Controls.Add(Me.ReportExplorerDockPanel1_Container)
        Me.ReportExplorerDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.ReportExplorerDockPanel1.ID = New System.Guid("fb3ec6cc-3b9b-4b9c-91cf-cff78c1edbf1")
        Me.ReportExplorerDockPanel1.Location = New System.Drawing.Point(1, 23)
        Me.ReportExplorerDockPanel1.Name = "ReportExplorerDockPanel1"
        Me.ReportExplorerDockPanel1.OriginalSize = New System.Drawing.Size(238, 419)
        Me.ReportExplorerDockPanel1.Size = New System.Drawing.Size(246, 425)
        Me.ReportExplorerDockPanel1.Text = "Berichts Explorer"
        ' ReportExplorerDockPanel1_Container
        Me.ReportExplorerDockPanel1_Container.Location = New System.Drawing.Point(0, 0)
        Me.ReportExplorerDockPanel1_Container.Name = "ReportExplorerDockPanel1_Container"
        Me.ReportExplorerDockPanel1_Container.Size = New System.Drawing.Size(246, 425)
        Me.ReportExplorerDockPanel1_Container.TabIndex = 0
        ' panelContainer3
        Me.panelContainer3.ActiveChild = Me.PropertyGridDockPanel1
        Me.panelContainer3.Controls.Add(Me.PropertyGridDockPanel1)
        Me.panelContainer3.Controls.Add(Me.ReportGalleryDockPanel1)
        Me.panelContainer3.Controls.Add(Me.DockPanel1)
        Me.panelContainer3.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.panelContainer3.FloatVertical = True
        Me.panelContainer3.ID = New System.Guid("1876c53f-79b7-4168-b739-8c71da4dfa2b")
        Me.panelContainer3.Location = New System.Drawing.Point(618, 114)
        Me.panelContainer3.Name = "panelContainer3"
        Me.panelContainer3.OriginalSize = New System.Drawing.Size(401, 153)
        Me.panelContainer3.Size = New System.Drawing.Size(401, 476)
        Me.panelContainer3.Tabbed = True
        ' DockPanel1
        Me.DockPanel1.Controls.Add(Me.DockPanel1_Container)
        Me.DockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPanel1.ID = New System.Guid("174be0f4-2c0a-43ea-b8e1-19e5a1185f74")
        Me.DockPanel1.ImageOptions.Image = CType(resources.GetObject("DockPanel1.ImageOptions.Image"), System.Drawing.Image)
        Me.DockPanel1.Location = New System.Drawing.Point(1, 23)
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.OriginalSize = New System.Drawing.Size(246, 425)
        Me.DockPanel1.Size = New System.Drawing.Size(400, 425)
        Me.DockPanel1.Text = "Eigenschaften"
        ' DockPanel1_Container
        Me.DockPanel1_Container.Controls.Add(Me.XtraTabControl1)
        Me.DockPanel1_Container.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        Me.DockPanel1_Container.Size = New System.Drawing.Size(400, 425)
        Me.DockPanel1_Container.TabIndex = 0
        ' XtraTabControl1
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.TabPropGrid
        Me.XtraTabControl1.Size = New System.Drawing.Size(400, 425)
        Me.XtraTabControl1.TabIndex = 2
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TabPropGrid, Me.TabDxGrid})
        ' TabPropGrid
        Me.TabPropGrid.Controls.Add(Me.PgEigenschaften)
        Me.TabPropGrid.Name = "TabPropGrid"
        Me.TabPropGrid.Size = New System.Drawing.Size(394, 397)
        Me.TabPropGrid.Text = "Property-Grid"
        ' PgEigenschaften
        Me.PgEigenschaften.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PgEigenschaften.Location = New System.Drawing.Point(0, 0)
        Me.PgEigenschaften.Name = "PgEigenschaften"
        Me.PgEigenschaften.Size = New System.Drawing.Size(394, 397)
        Me.PgEigenschaften.TabIndex = 1
        ' TabDxGrid
        Me.TabDxGrid.Controls.Add(Me.PgEigenschaftenDx)
        Me.TabDxGrid.Name = "TabDxGrid"
        Me.TabDxGrid.Size = New System.Drawing.Size(394, 397)
        Me.TabDxGrid.Text = "Dx-Grid"
        ' PgEigenschaftenDx
        Me.PgEigenschaftenDx.Cursor = System.Windows.Forms.Cursors.Default
        Me.PgEigenschaftenDx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PgEigenschaftenDx.Location = New System.Drawing.Point(0, 0)
        Me.PgEigenschaftenDx.MenuManager = Me.XrDesignRibbonController1
        Me.PgEigenschaftenDx.Name = "PgEigenschaftenDx"
        Me.PgEigenschaftenDx.OptionsView.AllowReadOnlyRowAppearance = DevExpress.Utils.DefaultBoolean.True
        Me.PgEigenschaftenDx.Size = New System.Drawing.Size(394, 397)
        Me.PgEigenschaftenDx.TabIndex = 0
        ' PropertyGridDockPanel1
        Me.PropertyGridDockPanel1.Controls.Add(Me.PropertyGridDockPanel1_Container)
        Me.PropertyGridDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.PropertyGridDockPanel1.ID = New System.Guid("b38d12c3-cd06-4dec-b93d-63a0088e495a")
        Me.PropertyGridDockPanel1.Location = New System.Drawing.Point(1, 23)
        Me.PropertyGridDockPanel1.Name = "PropertyGridDockPanel1"
        Me.PropertyGridDockPanel1.OriginalSize = New System.Drawing.Size(246, 425)
        Me.PropertyGridDockPanel1.Size = New System.Drawing.Size(400, 425)
        Me.PropertyGridDockPanel1.Text = "Eigenschaften"
        ' PropertyGridDockPanel1_Container
        Me.PropertyGridDockPanel1_Container.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGridDockPanel1_Container.Name = "PropertyGridDockPanel1_Container"
        Me.PropertyGridDockPanel1_Container.Size = New System.Drawing.Size(400, 425)
        Me.PropertyGridDockPanel1_Container.TabIndex = 0
        ' ReportGalleryDockPanel1
        Me.ReportGalleryDockPanel1.Controls.Add(Me.ReportGalleryDockPanel1_Container)
        Me.ReportGalleryDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.ReportGalleryDockPanel1.ID = New System.Guid("7cd5b1e8-63bb-46f7-af65-af61eb851a38")
        Me.ReportGalleryDockPanel1.Location = New System.Drawing.Point(1, 23)
        Me.ReportGalleryDockPanel1.Name = "ReportGalleryDockPanel1"
        Me.ReportGalleryDockPanel1.OriginalSize = New System.Drawing.Size(246, 425)
        Me.ReportGalleryDockPanel1.Size = New System.Drawing.Size(400, 425)
        Me.ReportGalleryDockPanel1.Text = "Berichtsgalerie"
        ' ReportGalleryDockPanel1_Container
        Me.ReportGalleryDockPanel1_Container.Location = New System.Drawing.Point(0, 0)
        Me.ReportGalleryDockPanel1_Container.Name = "ReportGalleryDockPanel1_Container"
        Me.ReportGalleryDockPanel1_Container.Size = New System.Drawing.Size(400, 425)
        Me.ReportGalleryDockPanel1_Container.TabIndex = 0
        ' ToolBoxDockPanel1
        Me.ToolBoxDockPanel1.Controls.Add(Me.ToolBoxDockPanel1_Container)
        Me.ToolBoxDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.ToolBoxDockPanel1.ID = New System.Guid("161a5a1a-d9b9-4f06-9ac4-d0c3e507c54f")
        Me.ToolBoxDockPanel1.Location = New System.Drawing.Point(0, 114)
        Me.ToolBoxDockPanel1.Name = "ToolBoxDockPanel1"
        Me.ToolBoxDockPanel1.OriginalSize = New System.Drawing.Size(63, 200)
        Me.ToolBoxDockPanel1.Size = New System.Drawing.Size(63, 476)
        Me.ToolBoxDockPanel1.Text = "Werkzeuge"
        ' ToolBoxDockPanel1_Container
        Me.ToolBoxDockPanel1_Container.Location = New System.Drawing.Point(0, 23)
        Me.ToolBoxDockPanel1_Container.Name = "ToolBoxDockPanel1_Container"
        Me.ToolBoxDockPanel1_Container.Size = New System.Drawing.Size(62, 453)
        Me.ToolBoxDockPanel1_Container.TabIndex = 0
        ' panelContainer4
        Me.panelContainer4.ActiveChild = Me.GroupAndSortDockPanel1
        Me.panelContainer4.Controls.Add(Me.GroupAndSortDockPanel1)
        Me.panelContainer4.Controls.Add(Me.ErrorListDockPanel1)
        Me.panelContainer4.Dock = DevExpress.XtraBars.Docking.DockingStyle.Bottom
        Me.panelContainer4.ID = New System.Guid("b3c7035f-d360-45eb-9535-177dc702be00")
        Me.panelContainer4.Location = New System.Drawing.Point(63, 390)
        Me.panelContainer4.Name = "panelContainer4"
        Me.panelContainer4.OriginalSize = New System.Drawing.Size(200, 200)
        Me.panelContainer4.Size = New System.Drawing.Size(555, 200)
        Me.panelContainer4.Tabbed = True
        Me.panelContainer4.Text = "panelContainer4"
        ' GroupAndSortDockPanel1
        Me.GroupAndSortDockPanel1.Controls.Add(Me.GroupAndSortDockPanel1_Container)
        Me.GroupAndSortDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.GroupAndSortDockPanel1.ID = New System.Guid("4bab159e-c495-4d67-87dc-f4e895da443e")
        Me.GroupAndSortDockPanel1.Location = New System.Drawing.Point(0, 24)
        Me.GroupAndSortDockPanel1.Name = "GroupAndSortDockPanel1"
        Me.GroupAndSortDockPanel1.OriginalSize = New System.Drawing.Size(709, 148)
        Me.GroupAndSortDockPanel1.Size = New System.Drawing.Size(555, 148)
        Me.GroupAndSortDockPanel1.Text = "Gruppen und Sortierung"
        ' GroupAndSortDockPanel1_Container
        Me.GroupAndSortDockPanel1_Container.Location = New System.Drawing.Point(0, 0)
        Me.GroupAndSortDockPanel1_Container.Name = "GroupAndSortDockPanel1_Container"
        Me.GroupAndSortDockPanel1_Container.Size = New System.Drawing.Size(555, 148)
        Me.GroupAndSortDockPanel1_Container.TabIndex = 0
        ' ErrorListDockPanel1
        Me.ErrorListDockPanel1.Controls.Add(Me.ErrorListDockPanel1_Container)
        Me.ErrorListDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.ErrorListDockPanel1.ID = New System.Guid("5a9a01fd-6e95-4e81-a8c4-ac63153d7488")
        Me.ErrorListDockPanel1.Location = New System.Drawing.Point(0, 24)
        Me.ErrorListDockPanel1.Name = "ErrorListDockPanel1"
        Me.ErrorListDockPanel1.OriginalSize = New System.Drawing.Size(709, 148)
        Me.ErrorListDockPanel1.Size = New System.Drawing.Size(555, 148)
        Me.ErrorListDockPanel1.Text = "Skript Fehler"
        ' ErrorListDockPanel1_Container
        Me.ErrorListDockPanel1_Container.Location = New System.Drawing.Point(0, 0)
        Me.ErrorListDockPanel1_Container.Name = "ErrorListDockPanel1_Container"
        Me.ErrorListDockPanel1_Container.Size = New System.Drawing.Size(555, 148)
        Me.ErrorListDockPanel1_Container.TabIndex = 0
        ' ScriptsCommandBarItem1
        Me.ScriptsCommandBarItem1.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.ScriptsCommandBarItem1.Caption = "Skripte"
        Me.ScriptsCommandBarItem1.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.ShowScriptsTab
        Me.ScriptsCommandBarItem1.Enabled = False
        Me.ScriptsCommandBarItem1.Id = 52
        Me.ScriptsCommandBarItem1.Name = "ScriptsCommandBarItem1"
        SuperToolTip25.FixedTooltipWidth = True
        ToolTipTitleItem25.Text = "Ein-/Ausblenden Skripte"
        ToolTipItem25.LeftIndent = 6
        ToolTipItem25.Text = "Ein- bzw. Ausblenden des Skript Editors."
        SuperToolTip25.Items.Add(ToolTipTitleItem25)
        SuperToolTip25.Items.Add(ToolTipItem25)
        SuperToolTip25.MaxWidth = 210
        Me.ScriptsCommandBarItem1.SuperTip = SuperToolTip25
        Me.CommandBarItem47.Caption = "Zurück"
        Me.CommandBarItem47.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.HtmlBackward
        Me.CommandBarItem47.Enabled = False
        Me.CommandBarItem47.Id = 53
        Me.CommandBarItem47.Name = "CommandBarItem47"
        SuperToolTip26.FixedTooltipWidth = True
        ToolTipTitleItem26.Text = "Zurück"
        ToolTipItem26.LeftIndent = 6
        ToolTipItem26.Text = "Wechselt auf die vorangehende Seite."
        SuperToolTip26.Items.Add(ToolTipTitleItem26)
        SuperToolTip26.Items.Add(ToolTipItem26)
        SuperToolTip26.MaxWidth = 210
        Me.CommandBarItem47.SuperTip = SuperToolTip26
        Me.CommandBarItem48.Caption = "Vorwärts"
        Me.CommandBarItem48.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.HtmlForward
        Me.CommandBarItem48.Enabled = False
        Me.CommandBarItem48.Id = 54
        Me.CommandBarItem48.Name = "CommandBarItem48"
        SuperToolTip27.FixedTooltipWidth = True
        ToolTipTitleItem27.Text = "Vorwärts"
        ToolTipItem27.LeftIndent = 6
        ToolTipItem27.Text = "Wechselt auf die nächste Seite."
        SuperToolTip27.Items.Add(ToolTipTitleItem27)
        SuperToolTip27.Items.Add(ToolTipItem27)
        SuperToolTip27.MaxWidth = 210
        Me.CommandBarItem48.SuperTip = SuperToolTip27
        Me.CommandBarItem49.Caption = "Startseite"
        Me.CommandBarItem49.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.HtmlHome
        Me.CommandBarItem49.Enabled = False
        Me.CommandBarItem49.Id = 55
        Me.CommandBarItem49.Name = "CommandBarItem49"
        SuperToolTip28.FixedTooltipWidth = True
        ToolTipTitleItem28.Text = "Startseite"
        ToolTipItem28.LeftIndent = 6
        ToolTipItem28.Text = "Zeigt die Startseite an."
        SuperToolTip28.Items.Add(ToolTipTitleItem28)
        SuperToolTip28.Items.Add(ToolTipItem28)
        SuperToolTip28.MaxWidth = 210
        Me.CommandBarItem49.SuperTip = SuperToolTip28
        Me.CommandBarItem50.Caption = "Aktualisieren"
        Me.CommandBarItem50.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.HtmlRefresh
        Me.CommandBarItem50.Enabled = False
        Me.CommandBarItem50.Id = 56
        Me.CommandBarItem50.Name = "CommandBarItem50"
    End Sub

End Class
End Namespace
