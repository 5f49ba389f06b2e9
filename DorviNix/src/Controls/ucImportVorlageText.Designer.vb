Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucImportVorlageText
    Inherits DorviNix.Controls.Base.UcBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.LacImportVorlageText = New DorraLor.Dx.Controls.tLayoutControl()
        Me.UcImportVorlageTextFields1 = New DorviNix.Controls.UcImportVorlageField()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciFields = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lcgDateiInfos = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        Me.TextImportFilePath = New DorraLor.Dx.Controls.FilenameEdit()
        Me.TypImportSourceText = New DevExpress.XtraEditors.RadioGroup()
        Me.TextImportFilePathInpuMode = New DevExpress.XtraEditors.LookUpEdit()
        Me.StartNotImport = New DevExpress.XtraEditors.TextEdit()
        Me.ColumnSeparator = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.FirstRowNumber1Base = New DevExpress.XtraEditors.SpinEdit()
        Me.EncodingInfo = New DorraLor.Controls.GridLookUpEditEncodings()
        Me.GridLookUpEditEncodings1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lciFirstRowNumber1Base = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciColumnSeparator = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciStartNotImport = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciTextImportFilePathInpuMode = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciEncoding = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciTextImportFilePath = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LacImportVorlageText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacImportVorlageText.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgDateiInfos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextImportFilePath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TypImportSourceText.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextImportFilePathInpuMode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartNotImport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnSeparator.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FirstRowNumber1Base.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EncodingInfo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridLookUpEditEncodings1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciFirstRowNumber1Base, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciColumnSeparator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciStartNotImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTextImportFilePathInpuMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciEncoding, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciTextImportFilePath, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LacImportVorlageText
        '
        Me.LayProv.SetAutoLayout(Me.LacImportVorlageText, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("LacImportVorlageText", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.StandardFromConfig, "", True, False))
        Me.LacImportVorlageText.Controls.Add(Me.TextImportFilePath)
        Me.LacImportVorlageText.Controls.Add(Me.TypImportSourceText)
        Me.LacImportVorlageText.Controls.Add(Me.UcImportVorlageTextFields1)
        Me.LacImportVorlageText.Controls.Add(Me.TextImportFilePathInpuMode)
        Me.LacImportVorlageText.Controls.Add(Me.StartNotImport)
        Me.LacImportVorlageText.Controls.Add(Me.ColumnSeparator)
        Me.LacImportVorlageText.Controls.Add(Me.FirstRowNumber1Base)
        Me.LacImportVorlageText.Controls.Add(Me.EncodingInfo)
        Me.LacImportVorlageText.Cursor = System.Windows.Forms.Cursors.Default
        Me.LacImportVorlageText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacImportVorlageText.Location = New System.Drawing.Point(0, 0)
        Me.LacImportVorlageText.Name = "LacImportVorlageText"
        Me.LacImportVorlageText.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(368, 556, 599, 549)
        Me.LacImportVorlageText.OptionsSerialization.RestoreLayoutItemCustomizationFormText = False
        Me.LacImportVorlageText.OptionsSerialization.RestoreLayoutItemText = False
        Me.LacImportVorlageText.Root = Me.LayoutControlGroup1
        Me.LacImportVorlageText.Size = New System.Drawing.Size(785, 454)
        Me.LacImportVorlageText.TabIndex = 6
        Me.LacImportVorlageText.Text = "LayoutControl1"
        '
        'UcImportVorlageTextFields1
        '
        Me.UcImportVorlageTextFields1._TypImportSource = DorviNix.En.TypImportSourceEnum.Text
        Me.UcImportVorlageTextFields1.Location = New System.Drawing.Point(2, 261)
        Me.UcImportVorlageTextFields1.Name = "UcImportVorlageTextFields1"
        Me.UcImportVorlageTextFields1.Size = New System.Drawing.Size(781, 191)
        Me.UcImportVorlageTextFields1.TabIndex = 16
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciFields, Me.LayoutControlGroup2, Me.lcgDateiInfos, Me.LayoutControlItem1, Me.EmptySpaceItem1})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(785, 454)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'lciFields
        '
        Me.lciFields.Control = Me.UcImportVorlageTextFields1
        Me.lciFields.Location = New System.Drawing.Point(0, 259)
        Me.lciFields.Name = "lciFields"
        Me.lciFields.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lciFields.Size = New System.Drawing.Size(785, 195)
        Me.lciFields.Spacing = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        Me.lciFields.Text = "Fields"
        Me.lciFields.TextSize = New System.Drawing.Size(0, 0)
        Me.lciFields.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AppearanceGroup.Options.UseTextOptions = True
        Me.LayoutControlGroup2.AppearanceGroup.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciFirstRowNumber1Base, Me.lciColumnSeparator, Me.lciStartNotImport})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 144)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(785, 115)
        Me.LayoutControlGroup2.Text = "Einstellungen für Textquelle"
        '
        'lcgDateiInfos
        '
        Me.lcgDateiInfos.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciTextImportFilePathInpuMode, Me.lciEncoding, Me.LciTextImportFilePath})
        Me.lcgDateiInfos.Location = New System.Drawing.Point(0, 29)
        Me.lcgDateiInfos.Name = "lcgDateiInfos"
        Me.lcgDateiInfos.Size = New System.Drawing.Size(785, 115)
        Me.lcgDateiInfos.Text = "Datei-Infos"
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(402, 0)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(383, 29)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        '
        'TextImportFilePath
        '
        Me.TextImportFilePath.Location = New System.Drawing.Point(166, 62)
        Me.TextImportFilePath.Name = "TextImportFilePath"
        Me.TextImportFilePath.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis, "", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", "FilenameButton", Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.TextImportFilePath.Properties.FileDialogMode = DorraLor.En.FileDialogMode.Auto
        Me.TextImportFilePath.Properties.Filter = Nothing
        Me.TextImportFilePath.Properties.FilterIndex = 1
        Me.TextImportFilePath.Properties.Key = ""
        Me.TextImportFilePath.Properties.Titel = ""
        Me.TextImportFilePath.Properties.ValidateOnEnterKey = True
        Me.TextImportFilePath.Size = New System.Drawing.Size(605, 20)
        Me.TextImportFilePath.StyleController = Me.LacImportVorlageText
        Me.TextImportFilePath.TabIndex = 21
        '
        'TypImportSourceText
        '
        Me.TypImportSourceText.Location = New System.Drawing.Point(154, 2)
        Me.TypImportSourceText.Name = "TypImportSourceText"
        Me.TypImportSourceText.Properties.Columns = 2
        Me.TypImportSourceText.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(1US, Short), "Zwischenablage"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(2US, Short), "Datei")})
        Me.TypImportSourceText.Size = New System.Drawing.Size(246, 25)
        Me.TypImportSourceText.StyleController = Me.LacImportVorlageText
        Me.TypImportSourceText.TabIndex = 17
        '
        'TextImportFilePathInpuMode
        '
        Me.TextImportFilePathInpuMode.Location = New System.Drawing.Point(166, 110)
        Me.TextImportFilePathInpuMode.Name = "TextImportFilePathInpuMode"
        Me.TextImportFilePathInpuMode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TextImportFilePathInpuMode.Size = New System.Drawing.Size(605, 20)
        Me.TextImportFilePathInpuMode.StyleController = Me.LacImportVorlageText
        Me.TextImportFilePathInpuMode.TabIndex = 9
        '
        'StartNotImport
        '
        Me.StartNotImport.Location = New System.Drawing.Point(166, 225)
        Me.StartNotImport.Name = "StartNotImport"
        Me.StartNotImport.Size = New System.Drawing.Size(605, 20)
        Me.StartNotImport.StyleController = Me.LacImportVorlageText
        Me.StartNotImport.TabIndex = 7
        '
        'ColumnSeparator
        '
        Me.ColumnSeparator.Location = New System.Drawing.Point(166, 201)
        Me.ColumnSeparator.Name = "ColumnSeparator"
        Me.ColumnSeparator.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ColumnSeparator.Size = New System.Drawing.Size(605, 20)
        Me.ColumnSeparator.StyleController = Me.LacImportVorlageText
        Me.ColumnSeparator.TabIndex = 6
        '
        'FirstRowNumber1Base
        '
        Me.FirstRowNumber1Base.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.FirstRowNumber1Base.Location = New System.Drawing.Point(166, 177)
        Me.FirstRowNumber1Base.Name = "FirstRowNumber1Base"
        Me.FirstRowNumber1Base.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.FirstRowNumber1Base.Size = New System.Drawing.Size(605, 20)
        Me.FirstRowNumber1Base.StyleController = Me.LacImportVorlageText
        Me.FirstRowNumber1Base.TabIndex = 5
        '
        'EncodingInfo
        '
        Me.LayProv.SetAutoLayout(Me.EncodingInfo, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("EncodingInfo", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.StandardFromConfig, "", True, False))
        Me.EncodingInfo.Location = New System.Drawing.Point(166, 86)
        Me.EncodingInfo.Name = "EncodingInfo"
        Me.EncodingInfo.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.EncodingInfo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EncodingInfo.Properties.DisplayMember = "DisplayMember"
        Me.EncodingInfo.Properties.PopupFormSize = New System.Drawing.Size(300, 400)
        Me.EncodingInfo.Properties.PopupView = Me.GridLookUpEditEncodings1View
        Me.EncodingInfo.Properties.ValueMember = "Name"
        Me.EncodingInfo.Size = New System.Drawing.Size(605, 20)
        Me.EncodingInfo.StyleController = Me.LacImportVorlageText
        Me.EncodingInfo.TabIndex = 4
        '
        'GridLookUpEditEncodings1View
        '
        Me.GridLookUpEditEncodings1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridLookUpEditEncodings1View.Name = "GridLookUpEditEncodings1View"
        Me.GridLookUpEditEncodings1View.OptionsFind.AlwaysVisible = True
        Me.GridLookUpEditEncodings1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridLookUpEditEncodings1View.OptionsView.ShowAutoFilterRow = True
        Me.GridLookUpEditEncodings1View.OptionsView.ShowGroupPanel = False
        '
        'lciFirstRowNumber1Base
        '
        Me.lciFirstRowNumber1Base.Control = Me.FirstRowNumber1Base
        Me.lciFirstRowNumber1Base.Location = New System.Drawing.Point(0, 0)
        Me.lciFirstRowNumber1Base.Name = "lciFirstRowNumber1Base"
        Me.lciFirstRowNumber1Base.Size = New System.Drawing.Size(761, 24)
        Me.lciFirstRowNumber1Base.Text = "#FirstRowNumber1Base"
        Me.lciFirstRowNumber1Base.TextSize = New System.Drawing.Size(148, 13)
        '
        'lciColumnSeparator
        '
        Me.lciColumnSeparator.Control = Me.ColumnSeparator
        Me.lciColumnSeparator.Location = New System.Drawing.Point(0, 24)
        Me.lciColumnSeparator.Name = "lciColumnSeparator"
        Me.lciColumnSeparator.Size = New System.Drawing.Size(761, 24)
        Me.lciColumnSeparator.Text = "#ColumnSeparator"
        Me.lciColumnSeparator.TextSize = New System.Drawing.Size(148, 13)
        '
        'lciStartNotImport
        '
        Me.lciStartNotImport.Control = Me.StartNotImport
        Me.lciStartNotImport.Location = New System.Drawing.Point(0, 48)
        Me.lciStartNotImport.Name = "lciStartNotImport"
        Me.lciStartNotImport.Size = New System.Drawing.Size(761, 24)
        Me.lciStartNotImport.Text = "#StartNotImport"
        Me.lciStartNotImport.TextSize = New System.Drawing.Size(148, 13)
        '
        'lciTextImportFilePathInpuMode
        '
        Me.lciTextImportFilePathInpuMode.Control = Me.TextImportFilePathInpuMode
        Me.lciTextImportFilePathInpuMode.Location = New System.Drawing.Point(0, 48)
        Me.lciTextImportFilePathInpuMode.Name = "lciTextImportFilePathInpuMode"
        Me.lciTextImportFilePathInpuMode.Size = New System.Drawing.Size(761, 24)
        Me.lciTextImportFilePathInpuMode.Text = "#TextImportFilePathInpuMode"
        Me.lciTextImportFilePathInpuMode.TextSize = New System.Drawing.Size(148, 13)
        '
        'lciEncoding
        '
        Me.lciEncoding.Control = Me.EncodingInfo
        Me.lciEncoding.Location = New System.Drawing.Point(0, 24)
        Me.lciEncoding.Name = "lciEncoding"
        Me.lciEncoding.Size = New System.Drawing.Size(761, 24)
        Me.lciEncoding.Text = "#Encoding"
        Me.lciEncoding.TextSize = New System.Drawing.Size(148, 13)
        '
        'LciTextImportFilePath
        '
        Me.LciTextImportFilePath.Control = Me.TextImportFilePath
        Me.LciTextImportFilePath.Location = New System.Drawing.Point(0, 0)
        Me.LciTextImportFilePath.Name = "LciTextImportFilePath"
        Me.LciTextImportFilePath.Size = New System.Drawing.Size(761, 24)
        Me.LciTextImportFilePath.TextSize = New System.Drawing.Size(148, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.TypImportSourceText
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(402, 29)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(402, 29)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(402, 29)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.Text = "#TypImportSourceText"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(148, 13)
        '
        'ucImportVorlageText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacImportVorlageText)
        Me.Name = "ucImportVorlageText"
        Me.Size = New System.Drawing.Size(785, 454)
        CType(Me.LacImportVorlageText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacImportVorlageText.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgDateiInfos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextImportFilePath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TypImportSourceText.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextImportFilePathInpuMode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartNotImport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnSeparator.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FirstRowNumber1Base.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EncodingInfo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridLookUpEditEncodings1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciFirstRowNumber1Base, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciColumnSeparator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciStartNotImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTextImportFilePathInpuMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciEncoding, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciTextImportFilePath, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LacImportVorlageText As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
    Friend WithEvents EncodingInfo As DorraLor.Controls.GridLookUpEditEncodings
    Friend WithEvents GridLookUpEditEncodings1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lciEncoding As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents StartNotImport As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ColumnSeparator As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents FirstRowNumber1Base As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lciFirstRowNumber1Base As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciColumnSeparator As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciStartNotImport As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TextImportFilePathInpuMode As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lcgDateiInfos As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciTextImportFilePathInpuMode As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents UcImportVorlageTextFields1 As DorviNix.Controls.UcImportVorlageField
    Friend WithEvents lciFields As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents TypImportSourceText As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents TextImportFilePath As DorraLor.Dx.Controls.FilenameEdit
    Friend WithEvents LciTextImportFilePath As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
