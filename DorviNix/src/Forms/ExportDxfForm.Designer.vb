Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportDxfForm
    Inherits DorraLor.Dx.Forms.BaseForm(Of ExportDxfForm.ParametersIn, ExportDxfForm.ParametersOut)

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
    Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
    Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
    Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
    Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
    Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
    Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
    Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
    Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
    Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
    Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportDxfForm))
    Me.lacMain = New DorraLor.Dx.Controls.tLayoutControl()
    Me.Folder = New DorraLor.Dx.Controls.FilenameEdit()
    Me.BtnSave = New DevExpress.XtraEditors.SimpleButton()
    Me.BtnDoExport = New DevExpress.XtraEditors.SimpleButton()
    Me.FullFilename = New DorraLor.Dx.Controls.FilenameEdit()
    Me.lcgRoot = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.LcgExportieren = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.LciFullFilename = New DevExpress.XtraLayout.LayoutControlItem()
    Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
    Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
    Me.LciFolder = New DevExpress.XtraLayout.LayoutControlItem()
    Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
    Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
    Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
    Me.LcgSettings = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
    CType(Me.lacMain, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.lacMain.SuspendLayout()
    CType(Me.Folder.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.FullFilename.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lcgRoot, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LcgExportieren, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LciFullFilename, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LciFolder, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LcgSettings, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'lacMain
    '
    Me.LayProv.SetAutoLayout(Me.lacMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lacMain", True, CType(1, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum), "", True, False))
    Me.lacMain.Controls.Add(Me.Folder)
    Me.lacMain.Controls.Add(Me.BtnSave)
    Me.lacMain.Controls.Add(Me.BtnDoExport)
    Me.lacMain.Controls.Add(Me.FullFilename)
    Me.lacMain.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lacMain.Font = New System.Drawing.Font("Tahoma", 12.0!)
    Me.lacMain.Location = New System.Drawing.Point(0, 0)
    Me.lacMain.Name = "lacMain"
    Me.lacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(208, 609, 570, 400)
    Me.lacMain.OptionsItemText.TextAlignMode = DevExpress.XtraLayout.TextAlignMode.AlignInGroups
    Me.lacMain.Root = Me.lcgRoot
    Me.lacMain.Size = New System.Drawing.Size(775, 449)
    Me.lacMain.TabIndex = 10
    Me.lacMain.Text = "LayoutControl1"
    '
    'Folder
    '
    Me.Folder.Location = New System.Drawing.Point(80, 62)
    Me.Folder.Name = "Folder"
    Me.Folder.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis, "", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", "FilenameButton", Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
    Me.Folder.Properties.FileDialogMode = DorraLor.En.FileDialogMode.Verzeichniss
    Me.Folder.Properties.Filter = ""
    Me.Folder.Properties.FilterIndex = 1
    Me.Folder.Properties.Key = ""
    Me.Folder.Properties.Titel = ""
    Me.Folder.Properties.ValidateOnEnterKey = True
    Me.Folder.Size = New System.Drawing.Size(676, 20)
    Me.Folder.StyleController = Me.lacMain
    Me.Folder.TabIndex = 57
    '
    'BtnSave
    '
    Me.BtnSave.AutoWidthInLayoutControl = True
    Me.BtnSave.ImageOptions.SvgImage = CType(resources.GetObject("BtnSave.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
    Me.BtnSave.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
    Me.BtnSave.Location = New System.Drawing.Point(681, 376)
    Me.BtnSave.Name = "BtnSave"
    Me.BtnSave.Size = New System.Drawing.Size(75, 22)
    Me.BtnSave.StyleController = Me.lacMain
    Me.BtnSave.TabIndex = 56
    Me.BtnSave.Text = "Speichern"
    '
    'BtnDoExport
    '
    Me.BtnDoExport.AutoWidthInLayoutControl = True
    Me.BtnDoExport.ImageOptions.SvgImage = CType(resources.GetObject("BtnDoExport.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
    Me.BtnDoExport.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
    Me.BtnDoExport.Location = New System.Drawing.Point(672, 86)
    Me.BtnDoExport.Name = "BtnDoExport"
    Me.BtnDoExport.Size = New System.Drawing.Size(84, 22)
    Me.BtnDoExport.StyleController = Me.lacMain
    Me.BtnDoExport.TabIndex = 49
    Me.BtnDoExport.Text = "Exportieren"
    '
    'FullFilename
    '
    Me.FullFilename.Location = New System.Drawing.Point(80, 38)
    Me.FullFilename.Name = "FullFilename"
    Me.FullFilename.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis, "", -1, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", "FilenameButton", Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
    Me.FullFilename.Properties.FileDialogMode = DorraLor.En.FileDialogMode.SpeichernUnter
    Me.FullFilename.Properties.Filter = "dxf Files (*.dxf)|*.dxf"
    Me.FullFilename.Properties.FilterIndex = 1
    Me.FullFilename.Properties.Key = ""
    Me.FullFilename.Properties.Titel = ""
    Me.FullFilename.Properties.ValidateOnEnterKey = True
    Me.FullFilename.Size = New System.Drawing.Size(676, 20)
    Me.FullFilename.StyleController = Me.lacMain
    Me.FullFilename.TabIndex = 48
    '
    'lcgRoot
    '
    Me.lcgRoot.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
    Me.lcgRoot.GroupBordersVisible = False
    Me.lcgRoot.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LcgExportieren, Me.EmptySpaceItem1, Me.LayoutControlGroup1})
    Me.lcgRoot.Name = "Root"
    Me.lcgRoot.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
    Me.lcgRoot.Size = New System.Drawing.Size(775, 449)
    Me.lcgRoot.TextVisible = False
    '
    'LcgExportieren
    '
    Me.LcgExportieren.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciFullFilename, Me.LayoutControlItem3, Me.EmptySpaceItem3, Me.LciFolder})
    Me.LcgExportieren.Location = New System.Drawing.Point(0, 0)
    Me.LcgExportieren.Name = "LcgExportieren"
    Me.LcgExportieren.Size = New System.Drawing.Size(765, 117)
    Me.LcgExportieren.Text = "Exportieren"
    '
    'LciFullFilename
    '
    Me.LciFullFilename.Control = Me.FullFilename
    Me.LciFullFilename.Location = New System.Drawing.Point(0, 0)
    Me.LciFullFilename.Name = "LciFullFilename"
    Me.LciFullFilename.Size = New System.Drawing.Size(741, 24)
    Me.LciFullFilename.Text = "Dateiname:"
    Me.LciFullFilename.TextSize = New System.Drawing.Size(57, 13)
    '
    'LayoutControlItem3
    '
    Me.LayoutControlItem3.Control = Me.BtnDoExport
    Me.LayoutControlItem3.Location = New System.Drawing.Point(653, 48)
    Me.LayoutControlItem3.Name = "LayoutControlItem3"
    Me.LayoutControlItem3.Size = New System.Drawing.Size(88, 26)
    Me.LayoutControlItem3.Text = "BtnExport"
    Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
    Me.LayoutControlItem3.TextVisible = False
    '
    'EmptySpaceItem3
    '
    Me.EmptySpaceItem3.AllowHotTrack = False
    Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 48)
    Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
    Me.EmptySpaceItem3.Size = New System.Drawing.Size(653, 26)
    Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
    '
    'LciFolder
    '
    Me.LciFolder.Control = Me.Folder
    Me.LciFolder.Location = New System.Drawing.Point(0, 24)
    Me.LciFolder.Name = "LciFolder"
    Me.LciFolder.Size = New System.Drawing.Size(741, 24)
    Me.LciFolder.Text = "Verzeichnis:"
    Me.LciFolder.TextSize = New System.Drawing.Size(57, 13)
    '
    'EmptySpaceItem1
    '
    Me.EmptySpaceItem1.AllowHotTrack = False
    Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 407)
    Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
    Me.EmptySpaceItem1.Size = New System.Drawing.Size(765, 32)
    Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
    '
    'LayoutControlGroup1
    '
    Me.LayoutControlGroup1.ExpandButtonVisible = True
    Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem10, Me.EmptySpaceItem2, Me.LcgSettings})
    Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 117)
    Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
    Me.LayoutControlGroup1.Size = New System.Drawing.Size(765, 290)
    Me.LayoutControlGroup1.Text = "Einstellungen"
    '
    'LayoutControlItem10
    '
    Me.LayoutControlItem10.Control = Me.BtnSave
    Me.LayoutControlItem10.Location = New System.Drawing.Point(662, 221)
    Me.LayoutControlItem10.Name = "LayoutControlItem10"
    Me.LayoutControlItem10.Size = New System.Drawing.Size(79, 26)
    Me.LayoutControlItem10.Text = "Speichern"
    Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
    Me.LayoutControlItem10.TextVisible = False
    '
    'EmptySpaceItem2
    '
    Me.EmptySpaceItem2.AllowHotTrack = False
    Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 221)
    Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
    Me.EmptySpaceItem2.Size = New System.Drawing.Size(662, 26)
    Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
    '
    'LcgSettings
    '
    Me.LcgSettings.GroupBordersVisible = False
    Me.LcgSettings.Location = New System.Drawing.Point(0, 0)
    Me.LcgSettings.Name = "LcgSettings"
    Me.LcgSettings.Size = New System.Drawing.Size(741, 221)
    '
    'LayProv
    '
    Me.LayProv.ContainerControl = Me
    Me.LayProv.Tag = Nothing
    Me.LayProv.TagKennung = ""
    Me.LayProv.ZusatzAll = Nothing
    Me.LayProv.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("ExportDxfForm", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Ohne, "", True, False))
    '
    'ExportDxfForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(775, 449)
    Me.Controls.Add(Me.lacMain)
    Me.IconOptions.SvgImage = CType(resources.GetObject("ExportDxfForm.IconOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "ExportDxfForm"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Export dxf"
    CType(Me.lacMain, System.ComponentModel.ISupportInitialize).EndInit()
    Me.lacMain.ResumeLayout(False)
    CType(Me.Folder.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.FullFilename.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lcgRoot, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LcgExportieren, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LciFullFilename, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LciFolder, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LcgSettings, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents lacMain As DorraLor.Dx.Controls.tLayoutControl
  Friend WithEvents lcgRoot As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
  Friend WithEvents BtnDoExport As DevExpress.XtraEditors.SimpleButton
  Friend WithEvents FullFilename As DorraLor.Dx.Controls.FilenameEdit
  Friend WithEvents LcgExportieren As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents LciFullFilename As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents BtnSave As DevExpress.XtraEditors.SimpleButton
  Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
  Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
  Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
  Friend WithEvents LcgSettings As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents Folder As DorraLor.Dx.Controls.FilenameEdit
  Friend WithEvents LciFolder As DevExpress.XtraLayout.LayoutControlItem

End Class
End Namespace
