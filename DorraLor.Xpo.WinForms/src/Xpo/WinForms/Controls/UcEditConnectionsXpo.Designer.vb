Imports DorraLor.Dx.Controls

Namespace Xpo.WinForms.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcEditConnectionsXpo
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
        Me.GrdConnections = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.GvConnections = New DorraLor.Dx.Controls.Grid.TView()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.lblConnConnections = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BtnBuild = New DevExpress.XtraBars.BarButtonItem()
        Me.lblHeader = New DevExpress.XtraBars.BarStaticItem()
        Me.NavConnections = New DorraLor.Dx.Controls.NavBar.TNavBar()
        Me.LacConnections = New DorraLor.Dx.Controls.tLayoutControl()
        Me.DetailPanel = New System.Windows.Forms.Panel()
        Me.LacEditors = New DorraLor.Dx.Controls.tLayoutControl()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lcgDetail = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.Nav = New DevExpress.XtraLayout.LayoutControlItem()
        Me.View = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AutoLayoutProviderDx1 = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.GrdConnections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GvConnections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavConnections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LacConnections, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacConnections.SuspendLayout()
        Me.DetailPanel.SuspendLayout()
        CType(Me.LacEditors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nav, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoLayoutProviderDx1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrdConnections
        '
        Me.AutoLayoutProviderDx1.SetAutoLayout(Me.GrdConnections, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdConnections", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.ModeName, "View-Verbindungen", True, False))
        Me.GrdConnections.Cursor = System.Windows.Forms.Cursors.Default
        Me.GrdConnections.Location = New System.Drawing.Point(0, 17)
        Me.GrdConnections.MainView = Me.GvConnections
        Me.GrdConnections.Name = "GrdConnections"
        Me.GrdConnections.Size = New System.Drawing.Size(714, 151)
        Me.GrdConnections.TabIndex = 5
        Me.GrdConnections.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvConnections})
        '
        'GvConnections
        '
        Me.GvConnections.GridControl = Me.GrdConnections
        Me.GvConnections.Name = "GvConnections"
        CType(Me.GvConnections.OptionsSelection, DevExpress.XtraGrid.Views.Grid.GridViewOptionsSelection).MultiSelect = True
        Me.GvConnections.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.GvConnections.OptionsView.ShowGroupPanel = False
        '
        'BarManager1
        '
        Me.AutoLayoutProviderDx1.SetAutoLayout(Me.BarManager1, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("BarManager1", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.ModeName, "", True, False))
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BtnBuild, Me.lblConnConnections, Me.lblHeader})
        Me.BarManager1.MaxItemId = 5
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
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.lblConnConnections)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Statusleiste"
        '
        'lblConnConnections
        '
        Me.lblConnConnections.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblConnConnections.Caption = "lblConnConnections"
        Me.lblConnConnections.Hint = "Speicherort der Verbindungen"
        Me.lblConnConnections.Id = 1
        Me.lblConnConnections.ImageOptions.SvgImage = My.Resources.Resources.actions_database
        Me.lblConnConnections.Name = "lblConnConnections"
        Me.lblConnConnections.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(714, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 315)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(714, 21)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 315)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(714, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 315)
        '
        'BtnBuild
        '
        Me.BtnBuild.Caption = "Verbindung bearbeiten"
        Me.BtnBuild.Id = 0
        Me.BtnBuild.Name = "BtnBuild"
        '
        'lblHeader
        '
        Me.lblHeader.Caption = "Verbindungen"
        Me.lblHeader.Id = 2
        Me.lblHeader.Name = "lblHeader"
        '
        'NavConnections
        '
        Me.NavConnections.Location = New System.Drawing.Point(0, 0)
        Me.NavConnections.Margin = New System.Windows.Forms.Padding(0)
        Me.NavConnections.Name = "NavConnections"
        Me.NavConnections.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.NavConnections.Size = New System.Drawing.Size(714, 17)
        Me.NavConnections.TabIndex = 10
        '
        'LacConnections
        '
        Me.AutoLayoutProviderDx1.SetAutoLayout(Me.LacConnections, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lacMain", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.ModeName, "Layout-Verbindungen", True, False))
        Me.LacConnections.Controls.Add(Me.DetailPanel)
        Me.LacConnections.Controls.Add(Me.GrdConnections)
        Me.LacConnections.Controls.Add(Me.NavConnections)
        Me.LacConnections.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacConnections.Location = New System.Drawing.Point(0, 0)
        Me.LacConnections.Name = "LacConnections"
        Me.LacConnections.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(413, 393, 600, 600)
        Me.LacConnections.Root = Me.LayoutControlGroup1
        Me.LacConnections.Size = New System.Drawing.Size(714, 315)
        Me.LacConnections.TabIndex = 15
        Me.LacConnections.Text = "TLayoutControl1"
        '
        'DetailPanel
        '
        Me.DetailPanel.Controls.Add(Me.LacEditors)
        Me.DetailPanel.Location = New System.Drawing.Point(0, 174)
        Me.DetailPanel.Name = "DetailPanel"
        Me.DetailPanel.Size = New System.Drawing.Size(714, 141)
        Me.DetailPanel.TabIndex = 12
        '
        'LacEditors
        '
        Me.AutoLayoutProviderDx1.SetAutoLayout(Me.LacEditors, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("DetailLayoutControl", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.ModeName, "", True, False))
        Me.LacEditors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacEditors.Location = New System.Drawing.Point(0, 0)
        Me.LacEditors.Name = "LacEditors"
        Me.LacEditors.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(79, 419, 600, 600)
        Me.LacEditors.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LacEditors.Root = Me.Root
        Me.LacEditors.Size = New System.Drawing.Size(714, 141)
        Me.LacEditors.TabIndex = 7
        Me.LacEditors.Text = "TLayoutControl1"
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lcgDetail})
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Root.Size = New System.Drawing.Size(714, 141)
        Me.Root.TextVisible = False
        '
        'lcgDetail
        '
        Me.lcgDetail.GroupBordersVisible = False
        Me.lcgDetail.Location = New System.Drawing.Point(0, 0)
        Me.lcgDetail.Name = "lcgDetail"
        Me.lcgDetail.Size = New System.Drawing.Size(714, 141)
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.Nav, Me.View, Me.SplitterItem1, Me.LayoutControlItem2})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(714, 315)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'Nav
        '
        Me.Nav.Control = Me.NavConnections
        Me.Nav.Location = New System.Drawing.Point(0, 0)
        Me.Nav.Name = "Nav"
        Me.Nav.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Nav.Size = New System.Drawing.Size(714, 17)
        Me.Nav.TextSize = New System.Drawing.Size(0, 0)
        Me.Nav.TextVisible = False
        '
        'View
        '
        Me.View.Control = Me.GrdConnections
        Me.View.Location = New System.Drawing.Point(0, 17)
        Me.View.Name = "View"
        Me.View.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.View.Size = New System.Drawing.Size(714, 151)
        Me.View.TextSize = New System.Drawing.Size(0, 0)
        Me.View.TextVisible = False
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        Me.SplitterItem1.FixedStyle = DevExpress.XtraLayout.SplitterItemFixedStyles.RightBottom
        Me.SplitterItem1.Inverted = True
        Me.SplitterItem1.IsCollapsible = DevExpress.Utils.DefaultBoolean.[True]
        Me.SplitterItem1.Location = New System.Drawing.Point(0, 168)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(714, 6)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.DetailPanel
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 174)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem2.Size = New System.Drawing.Size(714, 141)
        Me.LayoutControlItem2.Text = "DetailPanel"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'AutoLayoutProviderDx1
        '
        Me.AutoLayoutProviderDx1.ContainerControl = Me
        Me.AutoLayoutProviderDx1.Tag = Nothing
        Me.AutoLayoutProviderDx1.TagKennung = ""
        '
        'UcEditConnectionsXpo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacConnections)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "UcEditConnectionsXpo"
        Me.Size = New System.Drawing.Size(714, 336)
        CType(Me.GrdConnections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GvConnections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavConnections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LacConnections, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacConnections.ResumeLayout(False)
        Me.DetailPanel.ResumeLayout(False)
        CType(Me.LacEditors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nav, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoLayoutProviderDx1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents GrdConnections As DorraLor.Dx.Controls.Grid.tGrid
    Public WithEvents GvConnections As DorraLor.Dx.Controls.Grid.TView
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents BtnBuild As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents lblConnConnections As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents lblHeader As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents NavConnections As DorraLor.Dx.Controls.NavBar.TNavBar
    Friend WithEvents LacConnections As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents Nav As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents View As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents DetailPanel As Panel
    Friend WithEvents LacEditors As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgDetail As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents AutoLayoutProviderDx1 As DorraLor.Dx.Components.AutoLayoutProviderDx
End Class
End Namespace
