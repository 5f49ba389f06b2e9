Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcBuildConnection
    Inherits Dx.Controls.Base.ucBaseDx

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcBuildConnection))
        Me.LacConnectionBuild = New DorraLor.Dx.Controls.tLayoutControl()
        Me.txtConnectionStringClone = New DevExpress.XtraEditors.MemoEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciDbConnectionString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BtnBuild = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnEdit = New DevExpress.XtraBars.BarCheckItem()
        Me.BtnTest = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.BtnReset = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.LacConnectionBuild, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacConnectionBuild.SuspendLayout()
        CType(Me.txtConnectionStringClone.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDbConnectionString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LacConnectionBuild
        '
        Me.LacConnectionBuild.Controls.Add(Me.txtConnectionStringClone)
        Me.LacConnectionBuild.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacConnectionBuild.Location = New System.Drawing.Point(0, 25)
        Me.LacConnectionBuild.Name = "LacConnectionBuild"
        Me.LacConnectionBuild.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(689, 297, 599, 549)
        Me.LacConnectionBuild.OptionsSerialization.RestoreLayoutItemCustomizationFormText = False
        Me.LacConnectionBuild.OptionsSerialization.RestoreLayoutItemText = False
        Me.LacConnectionBuild.Root = Me.LayoutControlGroup1
        Me.LacConnectionBuild.Size = New System.Drawing.Size(785, 429)
        Me.LacConnectionBuild.TabIndex = 6
        Me.LacConnectionBuild.Text = "LayoutControl1"
        '
        'txtConnectionStringClone
        '
        Me.txtConnectionStringClone.Location = New System.Drawing.Point(2, 18)
        Me.txtConnectionStringClone.Name = "txtConnectionStringClone"
        Me.txtConnectionStringClone.Size = New System.Drawing.Size(781, 409)
        Me.txtConnectionStringClone.StyleController = Me.LacConnectionBuild
        Me.txtConnectionStringClone.TabIndex = 7
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciDbConnectionString})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(785, 429)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'lciDbConnectionString
        '
        Me.lciDbConnectionString.AppearanceItemCaption.Options.UseTextOptions = True
        Me.lciDbConnectionString.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lciDbConnectionString.Control = Me.txtConnectionStringClone
        Me.lciDbConnectionString.Location = New System.Drawing.Point(0, 0)
        Me.lciDbConnectionString.Name = "lciDbConnectionString"
        Me.lciDbConnectionString.OptionsToolTip.ToolTip = "die Zeichenfolge, die die Verbindung zur Datenbank definiert"
        Me.lciDbConnectionString.Size = New System.Drawing.Size(785, 429)
        Me.lciDbConnectionString.Text = "ConnectionString"
        Me.lciDbConnectionString.TextLocation = DevExpress.Utils.Locations.Right
        Me.lciDbConnectionString.TextSize = New System.Drawing.Size(82, 13)
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BtnEdit, Me.BtnTest, Me.BarStaticItem1, Me.BtnReset, Me.BtnSave, Me.BtnBuild})
        Me.BarManager1.MaxItemId = 7
        '
        'Bar1
        '
        Me.Bar1.BarItemVertIndent = 0
        Me.Bar1.BarName = "Befehle"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnBuild), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnTest, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnReset), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnSave)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawBorder = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Befehle"
        '
        'BtnBuild
        '
        Me.BtnBuild.Caption = "Bauen"
        Me.BtnBuild.Hint = "Verbindung per Dialog bearbeiten"
        Me.BtnBuild.Id = 6
        Me.BtnBuild.ImageOptions.Image = CType(resources.GetObject("BtnBuild.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnBuild.ImageOptions.LargeImage = CType(resources.GetObject("BtnBuild.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BtnBuild.Name = "BtnBuild"
        Me.BtnBuild.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BtnEdit
        '
        Me.BtnEdit.Caption = "Bearbeiten"
        Me.BtnEdit.Hint = "manuelles Bearbeiten ja/nein"
        Me.BtnEdit.Id = 0
        Me.BtnEdit.ImageOptions.Image = CType(resources.GetObject("BtnEdit.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnEdit.Name = "BtnEdit"
        Me.BtnEdit.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BtnTest
        '
        Me.BtnTest.Caption = "Test"
        Me.BtnTest.Hint = "Verbindung testen"
        Me.BtnTest.Id = 1
        Me.BtnTest.ImageOptions.Image = CType(resources.GetObject("BtnTest.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnTest.Name = "BtnTest"
        Me.BtnTest.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.BarStaticItem1.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.BarStaticItem1.Caption = " "
        Me.BarStaticItem1.Id = 2
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'BtnReset
        '
        Me.BtnReset.Caption = "Reset"
        Me.BtnReset.Hint = "zurücksetzen"
        Me.BtnReset.Id = 4
        Me.BtnReset.ImageOptions.Image = My.Resources.Resources.reset2_16x16
        Me.BtnReset.ImageOptions.LargeImage = My.Resources.Resources.reset2_32x32
        Me.BtnReset.Name = "BtnReset"
        Me.BtnReset.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BtnSave
        '
        Me.BtnSave.Caption = "Speichern"
        Me.BtnSave.Id = 5
        Me.BtnSave.ImageOptions.Image = CType(resources.GetObject("BtnSave.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(785, 25)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 454)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(785, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 25)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 429)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(785, 25)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 429)
        '
        'UcBuildConnection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacConnectionBuild)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "UcBuildConnection"
        Me.Size = New System.Drawing.Size(785, 454)
        CType(Me.LacConnectionBuild, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacConnectionBuild.ResumeLayout(False)
        CType(Me.txtConnectionStringClone.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDbConnectionString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents LacConnectionBuild As Dx.Controls.tLayoutControl
    Public WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Public WithEvents txtConnectionStringClone As DevExpress.XtraEditors.MemoEdit
    Public WithEvents lciDbConnectionString As DevExpress.XtraLayout.LayoutControlItem
    Public WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Public WithEvents Bar1 As DevExpress.XtraBars.Bar
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents BtnEdit As DevExpress.XtraBars.BarCheckItem
    Public WithEvents BtnTest As DevExpress.XtraBars.BarButtonItem
    Public WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Public WithEvents BtnReset As DevExpress.XtraBars.BarButtonItem
    Public WithEvents BtnSave As DevExpress.XtraBars.BarButtonItem
    Public WithEvents BtnBuild As DevExpress.XtraBars.BarButtonItem
End Class
End Namespace
