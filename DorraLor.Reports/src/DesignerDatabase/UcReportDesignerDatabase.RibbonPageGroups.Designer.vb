Imports DorraLor.Dx

Namespace DesignerDatabase
    Partial Class UcReportDesignerDatabase
        Inherits DorraLor.Dx.Controls.Base.ucBaseDx

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponentPart4()

            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcReportDesignerDatabase))
            Dim SuperToolTip29 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem29 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem29 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Dim SuperToolTip30 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem30 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem30 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Dim SuperToolTip31 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem31 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem31 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Dim SuperToolTip32 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem32 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem32 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Dim SuperToolTip33 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem33 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem33 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Dim SuperToolTip34 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem34 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem34 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Dim SuperToolTip35 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem35 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem35 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Dim SuperToolTip36 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem36 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem36 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Dim SuperToolTip37 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem37 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem37 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Dim SuperToolTip38 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem38 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem38 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Dim SuperToolTip39 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem39 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem39 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Dim SuperToolTip40 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem40 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem40 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Dim SuperToolTip41 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem41 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem41 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Dim SuperToolTip42 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem42 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem42 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Dim SuperToolTip43 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem43 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem43 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Dim SuperToolTip44 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem44 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem44 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Dim SuperToolTip45 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem45 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem45 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Me.PrintPreviewBarItem36.Description = "Microsoft Excel 2007 Arbeitsblatt"
            Me.PrintPreviewBarItem36.Enabled = False
            Me.PrintPreviewBarItem36.Id = 104
            Me.PrintPreviewBarItem36.Name = "PrintPreviewBarItem36"
            SuperToolTip29.FixedTooltipWidth = True
            ToolTipTitleItem29.Text = "E-Mail als XLSX"
            ToolTipItem29.LeftIndent = 6
            ToolTipItem29.Text = "Exportiere das Dokument als XLSX und sende es als Anhang einer E-Mail."
            SuperToolTip29.Items.Add(ToolTipTitleItem29)
            SuperToolTip29.Items.Add(ToolTipItem29)
            SuperToolTip29.MaxWidth = 210
            Me.PrintPreviewBarItem36.SuperTip = SuperToolTip29
            Me.PrintPreviewBarItem37.Caption = "RTF Datei"
            Me.PrintPreviewBarItem37.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendRtf
            Me.PrintPreviewBarItem37.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewBarItem37.Description = "Rich Text Format"
            Me.PrintPreviewBarItem37.Enabled = False
            Me.PrintPreviewBarItem37.Id = 105
            Me.PrintPreviewBarItem37.Name = "PrintPreviewBarItem37"
            SuperToolTip30.FixedTooltipWidth = True
            ToolTipTitleItem30.Text = "E-Mail als RTF"
            ToolTipItem30.LeftIndent = 6
            ToolTipItem30.Text = "Exportiere das Dokument als RTF und sende es als Anhang einer E-Mail."
            SuperToolTip30.Items.Add(ToolTipTitleItem30)
            SuperToolTip30.Items.Add(ToolTipItem30)
            SuperToolTip30.MaxWidth = 210
            Me.PrintPreviewBarItem37.SuperTip = SuperToolTip30
            Me.PrintPreviewBarItem38.Caption = "DOCX Datei"
            Me.PrintPreviewBarItem38.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendDocx
            Me.PrintPreviewBarItem38.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewBarItem38.Description = "Microsoft Word 2007 Dokument"
            Me.PrintPreviewBarItem38.Enabled = False
            Me.PrintPreviewBarItem38.Id = 106
            Me.PrintPreviewBarItem38.Name = "PrintPreviewBarItem38"
            SuperToolTip31.FixedTooltipWidth = True
            ToolTipTitleItem31.Text = "E-Mail als DOCX"
            ToolTipItem31.LeftIndent = 6
            ToolTipItem31.Text = "Exportiere das Dokument in DOCX und füge es an die E-Mail an."
            SuperToolTip31.Items.Add(ToolTipTitleItem31)
            SuperToolTip31.Items.Add(ToolTipItem31)
            SuperToolTip31.MaxWidth = 210
            Me.PrintPreviewBarItem38.SuperTip = SuperToolTip31
            Me.PrintPreviewBarItem39.Caption = "Bild Datei"
            Me.PrintPreviewBarItem39.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendGraphic
            Me.PrintPreviewBarItem39.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewBarItem39.Description = "BMP, GIF, JPEG, PNG, TIFF, EMF, WMF"
            Me.PrintPreviewBarItem39.Enabled = False
            Me.PrintPreviewBarItem39.Id = 107
            Me.PrintPreviewBarItem39.Name = "PrintPreviewBarItem39"
            SuperToolTip32.FixedTooltipWidth = True
            ToolTipTitleItem32.Text = "E-Mail als Bild"
            ToolTipItem32.LeftIndent = 6
            ToolTipItem32.Text = "Exportiere das Dokument als Bild und sende es als Anhang einer E-Mail."
            SuperToolTip32.Items.Add(ToolTipTitleItem32)
            SuperToolTip32.Items.Add(ToolTipItem32)
            SuperToolTip32.MaxWidth = 210
            Me.PrintPreviewBarItem39.SuperTip = SuperToolTip32
            Me.PrintPreviewBarItem40.Caption = "PDF Datei"
            Me.PrintPreviewBarItem40.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportPdf
            Me.PrintPreviewBarItem40.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewBarItem40.Description = "Adobe Dokumenten Format"
            Me.PrintPreviewBarItem40.Enabled = False
            Me.PrintPreviewBarItem40.Id = 108
            Me.PrintPreviewBarItem40.Name = "PrintPreviewBarItem40"
            SuperToolTip33.FixedTooltipWidth = True
            ToolTipTitleItem33.Text = "Export als PDF"
            ToolTipItem33.LeftIndent = 6
            ToolTipItem33.Text = "Exportiere das Dokument als PDF und speichere es in eine Datei."
            SuperToolTip33.Items.Add(ToolTipTitleItem33)
            SuperToolTip33.Items.Add(ToolTipItem33)
            SuperToolTip33.MaxWidth = 210
            Me.PrintPreviewBarItem40.SuperTip = SuperToolTip33
            Me.PrintPreviewBarItem41.Caption = "HTML Datei"
            Me.PrintPreviewBarItem41.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportHtm
            Me.PrintPreviewBarItem41.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewBarItem41.Description = "Web Seite"
            Me.PrintPreviewBarItem41.Enabled = False
            Me.PrintPreviewBarItem41.Id = 109
            Me.PrintPreviewBarItem41.Name = "PrintPreviewBarItem41"
            SuperToolTip34.FixedTooltipWidth = True
            ToolTipTitleItem34.Text = "Export als HTML"
            ToolTipItem34.LeftIndent = 6
            ToolTipItem34.Text = "Exportiere das Dokument als HTML  und speichere es in eine Datei."
            SuperToolTip34.Items.Add(ToolTipTitleItem34)
            SuperToolTip34.Items.Add(ToolTipItem34)
            SuperToolTip34.MaxWidth = 210
            Me.PrintPreviewBarItem41.SuperTip = SuperToolTip34
            Me.PrintPreviewBarItem42.Caption = "Text Datei"
            Me.PrintPreviewBarItem42.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportTxt
            Me.PrintPreviewBarItem42.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewBarItem42.Description = "Normaler Text"
            Me.PrintPreviewBarItem42.Enabled = False
            Me.PrintPreviewBarItem42.Id = 110
            Me.PrintPreviewBarItem42.Name = "PrintPreviewBarItem42"
            SuperToolTip35.FixedTooltipWidth = True
            ToolTipTitleItem35.Text = "Export als Text"
            ToolTipItem35.LeftIndent = 6
            ToolTipItem35.Text = "Exportiere das Dokument als Text und speichere es in eine Datei."
            SuperToolTip35.Items.Add(ToolTipTitleItem35)
            SuperToolTip35.Items.Add(ToolTipItem35)
            SuperToolTip35.MaxWidth = 210
            Me.PrintPreviewBarItem42.SuperTip = SuperToolTip35
            Me.PrintPreviewBarItem43.Caption = "CSV Datei"
            Me.PrintPreviewBarItem43.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportCsv
            Me.PrintPreviewBarItem43.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewBarItem43.Description = "Kommaseparierte Werte"
            Me.PrintPreviewBarItem43.Enabled = False
            Me.PrintPreviewBarItem43.Id = 111
            Me.PrintPreviewBarItem43.Name = "PrintPreviewBarItem43"
            SuperToolTip36.FixedTooltipWidth = True
            ToolTipTitleItem36.Text = "Export als CSV"
            ToolTipItem36.LeftIndent = 6
            ToolTipItem36.Text = "Exportiere das Dokument als CSV und speichere es in eine Datei."
            SuperToolTip36.Items.Add(ToolTipTitleItem36)
            SuperToolTip36.Items.Add(ToolTipItem36)
            SuperToolTip36.MaxWidth = 210
            Me.PrintPreviewBarItem43.SuperTip = SuperToolTip36
            Me.PrintPreviewBarItem44.Caption = "MHT Datei"
            Me.PrintPreviewBarItem44.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportMht
            Me.PrintPreviewBarItem44.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewBarItem44.Description = "Web Seite in einer Datei"
            Me.PrintPreviewBarItem44.Enabled = False
            Me.PrintPreviewBarItem44.Id = 112
            Me.PrintPreviewBarItem44.Name = "PrintPreviewBarItem44"
            SuperToolTip37.FixedTooltipWidth = True
            ToolTipTitleItem37.Text = "Export als MHT"
            ToolTipItem37.LeftIndent = 6
            ToolTipItem37.Text = "Exportiere das Dokument als MHT und speichere es in eine Datei."
            SuperToolTip37.Items.Add(ToolTipTitleItem37)
            SuperToolTip37.Items.Add(ToolTipItem37)
            SuperToolTip37.MaxWidth = 210
            Me.PrintPreviewBarItem44.SuperTip = SuperToolTip37
            Me.PrintPreviewBarItem45.Caption = "Excel Datei"
            Me.PrintPreviewBarItem45.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportXls
            Me.PrintPreviewBarItem45.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewBarItem45.Description = "Microsoft Excel Arbeitsblatt"
            Me.PrintPreviewBarItem45.Enabled = False
            Me.PrintPreviewBarItem45.Id = 113
            Me.PrintPreviewBarItem45.Name = "PrintPreviewBarItem45"
            SuperToolTip38.FixedTooltipWidth = True
            ToolTipTitleItem38.Text = "Export als XLS"
            ToolTipItem38.LeftIndent = 6
            ToolTipItem38.Text = "Exportiere das Dokument als XLS und speichere es in eine Datei."
            SuperToolTip38.Items.Add(ToolTipTitleItem38)
            SuperToolTip38.Items.Add(ToolTipItem38)
            SuperToolTip38.MaxWidth = 210
            Me.PrintPreviewBarItem45.SuperTip = SuperToolTip38
            Me.PrintPreviewBarItem46.Caption = "Excel 2007 Dokument"
            Me.PrintPreviewBarItem46.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportXlsx
            Me.PrintPreviewBarItem46.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewBarItem46.Description = "Microsoft Excel 2007 Arbeitsblatt"
            Me.PrintPreviewBarItem46.Enabled = False
            Me.PrintPreviewBarItem46.Id = 114
            Me.PrintPreviewBarItem46.Name = "PrintPreviewBarItem46"
            SuperToolTip39.FixedTooltipWidth = True
            ToolTipTitleItem39.Text = "Export als Excel 2007 Dokument"
            ToolTipItem39.LeftIndent = 6
            ToolTipItem39.Text = "Exportiere das Dokument als XLSX und speichere es in eine Datei."
            SuperToolTip39.Items.Add(ToolTipTitleItem39)
            SuperToolTip39.Items.Add(ToolTipItem39)
            SuperToolTip39.MaxWidth = 210
            Me.PrintPreviewBarItem46.SuperTip = SuperToolTip39
            Me.PrintPreviewBarItem47.Caption = "RTF Datei"
            Me.PrintPreviewBarItem47.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportRtf
            Me.PrintPreviewBarItem47.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewBarItem47.Description = "Rich Text Format"
            Me.PrintPreviewBarItem47.Enabled = False
            Me.PrintPreviewBarItem47.Id = 115
            Me.PrintPreviewBarItem47.Name = "PrintPreviewBarItem47"
            SuperToolTip40.FixedTooltipWidth = True
            ToolTipTitleItem40.Text = "Export als RTF"
            ToolTipItem40.LeftIndent = 6
            ToolTipItem40.Text = "Exportiere das Dokument als RTF und speichere es in eine Datei."
            SuperToolTip40.Items.Add(ToolTipTitleItem40)
            SuperToolTip40.Items.Add(ToolTipItem40)
            SuperToolTip40.MaxWidth = 210
            Me.PrintPreviewBarItem47.SuperTip = SuperToolTip40
            Me.PrintPreviewBarItem48.Caption = "DOCX Datei"
            Me.PrintPreviewBarItem48.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportDocx
            Me.PrintPreviewBarItem48.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewBarItem48.Description = "Microsoft Word 2007 Dokument"
            Me.PrintPreviewBarItem48.Enabled = False
            Me.PrintPreviewBarItem48.Id = 116
            Me.PrintPreviewBarItem48.Name = "PrintPreviewBarItem48"
            SuperToolTip41.FixedTooltipWidth = True
            ToolTipTitleItem41.Text = "Export als Word 2007 Dokument"
            ToolTipItem41.LeftIndent = 6
            ToolTipItem41.Text = "Exportiere das Dokument in DOCX und speichere es in die Datei auf einem Datenträ" &
    "ger."
            SuperToolTip41.Items.Add(ToolTipTitleItem41)
            SuperToolTip41.Items.Add(ToolTipItem41)
            SuperToolTip41.MaxWidth = 210
            Me.PrintPreviewBarItem48.SuperTip = SuperToolTip41
            Me.PrintPreviewBarItem49.Caption = "Bild Datei"
            Me.PrintPreviewBarItem49.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportGraphic
            Me.PrintPreviewBarItem49.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewBarItem49.Description = "BMP, GIF, JPEG, PNG, TIFF, EMF, WMF"
            Me.PrintPreviewBarItem49.Enabled = False
            Me.PrintPreviewBarItem49.Id = 117
            Me.PrintPreviewBarItem49.Name = "PrintPreviewBarItem49"
            SuperToolTip42.FixedTooltipWidth = True
            ToolTipTitleItem42.Text = "Export als Bild"
            ToolTipItem42.LeftIndent = 6
            ToolTipItem42.Text = "Exportiere das Dokument als Bild und speichere es in eine Datei."
            SuperToolTip42.Items.Add(ToolTipTitleItem42)
            SuperToolTip42.Items.Add(ToolTipItem42)
            SuperToolTip42.MaxWidth = 210
            Me.PrintPreviewBarItem49.SuperTip = SuperToolTip42
            Me.PrintPreviewBarItem50.Caption = "Öffnen"
            Me.PrintPreviewBarItem50.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Open
            Me.PrintPreviewBarItem50.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewBarItem50.Enabled = False
            Me.PrintPreviewBarItem50.Id = 118
            Me.PrintPreviewBarItem50.Name = "PrintPreviewBarItem50"
            SuperToolTip43.FixedTooltipWidth = True
            ToolTipTitleItem43.Text = "Öffnen (Strg + O)"
            ToolTipItem43.LeftIndent = 6
            ToolTipItem43.Text = "Öffnet ein Dokument"
            SuperToolTip43.Items.Add(ToolTipTitleItem43)
            SuperToolTip43.Items.Add(ToolTipItem43)
            SuperToolTip43.MaxWidth = 210
            Me.PrintPreviewBarItem50.SuperTip = SuperToolTip43
            Me.PrintPreviewBarItem51.Caption = "Speichern"
            Me.PrintPreviewBarItem51.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Save
            Me.PrintPreviewBarItem51.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewBarItem51.Enabled = False
            Me.PrintPreviewBarItem51.Id = 119
            Me.PrintPreviewBarItem51.Name = "PrintPreviewBarItem51"
            SuperToolTip44.FixedTooltipWidth = True
            ToolTipTitleItem44.Text = "Speichern (Strg + S)"
            ToolTipItem44.LeftIndent = 6
            ToolTipItem44.Text = "Speichert das Dokument"
            SuperToolTip44.Items.Add(ToolTipTitleItem44)
            SuperToolTip44.Items.Add(ToolTipItem44)
            SuperToolTip44.MaxWidth = 210
            Me.PrintPreviewBarItem51.SuperTip = SuperToolTip44
            Me.PrintPreviewStaticItem1.Caption = "keine"
            Me.PrintPreviewStaticItem1.Id = 120
            Me.PrintPreviewStaticItem1.ImageOptions.Image = Global.DorraLor.Reports.My.Resources.Resources.selecttool_16x16
            Me.PrintPreviewStaticItem1.LeftIndent = 1
            Me.PrintPreviewStaticItem1.Name = "PrintPreviewStaticItem1"
            Me.PrintPreviewStaticItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
            Me.PrintPreviewStaticItem1.RightIndent = 1
            Me.PrintPreviewStaticItem1.Type = "PageOfPages"
            Me.BarStaticItem1.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
            Me.BarStaticItem1.Enabled = False
            Me.BarStaticItem1.Id = 121
            Me.BarStaticItem1.Name = "BarStaticItem1"
            Me.BarStaticItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInRuntime
            Me.ProgressBarEditItem1.ContextSpecifier = Me.XrDesignRibbonController1
            Me.ProgressBarEditItem1.Edit = Me.RepositoryItemProgressBar1
            Me.ProgressBarEditItem1.EditHeight = 12
            Me.ProgressBarEditItem1.EditWidth = 150
            Me.ProgressBarEditItem1.Id = 122
            Me.ProgressBarEditItem1.Name = "ProgressBarEditItem1"
            Me.ProgressBarEditItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.RepositoryItemProgressBar1.Name = "RepositoryItemProgressBar1"
            Me.PrintPreviewBarItem52.Caption = "Stoppen"
            Me.PrintPreviewBarItem52.Command = DevExpress.XtraPrinting.PrintingSystemCommand.StopPageBuilding
            Me.PrintPreviewBarItem52.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewBarItem52.Enabled = False
            Me.PrintPreviewBarItem52.Hint = "Stoppen"
            Me.PrintPreviewBarItem52.Id = 123
            Me.PrintPreviewBarItem52.Name = "PrintPreviewBarItem52"
            Me.PrintPreviewBarItem52.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.PrintPreviewStaticItem2.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
            Me.PrintPreviewStaticItem2.AutoSize = DevExpress.XtraBars.BarStaticItemSize.None
            Me.PrintPreviewStaticItem2.Caption = "100%"
            Me.PrintPreviewStaticItem2.Id = 124
            Me.PrintPreviewStaticItem2.Name = "PrintPreviewStaticItem2"
            Me.PrintPreviewStaticItem2.Type = "ZoomFactorText"
            Me.ZoomTrackBarEditItem1.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
            Me.ZoomTrackBarEditItem1.ContextSpecifier = Me.XrDesignRibbonController1
            Me.ZoomTrackBarEditItem1.Edit = Me.RepositoryItemZoomTrackBar1
            Me.ZoomTrackBarEditItem1.EditWidth = 140
            Me.ZoomTrackBarEditItem1.Enabled = False
            Me.ZoomTrackBarEditItem1.Id = 125
            Me.ZoomTrackBarEditItem1.Name = "ZoomTrackBarEditItem1"
            Me.ZoomTrackBarEditItem1.Range = New Integer() {10, 500}
            Me.RepositoryItemZoomTrackBar1.Alignment = DevExpress.Utils.VertAlignment.Center
            Me.RepositoryItemZoomTrackBar1.AllowFocused = False
            Me.RepositoryItemZoomTrackBar1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
            Me.RepositoryItemZoomTrackBar1.Maximum = 180
            Me.RepositoryItemZoomTrackBar1.Name = "RepositoryItemZoomTrackBar1"
            Me.BtnTrConnection.Caption = "Applications-Daten"
            Me.BtnTrConnection.Hint = "fügt eine Applications-Datenquelle hinzu, deren Berbindung den aktuellen Daten en" &
    "tspricht"
            Me.BtnTrConnection.Id = 126
            Me.BtnTrConnection.ImageOptions.Image = Global.DorraLor.Reports.My.Resources.Resources.data_add_32x32_32
            Me.BtnTrConnection.Name = "BtnTrConnection"
            Me.BtnTrConnection.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
            Me.bsiRaender.Caption = "Ränder"
            Me.bsiRaender.Hint = "Ränder festlegen"
            Me.bsiRaender.Id = 127
            Me.bsiRaender.ImageOptions.Image = CType(resources.GetObject("bsiRaender.ImageOptions.Image"), System.Drawing.Image)
            Me.bsiRaender.ImageOptions.LargeImage = CType(resources.GetObject("bsiRaender.ImageOptions.LargeImage"), System.Drawing.Image)
            Me.bsiRaender.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnRahmenTBGes), New DevExpress.XtraBars.LinkPersistInfo(Me.btnRahmenTBCells)})
            Me.bsiRaender.Name = "bsiRaender"
            Me.btnRahmenTBGes.Caption = "Tabelle-Gesamtrahmen"
            Me.btnRahmenTBGes.Id = 128
            Me.btnRahmenTBGes.ImageOptions.Image = CType(resources.GetObject("btnRahmenTBGes.ImageOptions.Image"), System.Drawing.Image)
            Me.btnRahmenTBGes.ImageOptions.LargeImage = CType(resources.GetObject("btnRahmenTBGes.ImageOptions.LargeImage"), System.Drawing.Image)
            Me.btnRahmenTBGes.Name = "btnRahmenTBGes"
            Me.btnRahmenTBCells.Caption = "Tabelle-alle Zellen umranden"
            Me.btnRahmenTBCells.Id = 129
            Me.btnRahmenTBCells.ImageOptions.Image = CType(resources.GetObject("btnRahmenTBCells.ImageOptions.Image"), System.Drawing.Image)
            Me.btnRahmenTBCells.ImageOptions.LargeImage = CType(resources.GetObject("btnRahmenTBCells.ImageOptions.LargeImage"), System.Drawing.Image)
            Me.btnRahmenTBCells.Name = "btnRahmenTBCells"
            Me.btnTableCells.Caption = "Zeile"
            Me.btnTableCells.Hint = "Anpassen der Spaltenbreite für alle Zeilen"
            Me.btnTableCells.Id = 130
            Me.btnTableCells.ImageOptions.Image = CType(resources.GetObject("btnTableCells.ImageOptions.Image"), System.Drawing.Image)
            Me.btnTableCells.Name = "btnTableCells"
            Me.btnTableCells.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
            Me.btnTrImport.Caption = "Importieren"
            Me.btnTrImport.Id = 132
            Me.btnTrImport.ImageOptions.Image = Global.DorraLor.Reports.My.Resources.Resources.import_16x16_32
            Me.btnTrImport.ImageOptions.LargeImage = Global.DorraLor.Reports.My.Resources.Resources.import_32
            Me.btnTrImport.Name = "btnTrImport"
            Me.btnTrExport.Caption = "Exportieren"
            Me.btnTrExport.Id = 133
            Me.btnTrExport.ImageOptions.Image = Global.DorraLor.Reports.My.Resources.Resources.export_16x16_32
            Me.btnTrExport.ImageOptions.LargeImage = Global.DorraLor.Reports.My.Resources.Resources.Export32
            Me.btnTrExport.Name = "btnTrExport"
            Me.btnTrXml.Caption = "XML"
            Me.btnTrXml.Id = 134
            Me.btnTrXml.ImageOptions.Image = Global.DorraLor.Reports.My.Resources.Resources.xml_file_16
            Me.btnTrXml.ImageOptions.LargeImage = Global.DorraLor.Reports.My.Resources.Resources.xml_file_32
            Me.btnTrXml.Name = "btnTrXml"
            Me.BtnTest.Caption = "Test"
            Me.BtnTest.Id = 136
            Me.BtnTest.Name = "BtnTest"
            Me.txtSelectionZusatz.Caption = "runtime"
            Me.txtSelectionZusatz.Id = 137
            Me.txtSelectionZusatz.Name = "txtSelectionZusatz"
            Me.btnHelp.Caption = "Hilfe"
            Me.btnHelp.Id = 138
            Me.btnHelp.ImageOptions.Image = CType(resources.GetObject("btnHelp.ImageOptions.Image"), System.Drawing.Image)
            Me.btnHelp.Name = "btnHelp"
            Me.btnHelp.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
            Me.btnHelp.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
            Me.btnHelp.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.btnInfos.Caption = "Infos"
            Me.btnInfos.Id = 1
            Me.btnInfos.ImageOptions.Image = CType(resources.GetObject("btnInfos.ImageOptions.Image"), System.Drawing.Image)
            Me.btnInfos.ImageOptions.LargeImage = CType(resources.GetObject("btnInfos.ImageOptions.LargeImage"), System.Drawing.Image)
            Me.btnInfos.Name = "btnInfos"
            Me.lblReportInfo.Caption = "lblReportInfo"
            Me.lblReportInfo.Id = 2
            Me.lblReportInfo.ImageOptions.Image = Global.DorraLor.Reports.My.Resources.Resources.Report16
            Me.lblReportInfo.Name = "lblReportInfo"
            Me.lblReportInfo.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
            Me.btnTest2.Caption = "Test2"
            Me.btnTest2.Id = 3
            Me.btnTest2.Name = "btnTest2"
            Me.BtnOpenFile.Caption = "Öffnen"
            Me.BtnOpenFile.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.OpenFile
            Me.BtnOpenFile.Enabled = False
            Me.BtnOpenFile.Id = 127
            Me.BtnOpenFile.Name = "BtnOpenFile"
            Me.BtnNewReport.Caption = "Neu (leer)"
            Me.BtnNewReport.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.NewReport
            Me.BtnNewReport.Enabled = False
            Me.BtnNewReport.Id = 128
            Me.BtnNewReport.Name = "BtnNewReport"
            Me.BtnLastFiles.Caption = "letzte Dateien"
            Me.BtnLastFiles.Id = 129
            Me.BtnLastFiles.ImageOptions.Image = CType(resources.GetObject("BtnLastFiles.ImageOptions.Image"), System.Drawing.Image)
            Me.BtnLastFiles.ImageOptions.SvgImage = Global.DorraLor.Reports.My.Resources.Resources.insertlistbox
            Me.BtnLastFiles.Name = "BtnLastFiles"
            Me.BtnGetDbSubReportSourceId.Caption = "SourceId"
            Me.BtnGetDbSubReportSourceId.Hint = "festlegen der ReportSourceId für den DbSubReport"
            Me.BtnGetDbSubReportSourceId.Id = 131
            Me.BtnGetDbSubReportSourceId.ImageOptions.Image = Global.DorraLor.Reports.My.Resources.Resources.database_32x32
            Me.BtnGetDbSubReportSourceId.Name = "BtnGetDbSubReportSourceId"
            Me.BtnGetDbSubReportSourceId.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
            Me.XrToolboxPageCategory1.Name = "XrToolboxPageCategory1"
            Me.XrToolboxPageCategory1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage2})
            Me.XrToolboxPageCategory1.Visible = False
            Me.RibbonPage2.Name = "RibbonPage2"
            Me.RibbonPage2.Text = "Toolbox"
            Me.RibbonPage2.Visible = False
            Me.RibbonPageReport.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.rpgReport, Me.XrDesignRibbonPageGroup2, Me.XrDesignRibbonPageGroup3, Me.XrDesignRibbonPageGroup4, Me.XrDesignRibbonPageGroup5, Me.XrDesignRibbonPageGroup6, Me.XrDesignRibbonPageGroup7, Me.XrDesignRibbonPageGroup8})
            Me.RibbonPageReport.Name = "RibbonPageReport"
            Me.RibbonPageReport.Text = "Berichtsdesigner"
            Me.rpgReport.AllowTextClipping = False
            Me.rpgReport.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.True
            Me.rpgReport.ItemLinks.Add(Me.BtnLastFiles)
            Me.rpgReport.ItemLinks.Add(Me.BtnNewReport)
            Me.rpgReport.ItemLinks.Add(Me.BtnOpenFile)
            Me.rpgReport.ItemLinks.Add(Me.BtnSave)
            Me.rpgReport.ItemLinks.Add(Me.btnSaveAs)
            Me.rpgReport.ItemLinks.Add(Me.btnSaveAll)
            Me.rpgReport.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.File
            Me.rpgReport.Name = "rpgReport"
            Me.rpgReport.Text = "Bericht"
            Me.XrDesignRibbonPageGroup2.AllowTextClipping = False
            Me.XrDesignRibbonPageGroup2.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.True
            Me.XrDesignRibbonPageGroup2.ItemLinks.Add(Me.CommandBarItem39)
            Me.XrDesignRibbonPageGroup2.ItemLinks.Add(Me.CommandBarItem40)
            Me.XrDesignRibbonPageGroup2.ItemLinks.Add(Me.CommandBarItem41)
            Me.XrDesignRibbonPageGroup2.ItemLinks.Add(Me.CommandBarItem42, True)
            Me.XrDesignRibbonPageGroup2.ItemLinks.Add(Me.CommandBarItem43)
            Me.XrDesignRibbonPageGroup2.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.Edit
            Me.XrDesignRibbonPageGroup2.Name = "XrDesignRibbonPageGroup2"
            Me.XrDesignRibbonPageGroup2.Text = "Ändern"
            Me.XrDesignRibbonPageGroup3.AllowTextClipping = False
            Me.XrDesignRibbonPageGroup3.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.True
            Me.XrDesignRibbonPageGroup3.ItemLinks.Add(Me.BarEditItem1, False, "", "", True)
            Me.XrDesignRibbonPageGroup3.ItemLinks.Add(Me.XrDesignBarButtonGroup1)
            Me.XrDesignRibbonPageGroup3.ItemLinks.Add(Me.BarEditItem2, False, "", "", True)
            Me.XrDesignRibbonPageGroup3.ItemLinks.Add(Me.XrDesignBarButtonGroup2)
            Me.XrDesignRibbonPageGroup3.ItemLinks.Add(Me.XrDesignBarButtonGroup3)
            Me.XrDesignRibbonPageGroup3.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.Font
            Me.XrDesignRibbonPageGroup3.Name = "XrDesignRibbonPageGroup3"
            Me.XrDesignRibbonPageGroup3.Text = "Schriftart"
            Me.XrDesignRibbonPageGroup4.AllowTextClipping = False
            Me.XrDesignRibbonPageGroup4.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.True
            Me.XrDesignRibbonPageGroup4.ItemLinks.Add(Me.XrDesignBarButtonGroup4)
            Me.XrDesignRibbonPageGroup4.ItemLinks.Add(Me.XrDesignBarButtonGroup5)
            Me.XrDesignRibbonPageGroup4.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.Alignment
            Me.XrDesignRibbonPageGroup4.Name = "XrDesignRibbonPageGroup4"
            Me.XrDesignRibbonPageGroup4.Text = "Ausrichten"
            Me.XrDesignRibbonPageGroup5.AllowTextClipping = False
            Me.XrDesignRibbonPageGroup5.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.True
            Me.XrDesignRibbonPageGroup5.ItemLinks.Add(Me.XrDesignBarButtonGroup6)
            Me.XrDesignRibbonPageGroup5.ItemLinks.Add(Me.XrDesignBarButtonGroup7)
            Me.XrDesignRibbonPageGroup5.ItemLinks.Add(Me.XrDesignBarButtonGroup8)
            Me.XrDesignRibbonPageGroup5.ItemLinks.Add(Me.XrDesignBarButtonGroup9)
            Me.XrDesignRibbonPageGroup5.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.SizeAndLayout
            Me.XrDesignRibbonPageGroup5.Name = "XrDesignRibbonPageGroup5"
            Me.XrDesignRibbonPageGroup5.Text = "Layout"
            Me.XrDesignRibbonPageGroup6.AllowTextClipping = False
            Me.XrDesignRibbonPageGroup6.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.True
            Me.XrDesignRibbonPageGroup6.ItemLinks.Add(Me.CommandBarItem46)
            Me.XrDesignRibbonPageGroup6.ItemLinks.Add(Me.CommandBarItem44)
            Me.XrDesignRibbonPageGroup6.ItemLinks.Add(Me.CommandBarItem45)
            Me.XrDesignRibbonPageGroup6.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.Zoom
            Me.XrDesignRibbonPageGroup6.Name = "XrDesignRibbonPageGroup6"
            Me.XrDesignRibbonPageGroup6.Text = "Zoom"
            Me.XrDesignRibbonPageGroup7.AllowTextClipping = False
            Me.XrDesignRibbonPageGroup7.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.True
            Me.XrDesignRibbonPageGroup7.ItemLinks.Add(Me.BarDockPanelsListItem1)
            Me.XrDesignRibbonPageGroup7.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.View
            Me.XrDesignRibbonPageGroup7.Name = "XrDesignRibbonPageGroup7"
            Me.XrDesignRibbonPageGroup7.Text = "Ansicht"
            Me.XrDesignRibbonPageGroup8.AllowTextClipping = False
            Me.XrDesignRibbonPageGroup8.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.True
            Me.XrDesignRibbonPageGroup8.ItemLinks.Add(Me.ScriptsCommandBarItem1)
            Me.XrDesignRibbonPageGroup8.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.Scripts
            Me.XrDesignRibbonPageGroup8.Name = "XrDesignRibbonPageGroup8"
            Me.XrDesignRibbonPageGroup8.Text = "Skripte"
            Me.pageDorraLor.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1, Me.RpgDbSubReport, Me.RibbonPageGroup2, Me.RibbonPageGroup3, Me.RibbonPageGroup5})
            Me.pageDorraLor.Name = "pageDorraLor"
            Me.pageDorraLor.Text = "Bearbeiten"
            Me.RibbonPageGroup1.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.True
            Me.RibbonPageGroup1.ItemLinks.Add(Me.BtnTrConnection)
            Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
            Me.RibbonPageGroup1.Text = "Daten"
            Me.RpgDbSubReport.ItemLinks.Add(Me.BtnGetDbSubReportSourceId)
            Me.RpgDbSubReport.Name = "RpgDbSubReport"
            Me.RpgDbSubReport.Text = "DbSubReport"
            Me.RibbonPageGroup2.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.True
            Me.RibbonPageGroup2.ItemLinks.Add(Me.bsiRaender)
            Me.RibbonPageGroup2.ItemLinks.Add(Me.btnTableCells)
            Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
            Me.RibbonPageGroup2.Text = "Tabelle"
            Me.RibbonPageGroup3.ItemLinks.Add(Me.btnTrImport)
            Me.RibbonPageGroup3.ItemLinks.Add(Me.btnTrExport)
            Me.RibbonPageGroup3.ItemLinks.Add(Me.btnTrXml)
            Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
            Me.RibbonPageGroup3.Text = "Import/Export"
            Me.RibbonPageGroup5.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.True
            Me.RibbonPageGroup5.ItemLinks.Add(Me.btnInfos)
            Me.RibbonPageGroup5.Name = "RibbonPageGroup5"
            Me.RibbonPageGroup5.Text = "Sonstiges"
            Me.RibbonPage4.ContextSpecifier = Me.XrDesignRibbonController1
            Me.RibbonPage4.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.PrintPreviewRibbonPageGroup1, Me.PrintPreviewRibbonPageGroup2, Me.PrintPreviewRibbonPageGroup3, Me.PrintPreviewRibbonPageGroup4, Me.PrintPreviewRibbonPageGroup5, Me.PrintPreviewRibbonPageGroup6, Me.PrintPreviewRibbonPageGroup7, Me.RibbonPageGroup6})
            Me.RibbonPage4.Name = "RibbonPage4"
            Me.RibbonPage4.Text = "Druckvorschau"
            Me.PrintPreviewRibbonPageGroup1.AllowTextClipping = False
            Me.PrintPreviewRibbonPageGroup1.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.True
            Me.PrintPreviewRibbonPageGroup1.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewRibbonPageGroup1.ItemLinks.Add(Me.PrintPreviewBarItem50)
            Me.PrintPreviewRibbonPageGroup1.ItemLinks.Add(Me.PrintPreviewBarItem51)
            Me.PrintPreviewRibbonPageGroup1.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Document
            Me.PrintPreviewRibbonPageGroup1.Name = "PrintPreviewRibbonPageGroup1"
            Me.PrintPreviewRibbonPageGroup1.Text = "Dokument"
            Me.PrintPreviewRibbonPageGroup2.AllowTextClipping = False
            Me.PrintPreviewRibbonPageGroup2.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.True
            Me.PrintPreviewRibbonPageGroup2.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewRibbonPageGroup2.ItemLinks.Add(Me.PrintPreviewBarItem7)
            Me.PrintPreviewRibbonPageGroup2.ItemLinks.Add(Me.PrintPreviewBarItem8)
            Me.PrintPreviewRibbonPageGroup2.ItemLinks.Add(Me.PrintPreviewBarItem3)
            Me.PrintPreviewRibbonPageGroup2.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Print
            Me.PrintPreviewRibbonPageGroup2.Name = "PrintPreviewRibbonPageGroup2"
            Me.PrintPreviewRibbonPageGroup2.Text = "Drucken"
            Me.PrintPreviewRibbonPageGroup3.AllowTextClipping = False
            Me.PrintPreviewRibbonPageGroup3.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem11)
            Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem30)
            Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem28)
            Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem29)
            Me.PrintPreviewRibbonPageGroup3.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.PageSetup
            Me.PrintPreviewRibbonPageGroup3.Name = "PrintPreviewRibbonPageGroup3"
            SuperToolTip45.FixedTooltipWidth = True
            ToolTipTitleItem45.Text = "Seite einrichten"
            ToolTipItem45.LeftIndent = 6
            ToolTipItem45.Text = "Öffnet den ""Seite einrichten"" Dialog."
            SuperToolTip45.Items.Add(ToolTipTitleItem45)
            SuperToolTip45.Items.Add(ToolTipItem45)
            SuperToolTip45.MaxWidth = 210
            Me.PrintPreviewRibbonPageGroup3.SuperTip = SuperToolTip45
            Me.PrintPreviewRibbonPageGroup3.Text = "Seite einrichten"
            Me.PrintPreviewRibbonPageGroup4.AllowTextClipping = False
            Me.PrintPreviewRibbonPageGroup4.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.True
            Me.PrintPreviewRibbonPageGroup4.ContextSpecifier = Me.XrDesignRibbonController1
            Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem4)
            Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem5)
            Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem2)
            Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem1)
            Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem18, True)
            Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem19)
            Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem20)
            Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem21)
            Me.PrintPreviewRibbonPageGroup4.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Navigation
            Me.PrintPreviewRibbonPageGroup4.Name = "PrintPreviewRibbonPageGroup4"
            Me.PrintPreviewRibbonPageGroup4.Text = "Navigation"

        End Sub
    End Class
End Namespace
