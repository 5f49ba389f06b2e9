Imports DevExpress.Utils
Namespace DesignerDatabase
Partial Class UcReportDesignerDatabase
    Inherits DorraLor.Dx.Controls.Base.ucBaseDx

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Me.CommandBarItem50.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.CommandBarItem50.SuperTip.FixedTooltipWidth = True
        Me.CommandBarItem50.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Aktualisieren"})
        Me.CommandBarItem50.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Aktualisiert diese Seite.", .LeftIndent = 6})
        Me.CommandBarItem50.SuperTip.MaxWidth = 210
        Me.CommandBarItem51.Caption = "Suchen"
        Me.CommandBarItem51.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Find
        Me.CommandBarItem51.Enabled = False
        Me.CommandBarItem51.Id = 57
        Me.CommandBarItem51.Name = "CommandBarItem51"
        Me.CommandBarItem51.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.CommandBarItem51.SuperTip.FixedTooltipWidth = True
        Me.CommandBarItem51.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Suchen"})
        Me.CommandBarItem51.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Sucht im Text auf dieser Seite.", .LeftIndent = 6})
        Me.CommandBarItem51.SuperTip.MaxWidth = 210
        Me.CommandBarItem52.Caption = "Schließen"
        Me.CommandBarItem52.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Close
        Me.CommandBarItem52.Enabled = False
        Me.CommandBarItem52.Id = 58
        Me.CommandBarItem52.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4)
        Me.CommandBarItem52.Name = "CommandBarItem52"
        Me.CommandBarItem52.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.CommandBarItem52.SuperTip.FixedTooltipWidth = True
        Me.CommandBarItem52.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Schließen (Strg+F4)"})
        Me.CommandBarItem52.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Schließen Sie den aktuellen Bericht.", .LeftIndent = 6})
        Me.CommandBarItem52.SuperTip.MaxWidth = 210
        Me.CommandBarItem53.Caption = "Beenden"
        Me.CommandBarItem53.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Exit
        Me.CommandBarItem53.Enabled = False
        Me.CommandBarItem53.Id = 59
        Me.CommandBarItem53.Name = "CommandBarItem53"
        Me.CommandBarItem53.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.CommandBarItem53.SuperTip.FixedTooltipWidth = True
        Me.CommandBarItem53.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Beenden"})
        Me.CommandBarItem53.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Schließen Sie den Report Designer.", .LeftIndent = 6})
        Me.CommandBarItem53.SuperTip.MaxWidth = 210
        Me.XrDesignBarButtonGroup1.Id = 60
        Me.XrDesignBarButtonGroup1.ItemLinks.Add(Me.CommandColorBarItem2)
        Me.XrDesignBarButtonGroup1.ItemLinks.Add(Me.CommandColorBarItem1)
        Me.XrDesignBarButtonGroup1.Name = "XrDesignBarButtonGroup1"
        Me.XrDesignBarButtonGroup2.Id = 61
        Me.XrDesignBarButtonGroup2.ItemLinks.Add(Me.CommandBarItem24)
        Me.XrDesignBarButtonGroup2.ItemLinks.Add(Me.CommandBarItem25)
        Me.XrDesignBarButtonGroup2.ItemLinks.Add(Me.CommandBarItem26)
        Me.XrDesignBarButtonGroup2.Name = "XrDesignBarButtonGroup2"
        Me.XrDesignBarButtonGroup3.Id = 62
        Me.XrDesignBarButtonGroup3.ItemLinks.Add(Me.CommandBarItem27)
        Me.XrDesignBarButtonGroup3.ItemLinks.Add(Me.CommandBarItem28)
        Me.XrDesignBarButtonGroup3.ItemLinks.Add(Me.CommandBarItem29)
        Me.XrDesignBarButtonGroup3.ItemLinks.Add(Me.CommandBarItem30)
        Me.XrDesignBarButtonGroup3.Name = "XrDesignBarButtonGroup3"
        Me.XrDesignBarButtonGroup4.Id = 63
        Me.XrDesignBarButtonGroup4.ItemLinks.Add(Me.CommandBarItem1)
        Me.XrDesignBarButtonGroup4.ItemLinks.Add(Me.CommandBarItem2)
        Me.XrDesignBarButtonGroup4.ItemLinks.Add(Me.CommandBarItem3)
        Me.XrDesignBarButtonGroup4.ItemLinks.Add(Me.CommandBarItem4)
        Me.XrDesignBarButtonGroup4.Name = "XrDesignBarButtonGroup4"
        Me.XrDesignBarButtonGroup5.Id = 64
        Me.XrDesignBarButtonGroup5.ItemLinks.Add(Me.CommandBarItem5)
        Me.XrDesignBarButtonGroup5.ItemLinks.Add(Me.CommandBarItem6)
        Me.XrDesignBarButtonGroup5.ItemLinks.Add(Me.CommandBarItem7)
        Me.XrDesignBarButtonGroup5.Name = "XrDesignBarButtonGroup5"
        Me.XrDesignBarButtonGroup6.Id = 65
        Me.XrDesignBarButtonGroup6.ItemLinks.Add(Me.CommandBarItem9)
        Me.XrDesignBarButtonGroup6.ItemLinks.Add(Me.CommandBarItem8)
        Me.XrDesignBarButtonGroup6.ItemLinks.Add(Me.CommandBarItem10)
        Me.XrDesignBarButtonGroup6.ItemLinks.Add(Me.CommandBarItem11)
        Me.XrDesignBarButtonGroup6.Name = "XrDesignBarButtonGroup6"
        Me.XrDesignBarButtonGroup7.Id = 66
        Me.XrDesignBarButtonGroup7.ItemLinks.Add(Me.CommandBarItem12)
        Me.XrDesignBarButtonGroup7.ItemLinks.Add(Me.CommandBarItem13)
        Me.XrDesignBarButtonGroup7.ItemLinks.Add(Me.CommandBarItem14)
        Me.XrDesignBarButtonGroup7.ItemLinks.Add(Me.CommandBarItem15)
        Me.XrDesignBarButtonGroup7.Name = "XrDesignBarButtonGroup7"
        Me.XrDesignBarButtonGroup8.Id = 67
        Me.XrDesignBarButtonGroup8.ItemLinks.Add(Me.CommandBarItem16)
        Me.XrDesignBarButtonGroup8.ItemLinks.Add(Me.CommandBarItem17)
        Me.XrDesignBarButtonGroup8.ItemLinks.Add(Me.CommandBarItem18)
        Me.XrDesignBarButtonGroup8.ItemLinks.Add(Me.CommandBarItem19)
        Me.XrDesignBarButtonGroup8.Name = "XrDesignBarButtonGroup8"
        Me.XrDesignBarButtonGroup9.Id = 68
        Me.XrDesignBarButtonGroup9.ItemLinks.Add(Me.CommandBarItem20)
        Me.XrDesignBarButtonGroup9.ItemLinks.Add(Me.CommandBarItem21)
        Me.XrDesignBarButtonGroup9.ItemLinks.Add(Me.CommandBarItem22)
        Me.XrDesignBarButtonGroup9.ItemLinks.Add(Me.CommandBarItem23)
        Me.XrDesignBarButtonGroup9.Name = "XrDesignBarButtonGroup9"
        Me.PrintPreviewBarItem1.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.PrintPreviewBarItem1.Caption = "Formularfelder"
        Me.PrintPreviewBarItem1.Command = DevExpress.XtraPrinting.PrintingSystemCommand.HighlightEditingFields
        Me.PrintPreviewBarItem1.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem1.Enabled = False
        Me.PrintPreviewBarItem1.Id = 69
        Me.PrintPreviewBarItem1.Name = "PrintPreviewBarItem1"
        Me.PrintPreviewBarItem1.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem1.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem1.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Formularfelder hervorheben"})
        Me.PrintPreviewBarItem1.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Alle Formularfelder hervorheben, um schnell zu ermitteln, welche Elemente im Do" &
        "kument bearbeitbar sind.", .LeftIndent = 6})
        Me.PrintPreviewBarItem1.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem2.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.PrintPreviewBarItem2.Caption = "Lesezeichen"
        Me.PrintPreviewBarItem2.Command = DevExpress.XtraPrinting.PrintingSystemCommand.DocumentMap
        Me.PrintPreviewBarItem2.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem2.Enabled = False
        Me.PrintPreviewBarItem2.Id = 70
        Me.PrintPreviewBarItem2.Name = "PrintPreviewBarItem2"
        Me.PrintPreviewBarItem2.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem2.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem2.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Dokumentenübersicht"})
        Me.PrintPreviewBarItem2.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Öffnet eine Dokumentenübersicht, welche Ihnen eine strukturierte Ansicht der Dok" &
        "umente ermöglicht.", .LeftIndent = 6})
        Me.PrintPreviewBarItem2.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem3.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.PrintPreviewBarItem3.Caption = "Parameter"
        Me.PrintPreviewBarItem3.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Parameters
        Me.PrintPreviewBarItem3.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem3.Enabled = False
        Me.PrintPreviewBarItem3.Id = 71
        Me.PrintPreviewBarItem3.Name = "PrintPreviewBarItem3"
        Me.PrintPreviewBarItem3.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem3.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem3.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Parameter"})
        Me.PrintPreviewBarItem3.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Öffnet die Parameteransicht, um die Parameter für den Bericht einzugeben.", .LeftIndent = 6})
        Me.PrintPreviewBarItem3.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem4.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.PrintPreviewBarItem4.Caption = "Suchen"
        Me.PrintPreviewBarItem4.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Find
        Me.PrintPreviewBarItem4.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem4.Enabled = False
        Me.PrintPreviewBarItem4.Id = 72
        Me.PrintPreviewBarItem4.Name = "PrintPreviewBarItem4"
        Me.PrintPreviewBarItem4.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem4.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem4.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Suchen"})
        Me.PrintPreviewBarItem4.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Öffnet den ""Suchen"" Dialog, mit dem Sie nach Text im Dokument suchen können.", .LeftIndent = 6})
        Me.PrintPreviewBarItem4.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem5.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.PrintPreviewBarItem5.Caption = "Miniaturansicht"
        Me.PrintPreviewBarItem5.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Thumbnails
        Me.PrintPreviewBarItem5.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem5.Enabled = False
        Me.PrintPreviewBarItem5.Id = 73
        Me.PrintPreviewBarItem5.Name = "PrintPreviewBarItem5"
        Me.PrintPreviewBarItem5.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem5.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem5.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Miniaturansicht"})
        Me.PrintPreviewBarItem5.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Öffnen Sie bestimmte Seiten über die Miniaturansicht", .LeftIndent = 6})
        Me.PrintPreviewBarItem5.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem7.Caption = "Drucken"
        Me.PrintPreviewBarItem7.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Print
        Me.PrintPreviewBarItem7.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem7.Enabled = False
        Me.PrintPreviewBarItem7.Id = 75
        Me.PrintPreviewBarItem7.Name = "PrintPreviewBarItem7"
        Me.PrintPreviewBarItem7.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem7.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem7.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Drucken (Strg + P)"})
        Me.PrintPreviewBarItem7.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Wählen Sie einen Drucker, die Anzahl der Kopien und andere Druckoptionen.", .LeftIndent = 6})
        Me.PrintPreviewBarItem7.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem8.Caption = "Sofort drucken"
        Me.PrintPreviewBarItem8.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PrintDirect
        Me.PrintPreviewBarItem8.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem8.Enabled = False
        Me.PrintPreviewBarItem8.Id = 76
        Me.PrintPreviewBarItem8.Name = "PrintPreviewBarItem8"
        Me.PrintPreviewBarItem8.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem8.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem8.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Schnell drucken"})
        Me.PrintPreviewBarItem8.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Druckt  das Dokument sofort auf dem Standardrucker aus.", .LeftIndent = 6})
        Me.PrintPreviewBarItem8.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem9.Caption = "Benutzerdefinierte Ränder"
        Me.PrintPreviewBarItem9.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PageSetup
        Me.PrintPreviewBarItem9.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem9.Enabled = False
        Me.PrintPreviewBarItem9.Id = 77
        Me.PrintPreviewBarItem9.Name = "PrintPreviewBarItem9"
        Me.PrintPreviewBarItem9.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem9.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem9.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Seite einrichten"})
        Me.PrintPreviewBarItem9.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Öffnet den Dialog zum Einrichten der Seite.", .LeftIndent = 6})
        Me.PrintPreviewBarItem9.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem11.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.PrintPreviewBarItem11.Caption = "Skalierung"
        Me.PrintPreviewBarItem11.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Scale
        Me.PrintPreviewBarItem11.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem11.Enabled = False
        Me.PrintPreviewBarItem11.Id = 79
        Me.PrintPreviewBarItem11.Name = "PrintPreviewBarItem11"
        Me.PrintPreviewBarItem11.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem11.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem11.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Skalierung"})
        Me.PrintPreviewBarItem11.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Vergrößert oder verkleinert das zu druckende Dokument prozentual zur aktuellen G" &
        "röße.", .LeftIndent = 6})
        Me.PrintPreviewBarItem11.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem12.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.PrintPreviewBarItem12.Caption = "Zeiger"
        Me.PrintPreviewBarItem12.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Pointer
        Me.PrintPreviewBarItem12.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem12.Enabled = False
        Me.PrintPreviewBarItem12.GroupIndex = 1
        Me.PrintPreviewBarItem12.Id = 80
        Me.PrintPreviewBarItem12.Name = "PrintPreviewBarItem12"
        Me.PrintPreviewBarItem12.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        Me.PrintPreviewBarItem12.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem12.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem12.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Mauszeiger"})
        Me.PrintPreviewBarItem12.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Zeigt den Mauszeiger.", .LeftIndent = 6})
        Me.PrintPreviewBarItem12.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem13.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.PrintPreviewBarItem13.Caption = "Hand"
        Me.PrintPreviewBarItem13.Command = DevExpress.XtraPrinting.PrintingSystemCommand.HandTool
        Me.PrintPreviewBarItem13.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem13.Enabled = False
        Me.PrintPreviewBarItem13.GroupIndex = 1
        Me.PrintPreviewBarItem13.Id = 81
        Me.PrintPreviewBarItem13.Name = "PrintPreviewBarItem13"
        Me.PrintPreviewBarItem13.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        Me.PrintPreviewBarItem13.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem13.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem13.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Hand"})
        Me.PrintPreviewBarItem13.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Verwendet die Hand, um die Seiten mit der Maus zu verschieben.", .LeftIndent = 6})
        Me.PrintPreviewBarItem13.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem14.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.PrintPreviewBarItem14.Caption = "Lupe"
        Me.PrintPreviewBarItem14.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Magnifier
        Me.PrintPreviewBarItem14.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem14.Enabled = False
        Me.PrintPreviewBarItem14.GroupIndex = 1
        Me.PrintPreviewBarItem14.Id = 82
        Me.PrintPreviewBarItem14.Name = "PrintPreviewBarItem14"
        Me.PrintPreviewBarItem14.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        Me.PrintPreviewBarItem14.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem14.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem14.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Lupe"})
        Me.PrintPreviewBarItem14.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Klicken Sie in das Dokument und es wird an der Stelle vergrößert. Beim erneuten " &
        "Klicken wird es wieder verkleinert.", .LeftIndent = 6})
        Me.PrintPreviewBarItem14.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem15.Caption = "Verkleinern"
        Me.PrintPreviewBarItem15.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ZoomOut
        Me.PrintPreviewBarItem15.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem15.Enabled = False
        Me.PrintPreviewBarItem15.Id = 83
        Me.PrintPreviewBarItem15.Name = "PrintPreviewBarItem15"
        Me.PrintPreviewBarItem15.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem15.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem15.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Verkleinern"})
        Me.PrintPreviewBarItem15.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Verkleinern des Dokumentes, um einen besseren Überblick über das Dokument zu er" &
        "halten", .LeftIndent = 6})
        Me.PrintPreviewBarItem15.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem16.Caption = "Vergrößern"
        Me.PrintPreviewBarItem16.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ZoomIn
        Me.PrintPreviewBarItem16.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem16.Enabled = False
        Me.PrintPreviewBarItem16.Id = 84
        Me.PrintPreviewBarItem16.Name = "PrintPreviewBarItem16"
        Me.PrintPreviewBarItem16.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem16.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem16.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Vergrößern"})
        Me.PrintPreviewBarItem16.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Vergrößern des Dokumentes, um Details besser zu erkennen", .LeftIndent = 6})
        Me.PrintPreviewBarItem16.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem17.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.PrintPreviewBarItem17.Caption = "Zoom"
        Me.PrintPreviewBarItem17.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Zoom
        Me.PrintPreviewBarItem17.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem17.Enabled = False
        Me.PrintPreviewBarItem17.Id = 85
        Me.PrintPreviewBarItem17.Name = "PrintPreviewBarItem17"
        Me.PrintPreviewBarItem17.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem17.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem17.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Zoom"})
        Me.PrintPreviewBarItem17.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Ändern der Vergrößerungsstufe für dieses Dokument.", .LeftIndent = 6})
        Me.PrintPreviewBarItem17.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem18.Caption = "Erste Seite"
        Me.PrintPreviewBarItem18.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ShowFirstPage
        Me.PrintPreviewBarItem18.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem18.Enabled = False
        Me.PrintPreviewBarItem18.Id = 86
        Me.PrintPreviewBarItem18.Name = "PrintPreviewBarItem18"
        Me.PrintPreviewBarItem18.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem18.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem18.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Erste Seite  (Strg + Pos1)"})
        Me.PrintPreviewBarItem18.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Navigiere zur ersten Seite des Dokumentes.", .LeftIndent = 6})
        Me.PrintPreviewBarItem18.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem19.Caption = "Vorherige Seite"
        Me.PrintPreviewBarItem19.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ShowPrevPage
        Me.PrintPreviewBarItem19.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem19.Enabled = False
        Me.PrintPreviewBarItem19.Id = 87
        Me.PrintPreviewBarItem19.Name = "PrintPreviewBarItem19"
        Me.PrintPreviewBarItem19.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem19.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem19.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Vorherige Seite  (Bild auf)"})
        Me.PrintPreviewBarItem19.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Navigiere zur vorherigen Seite des Dokumentes.", .LeftIndent = 6})
        Me.PrintPreviewBarItem19.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem20.Caption = "Nächste Seite"
        Me.PrintPreviewBarItem20.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ShowNextPage
        Me.PrintPreviewBarItem20.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem20.Enabled = False
        Me.PrintPreviewBarItem20.Id = 88
        Me.PrintPreviewBarItem20.Name = "PrintPreviewBarItem20"
        Me.PrintPreviewBarItem20.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem20.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem20.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Nächste Seite (Bild ab)"})
        Me.PrintPreviewBarItem20.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Navigiere zur nächsten Seite des Dokumentes.", .LeftIndent = 6})
        Me.PrintPreviewBarItem20.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem21.Caption = "Letzte Seite"
        Me.PrintPreviewBarItem21.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ShowLastPage
        Me.PrintPreviewBarItem21.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem21.Enabled = False
        Me.PrintPreviewBarItem21.Id = 89
        Me.PrintPreviewBarItem21.Name = "PrintPreviewBarItem21"
        Me.PrintPreviewBarItem21.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem21.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem21.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Letzte Seite (Strg + Ende)"})
        Me.PrintPreviewBarItem21.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Navigiere zur letzten Seite des Dokumentes.", .LeftIndent = 6})
        Me.PrintPreviewBarItem21.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem22.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.PrintPreviewBarItem22.Caption = "Mehrere Seiten"
        Me.PrintPreviewBarItem22.Command = DevExpress.XtraPrinting.PrintingSystemCommand.MultiplePages
        Me.PrintPreviewBarItem22.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem22.Enabled = False
        Me.PrintPreviewBarItem22.Id = 90
        Me.PrintPreviewBarItem22.Name = "PrintPreviewBarItem22"
        Me.PrintPreviewBarItem22.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem22.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem22.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Mehrere Seiten anzeigen"})
        Me.PrintPreviewBarItem22.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Wählen Sie das Layout aus, in dem die Seiten in dieser Druckvorschau angezeigt w" &
        "erden.", .LeftIndent = 6})
        Me.PrintPreviewBarItem22.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem23.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.PrintPreviewBarItem23.Caption = "Seitenfarbe"
        Me.PrintPreviewBarItem23.Command = DevExpress.XtraPrinting.PrintingSystemCommand.FillBackground
        Me.PrintPreviewBarItem23.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem23.Enabled = False
        Me.PrintPreviewBarItem23.Id = 91
        Me.PrintPreviewBarItem23.Name = "PrintPreviewBarItem23"
        Me.PrintPreviewBarItem23.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem23.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem23.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Hintergrundfarbe"})
        Me.PrintPreviewBarItem23.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Wählen Sie eine Hintergrundfarbe aus.", .LeftIndent = 6})
        Me.PrintPreviewBarItem23.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem24.Caption = "Wasserzeichen"
        Me.PrintPreviewBarItem24.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Watermark
        Me.PrintPreviewBarItem24.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem24.Enabled = False
        Me.PrintPreviewBarItem24.Id = 92
        Me.PrintPreviewBarItem24.Name = "PrintPreviewBarItem24"
        Me.PrintPreviewBarItem24.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem24.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem24.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Wasserzeichen"})
        Me.PrintPreviewBarItem24.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Setzen Sie ein Wasserzeichen in das Dokument. ", .LeftIndent = 6})
        Me.PrintPreviewBarItem24.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem25.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.PrintPreviewBarItem25.Caption = "Exportieren nach"
        Me.PrintPreviewBarItem25.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportFile
        Me.PrintPreviewBarItem25.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem25.Enabled = False
        Me.PrintPreviewBarItem25.Id = 93
        Me.PrintPreviewBarItem25.Name = "PrintPreviewBarItem25"
        Me.PrintPreviewBarItem25.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem25.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem25.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Exportieren als ..."})
        Me.PrintPreviewBarItem25.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Exportiert das Dokument in verschiedene Formate und sichert es in eine Datei.", .LeftIndent = 6})
        Me.PrintPreviewBarItem25.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem26.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.PrintPreviewBarItem26.Caption = "E-Mail als"
        Me.PrintPreviewBarItem26.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendFile
        Me.PrintPreviewBarItem26.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem26.Enabled = False
        Me.PrintPreviewBarItem26.Id = 94
        Me.PrintPreviewBarItem26.Name = "PrintPreviewBarItem26"
        Me.PrintPreviewBarItem26.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem26.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem26.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "E-Mail als..."})
        Me.PrintPreviewBarItem26.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Exportiert das Dokument in verschiedene Formate und sendet es als Anhang einer E" &
        "-Mail.", .LeftIndent = 6})
        Me.PrintPreviewBarItem26.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem27.Caption = "Druckvorschau schließen"
        Me.PrintPreviewBarItem27.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ClosePreview
        Me.PrintPreviewBarItem27.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem27.Enabled = False
        Me.PrintPreviewBarItem27.Id = 95
        Me.PrintPreviewBarItem27.Name = "PrintPreviewBarItem27"
        Me.PrintPreviewBarItem27.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem27.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem27.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Druckvorschau schließen"})
        Me.PrintPreviewBarItem27.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Schließt die Druckvorschau dieses Dokumentes.", .LeftIndent = 6})
        Me.PrintPreviewBarItem27.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem28.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.PrintPreviewBarItem28.Caption = "Ausrichtung"
        Me.PrintPreviewBarItem28.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PageOrientation
        Me.PrintPreviewBarItem28.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem28.Enabled = False
        Me.PrintPreviewBarItem28.Id = 96
        Me.PrintPreviewBarItem28.Name = "PrintPreviewBarItem28"
        Me.PrintPreviewBarItem28.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem28.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem28.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Seitenausrichtung"})
        Me.PrintPreviewBarItem28.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Wechseln der Ausrichtung zwischen Hoch- und Querformat.", .LeftIndent = 6})
        Me.PrintPreviewBarItem28.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem29.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.PrintPreviewBarItem29.Caption = "Größe"
        Me.PrintPreviewBarItem29.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PaperSize
        Me.PrintPreviewBarItem29.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem29.Enabled = False
        Me.PrintPreviewBarItem29.Id = 97
        Me.PrintPreviewBarItem29.Name = "PrintPreviewBarItem29"
        Me.PrintPreviewBarItem29.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem29.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem29.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Papiergröße"})
        Me.PrintPreviewBarItem29.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Auswählen der Papiergröße für dieses Dokument.", .LeftIndent = 6})
        Me.PrintPreviewBarItem29.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem30.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.PrintPreviewBarItem30.Caption = "Seitenränder"
        Me.PrintPreviewBarItem30.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PageMargins
        Me.PrintPreviewBarItem30.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem30.Enabled = False
        Me.PrintPreviewBarItem30.Id = 98
        Me.PrintPreviewBarItem30.Name = "PrintPreviewBarItem30"
        Me.PrintPreviewBarItem30.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem30.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem30.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "Seitenränder"})
        Me.PrintPreviewBarItem30.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Wählen Sie die Randgröße für dieses Dokument aus, oder erfassen Sie die gewünsch" &
        "ten Werte.", .LeftIndent = 6})
        Me.PrintPreviewBarItem30.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem31.Caption = "PDF Datei"
        Me.PrintPreviewBarItem31.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportPdf
        Me.PrintPreviewBarItem31.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem31.Description = "Adobe Dokumenten Format"
        Me.PrintPreviewBarItem31.Enabled = False
        Me.PrintPreviewBarItem31.Id = 99
        Me.PrintPreviewBarItem31.Name = "PrintPreviewBarItem31"
        Me.PrintPreviewBarItem31.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem31.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem31.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "E-Mail als PDF"})
        Me.PrintPreviewBarItem31.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Exportiere das Dokument als PDF und sende es als Anhang einer E-Mail.", .LeftIndent = 6})
        Me.PrintPreviewBarItem31.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem32.Caption = "Text Datei"
        Me.PrintPreviewBarItem32.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportTxt
        Me.PrintPreviewBarItem32.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem32.Description = "Normaler Text"
        Me.PrintPreviewBarItem32.Enabled = False
        Me.PrintPreviewBarItem32.Id = 100
        Me.PrintPreviewBarItem32.Name = "PrintPreviewBarItem32"
        Me.PrintPreviewBarItem32.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem32.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem32.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "E-Mail als Text"})
        Me.PrintPreviewBarItem32.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Exportiere das Dokument als Text und sende es als Anhang einer E-Mail.", .LeftIndent = 6})
        Me.PrintPreviewBarItem32.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem33.Caption = "CSV Datei"
        Me.PrintPreviewBarItem33.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportCsv
        Me.PrintPreviewBarItem33.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem33.Description = "Kommaseparierte Werte"
        Me.PrintPreviewBarItem33.Enabled = False
        Me.PrintPreviewBarItem33.Id = 101
        Me.PrintPreviewBarItem33.Name = "PrintPreviewBarItem33"
        Me.PrintPreviewBarItem33.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem33.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem33.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "E-Mail als CSV"})
        Me.PrintPreviewBarItem33.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Exportiere das Dokument als CSV und sende es als Anhang einer E-Mail.", .LeftIndent = 6})
        Me.PrintPreviewBarItem33.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem34.Caption = "MHT Datei"
        Me.PrintPreviewBarItem34.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportMht
        Me.PrintPreviewBarItem34.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem34.Description = "Web Seite in einer Datei"
        Me.PrintPreviewBarItem34.Enabled = False
        Me.PrintPreviewBarItem34.Id = 102
        Me.PrintPreviewBarItem34.Name = "PrintPreviewBarItem34"
        Me.PrintPreviewBarItem34.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem34.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem34.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "E-Mail als MHT"})
        Me.PrintPreviewBarItem34.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Exportiere das Dokument als MHT und sende es als Anhang einer E-Mail.", .LeftIndent = 6})
        Me.PrintPreviewBarItem34.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem35.Caption = "Excel Datei"
        Me.PrintPreviewBarItem35.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportXls
        Me.PrintPreviewBarItem35.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewBarItem35.Description = "Microsoft Excel Arbeitsblatt"
        Me.PrintPreviewBarItem35.Enabled = False
        Me.PrintPreviewBarItem35.Id = 103
        Me.PrintPreviewBarItem35.Name = "PrintPreviewBarItem35"
        Me.PrintPreviewBarItem35.SuperTip = New DevExpress.Utils.SuperToolTip()
        Me.PrintPreviewBarItem35.SuperTip.FixedTooltipWidth = True
        Me.PrintPreviewBarItem35.SuperTip.Items.Add(New DevExpress.Utils.ToolTipTitleItem() With {.Text = "E-Mail als XLS"})
        Me.PrintPreviewBarItem35.SuperTip.Items.Add(New DevExpress.Utils.ToolTipItem() With {.Text = "Exportiere das Dokument als XLS und sende es als Anhang einer E-Mail.", .LeftIndent = 6})
        Me.PrintPreviewBarItem35.SuperTip.MaxWidth = 210
        Me.PrintPreviewBarItem36.Caption = "Excel 2007 Dokument"
        Me.PrintPreviewBarItem36.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportXlsx
        Me.PrintPreviewBarItem36.ContextSpecifier = Me.XrDesignRibbonController1
    End Sub

End Class
End Namespace
