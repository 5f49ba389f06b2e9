Namespace Dx.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucEditorBase
    Inherits DorraLor.Dx.Controls.ControlWithEditableRow

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucEditorBase))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.BarMain = New DevExpress.XtraBars.Bar()
        Me.BtnAllowEdit = New DevExpress.XtraBars.BarCheckItem()
        Me.BtnSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnCancel = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.BtnShowAllData = New DevExpress.XtraBars.BarButtonItem()
        Me.LblInfoRowTyp = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.LacEditors = New DorraLor.Dx.Controls.tLayoutControl()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LacEditors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.LayProv.SetAutoLayout(Me.BarManager1, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("BarManager1", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Control, "", True, False))
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.BarMain})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BtnCancel, Me.BtnSave, Me.BarSubItem1, Me.BtnShowAllData, Me.LblInfoRowTyp, Me.BtnAllowEdit})
        Me.BarManager1.MainMenu = Me.BarMain
        Me.BarManager1.MaxItemId = 10
        '
        'BarMain
        '
        Me.BarMain.AutoUpdateMergedBars = DevExpress.Utils.DefaultBoolean.[False]
        Me.BarMain.BarItemVertIndent = 0
        Me.BarMain.BarName = "Hauptmenü"
        Me.BarMain.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.BarMain.DockCol = 0
        Me.BarMain.DockRow = 0
        Me.BarMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.BarMain.HideWhenMerging = DevExpress.Utils.DefaultBoolean.[False]
        Me.BarMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnAllowEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnSave, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnCancel), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem1)})
        Me.BarMain.OptionsBar.AllowQuickCustomization = False
        Me.BarMain.OptionsBar.DrawBorder = False
        Me.BarMain.OptionsBar.DrawDragBorder = False
        Me.BarMain.OptionsBar.UseWholeRow = True
        Me.BarMain.Text = "Hauptmenü"
        '
        'BtnAllowEdit
        '
        Me.BtnAllowEdit.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BtnAllowEdit.Caption = "Bearbeiten"
        Me.BtnAllowEdit.Id = 9
        Me.BtnAllowEdit.ImageOptions.Image = CType(resources.GetObject("BtnAllowEdit.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnAllowEdit.ImageOptions.LargeImage = CType(resources.GetObject("BtnAllowEdit.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BtnAllowEdit.Name = "BtnAllowEdit"
        Me.BtnAllowEdit.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BtnSave.Caption = "&Speichern"
        Me.BtnSave.Id = 1
        Me.BtnSave.ImageOptions.Image = CType(resources.GetObject("BtnSave.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnSave.ImageOptions.LargeImage = CType(resources.GetObject("BtnSave.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BtnSave.ItemShortcut = New DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S))
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BtnCancel
        '
        Me.BtnCancel.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BtnCancel.Caption = "&Abbrechen"
        Me.BtnCancel.Id = 0
        Me.BtnCancel.ImageOptions.Image = CType(resources.GetObject("BtnCancel.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageOptions.LargeImage = CType(resources.GetObject("BtnCancel.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "Infos"
        Me.BarSubItem1.Id = 3
        Me.BarSubItem1.ImageOptions.Image = CType(resources.GetObject("BarSubItem1.ImageOptions.Image"), System.Drawing.Image)
        Me.BarSubItem1.ImageOptions.LargeImage = CType(resources.GetObject("BarSubItem1.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnShowAllData), New DevExpress.XtraBars.LinkPersistInfo(Me.LblInfoRowTyp)})
        Me.BarSubItem1.Name = "BarSubItem1"
        Me.BarSubItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BtnShowAllData
        '
        Me.BtnShowAllData.Caption = "zeige alle Daten"
        Me.BtnShowAllData.Id = 4
        Me.BtnShowAllData.Name = "BtnShowAllData"
        '
        'LblInfoRowTyp
        '
        Me.LblInfoRowTyp.Caption = "LblInfoRowTyp"
        Me.LblInfoRowTyp.Id = 7
        Me.LblInfoRowTyp.Name = "LblInfoRowTyp"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(783, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 360)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(783, 22)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 360)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(783, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 360)
        '
        'LacEditors
        '
        Me.LayProv.SetAutoLayout(Me.LacEditors, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("LacEditors", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Control, "", True, False))
        Me.LacEditors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacEditors.Location = New System.Drawing.Point(0, 0)
        Me.LacEditors.Name = "LacEditors"
        Me.LacEditors.Root = Me.Root
        Me.LacEditors.Size = New System.Drawing.Size(783, 360)
        Me.LacEditors.TabIndex = 9
        Me.LacEditors.Text = "TLayoutControl1"
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(783, 360)
        Me.Root.TextVisible = False
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        '
        'ucEditorBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacEditors)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "ucEditorBase"
        Me.Size = New System.Drawing.Size(783, 382)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LacEditors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BtnShowAllData As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LblInfoRowTyp As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Public WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Public WithEvents BarMain As DevExpress.XtraBars.Bar
    Public WithEvents BtnSave As DevExpress.XtraBars.BarButtonItem
    Public WithEvents BtnCancel As DevExpress.XtraBars.BarButtonItem
    Public WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Public WithEvents BtnAllowEdit As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
    Public WithEvents LacEditors As DorraLor.Dx.Controls.tLayoutControl

End Class
End Namespace
