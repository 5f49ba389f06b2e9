Namespace DesignerDatabase
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcDesigner
    Inherits DorraLor.Dx.Controls.Base.ucBaseDx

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
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.ControlContainer1 = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.lblConnection = New DevExpress.XtraBars.BarStaticItem()
        Me.lblLoad = New DevExpress.XtraBars.BarStaticItem()
        Me.lblSave = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.dpReports = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel2_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.lacGroupsAndReports = New DorraLor.Dx.Controls.tLayoutControl()
        Me.UcReportGroups1 = New DorraLor.Reports.DesignerDatabase.ucReportGroups()
        Me.UcReports1 = New DorraLor.Reports.DesignerDatabase.ucReports()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciReports = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciReportGroups = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.UcReportDesignerDatabase1 = New UcReportDesignerDatabase()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel1.SuspendLayout()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dpReports.SuspendLayout()
        Me.DockPanel2_Container.SuspendLayout()
        CType(Me.lacGroupsAndReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lacGroupsAndReports.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciReportGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        Me.LayProv.SetAutoLayout(Me.DockManager1, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("DockManager1", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.UseValue, "", True, False))
        '
        'DockManager1
        '
        Me.DockManager1.Form = Me
        Me.DockManager1.HiddenPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.DockPanel1})
        Me.DockManager1.MenuManager = Me.BarManager1
        Me.DockManager1.RootPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.dpReports})
        Me.DockManager1.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "System.Windows.Forms.MenuStrip", "System.Windows.Forms.StatusStrip", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl", "DevExpress.XtraBars.Navigation.OfficeNavigationBar", "DevExpress.XtraBars.Navigation.TileNavPane", "DevExpress.XtraBars.TabFormControl"})
        '
        'DockPanel1
        '
        Me.DockPanel1.Controls.Add(Me.ControlContainer1)
        Me.DockPanel1.DockedAsTabbedDocument = True
        Me.DockPanel1.ID = New System.Guid("c3f33b1a-bd8c-4a98-810d-e74de997a70b")
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.OriginalSize = New System.Drawing.Size(200, 200)
        Me.DockPanel1.SavedIndex = 1
        Me.DockPanel1.SavedMdiDocument = True
        Me.DockPanel1.Text = "DockPanel1"
        '
        'ControlContainer1
        '
        Me.ControlContainer1.Location = New System.Drawing.Point(4, 25)
        Me.ControlContainer1.Name = "ControlContainer1"
        Me.ControlContainer1.Size = New System.Drawing.Size(192, 171)
        Me.ControlContainer1.TabIndex = 0
        '
        'BarManager1
        '
        Me.LayProv.SetAutoLayout(Me.BarManager1, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("BarManager1", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.UseValue, "", True, False))
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockManager = Me.DockManager1
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.lblConnection, Me.lblLoad, Me.lblSave})
        Me.BarManager1.MaxItemId = 4
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar3
        '
        Me.Bar3.BarItemVertIndent = 0
        Me.Bar3.BarName = "Statusleiste"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.lblConnection), New DevExpress.XtraBars.LinkPersistInfo(Me.lblLoad), New DevExpress.XtraBars.LinkPersistInfo(Me.lblSave)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Statusleiste"
        '
        'lblConnection
        '
        Me.lblConnection.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblConnection.Caption = "lblConnection"
        Me.lblConnection.Id = 0
        Me.lblConnection.ImageOptions.Image = Global.DorraLor.Reports.My.Resources.Resources.database_16x16
        Me.lblConnection.Name = "lblConnection"
        Me.lblConnection.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'lblLoad
        '
        Me.lblLoad.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.lblLoad.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblLoad.Caption = "lblLoad"
        Me.lblLoad.Id = 2
        Me.lblLoad.ImageOptions.Image = Global.DorraLor.Reports.My.Resources.Resources.BallGreen12x12
        Me.lblLoad.Name = "lblLoad"
        Me.lblLoad.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'lblSave
        '
        Me.lblSave.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.lblSave.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblSave.Caption = "lblSave"
        Me.lblSave.Id = 3
        Me.lblSave.ImageOptions.Image = Global.DorraLor.Reports.My.Resources.Resources.BallRed12x12
        Me.lblSave.Name = "lblSave"
        Me.lblSave.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1191, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 550)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1191, 21)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 550)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1191, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 550)
        '
        'dpReports
        '
        Me.dpReports.Controls.Add(Me.DockPanel2_Container)
        Me.dpReports.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.dpReports.ID = New System.Guid("02564cdb-cf5a-4c7e-980b-69cff02a8b4d")
        Me.dpReports.Location = New System.Drawing.Point(0, 0)
        Me.dpReports.Name = "dpReports"
        Me.dpReports.Options.ShowCloseButton = False
        Me.dpReports.OriginalSize = New System.Drawing.Size(294, 200)
        Me.dpReports.Size = New System.Drawing.Size(294, 550)
        Me.dpReports.Text = "Berichte"
        '
        'DockPanel2_Container
        '
        Me.DockPanel2_Container.Controls.Add(Me.lacGroupsAndReports)
        Me.DockPanel2_Container.Location = New System.Drawing.Point(4, 25)
        Me.DockPanel2_Container.Name = "DockPanel2_Container"
        Me.DockPanel2_Container.Size = New System.Drawing.Size(285, 521)
        Me.DockPanel2_Container.TabIndex = 0
        '
        'lacGroupsAndReports
        '
        Me.LayProv.SetAutoLayout(Me.lacGroupsAndReports, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lacGroupsAndReports", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.UseValue, "", True, False))
        Me.lacGroupsAndReports.Controls.Add(Me.UcReportGroups1)
        Me.lacGroupsAndReports.Controls.Add(Me.UcReports1)
        Me.lacGroupsAndReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lacGroupsAndReports.Location = New System.Drawing.Point(0, 0)
        Me.lacGroupsAndReports.Name = "lacGroupsAndReports"
        Me.lacGroupsAndReports.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(236, 454, 600, 600))
        Me.lacGroupsAndReports.Root = Me.LayoutControlGroup1
        Me.lacGroupsAndReports.Size = New System.Drawing.Size(285, 521)
        Me.lacGroupsAndReports.TabIndex = 1
        Me.lacGroupsAndReports.Text = "TLayoutControl1"
        '
        'UcReportGroups1
        '
        Me.UcReportGroups1.Location = New System.Drawing.Point(0, 0)
        Me.UcReportGroups1.Name = "UcReportGroups1"
        Me.UcReportGroups1.Size = New System.Drawing.Size(285, 274)
        Me.UcReportGroups1.TabIndex = 0
        '
        'UcReports1
        '
        Me.UcReports1.Location = New System.Drawing.Point(0, 280)
        Me.UcReports1.Name = "UcReports1"
        Me.UcReports1.Size = New System.Drawing.Size(285, 241)
        Me.UcReports1.TabIndex = 0
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciReports, Me.lciReportGroups, Me.SplitterItem1})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(285, 521)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'lciReports
        '
        Me.lciReports.Control = Me.UcReports1
        Me.lciReports.Location = New System.Drawing.Point(0, 280)
        Me.lciReports.Name = "lciReports"
        Me.lciReports.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lciReports.Size = New System.Drawing.Size(285, 241)
        Me.lciReports.TextSize = New System.Drawing.Size(0, 0)
        Me.lciReports.TextVisible = False
        '
        'lciReportGroups
        '
        Me.lciReportGroups.Control = Me.UcReportGroups1
        Me.lciReportGroups.Location = New System.Drawing.Point(0, 0)
        Me.lciReportGroups.Name = "lciReportGroups"
        Me.lciReportGroups.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lciReportGroups.Size = New System.Drawing.Size(285, 274)
        Me.lciReportGroups.TextSize = New System.Drawing.Size(0, 0)
        Me.lciReportGroups.TextVisible = False
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        Me.SplitterItem1.FixedStyle = DevExpress.XtraLayout.SplitterItemFixedStyles.LeftTop
        Me.SplitterItem1.Location = New System.Drawing.Point(0, 274)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(285, 6)
        '
        'UcReportDesignerDatabase1
        '
        Me.UcReportDesignerDatabase1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcReportDesignerDatabase1.Location = New System.Drawing.Point(294, 0)
        Me.UcReportDesignerDatabase1.Name = "UcReportDesignerDatabase1"
        Me.UcReportDesignerDatabase1.Size = New System.Drawing.Size(897, 550)
        Me.UcReportDesignerDatabase1.TabIndex = 3
        '
        'ucDesigner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UcReportDesignerDatabase1)
        Me.Controls.Add(Me.dpReports)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "ucDesigner"
        Me.Size = New System.Drawing.Size(1191, 571)
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanel1.ResumeLayout(False)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dpReports.ResumeLayout(False)
        Me.DockPanel2_Container.ResumeLayout(False)
        CType(Me.lacGroupsAndReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lacGroupsAndReports.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciReportGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
    Public WithEvents dpReports As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel2_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents DockPanel1 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents ControlContainer1 As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents lacGroupsAndReports As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciReports As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciReportGroups As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents lblConnection As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents UcReportDesignerDatabase1 As UcReportDesignerDatabase
    Public WithEvents UcReportGroups1 As ucReportGroups
    Public WithEvents UcReports1 As ucReports
    Public WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Public WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents lblLoad As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents lblSave As DevExpress.XtraBars.BarStaticItem
End Class
End Namespace
