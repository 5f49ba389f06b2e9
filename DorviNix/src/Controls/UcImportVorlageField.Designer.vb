Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcImportVorlageField
    Inherits DorviNix.Controls.Base.UcBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcImportVorlageField))
        Me.LacImportVorlageField = New DorraLor.Dx.Controls.tLayoutControl()
        Me.btnTestFormel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnEditFormel = New DevExpress.XtraEditors.SimpleButton()
        Me.ExpressionString = New DevExpress.XtraEditors.MemoEdit()
        Me.Use = New DevExpress.XtraEditors.CheckEdit()
        Me.FixValueText = New DevExpress.XtraEditors.TextEdit()
        Me.TargetFieldNameTypName = New DevExpress.XtraEditors.TextEdit()
        Me.DbSourceFieldName = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.TextPositionInSource1Base = New DevExpress.XtraEditors.SpinEdit()
        Me.NavImportVorlageField = New DorraLor.Dx.Controls.NavBar.TNavBar()
        Me.TypFieldValue = New DevExpress.XtraEditors.RadioGroup()
        Me.TargetFieldNameCaption = New DevExpress.XtraEditors.TextEdit()
        Me.GrdImportVorlageField = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.GvImportVorlageField = New DorraLor.Dx.Controls.Grid.TView()
        Me.TargetFieldName = New DevExpress.XtraEditors.LookUpEdit()
        Me.lcgRoot = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciView = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciNavBar = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgDetails = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.SimpleSeparator1 = New DevExpress.XtraLayout.SimpleSeparator()
        Me.lcgZiel = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciTargetFieldName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciTargetFieldNameCaption = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciTargetFieldNameTypName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgQuelle = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciTypFieldValue = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciTextPositionInSource1Base = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgAusdruck = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciExpressionString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciDbSourceFieldName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciFixValueText = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.colId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTargetFieldName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTextPositionInSource1Base = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDbSourceFieldName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUse = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTypFieldValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFixValueText = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.LacImportVorlageField, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacImportVorlageField.SuspendLayout()
        CType(Me.ExpressionString.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Use.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FixValueText.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TargetFieldNameTypName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DbSourceFieldName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextPositionInSource1Base.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavImportVorlageField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TypFieldValue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TargetFieldNameCaption.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdImportVorlageField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GvImportVorlageField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TargetFieldName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgRoot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciNavBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgZiel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTargetFieldName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTargetFieldNameCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTargetFieldNameTypName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgQuelle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTypFieldValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTextPositionInSource1Base, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgAusdruck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciExpressionString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDbSourceFieldName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciFixValueText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LacImportVorlageField
        '
        Me.LayProv.SetAutoLayout(Me.LacImportVorlageField, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("LacImportVorlageField", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Standard, "", True, False))
        Me.LacImportVorlageField.Controls.Add(Me.btnTestFormel)
        Me.LacImportVorlageField.Controls.Add(Me.btnEditFormel)
        Me.LacImportVorlageField.Controls.Add(Me.ExpressionString)
        Me.LacImportVorlageField.Controls.Add(Me.Use)
        Me.LacImportVorlageField.Controls.Add(Me.FixValueText)
        Me.LacImportVorlageField.Controls.Add(Me.TargetFieldNameTypName)
        Me.LacImportVorlageField.Controls.Add(Me.DbSourceFieldName)
        Me.LacImportVorlageField.Controls.Add(Me.TextPositionInSource1Base)
        Me.LacImportVorlageField.Controls.Add(Me.NavImportVorlageField)
        Me.LacImportVorlageField.Controls.Add(Me.TypFieldValue)
        Me.LacImportVorlageField.Controls.Add(Me.TargetFieldNameCaption)
        Me.LacImportVorlageField.Controls.Add(Me.GrdImportVorlageField)
        Me.LacImportVorlageField.Controls.Add(Me.TargetFieldName)
        Me.LacImportVorlageField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacImportVorlageField.Location = New System.Drawing.Point(0, 0)
        Me.LacImportVorlageField.Name = "LacImportVorlageField"
        Me.LacImportVorlageField.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(245, 563, 771, 530)
        Me.LacImportVorlageField.Root = Me.lcgRoot
        Me.LacImportVorlageField.Size = New System.Drawing.Size(910, 505)
        Me.LacImportVorlageField.TabIndex = 6
        Me.LacImportVorlageField.Text = "LayoutControl1"
        '
        'btnTestFormel
        '
        Me.btnTestFormel.AutoWidthInLayoutControl = True
        Me.btnTestFormel.ImageOptions.Image = My.Resources.Resources.run_16
        Me.btnTestFormel.Location = New System.Drawing.Point(853, 475)
        Me.btnTestFormel.Name = "btnTestFormel"
        Me.btnTestFormel.Size = New System.Drawing.Size(49, 22)
        Me.btnTestFormel.StyleController = Me.LacImportVorlageField
        Me.btnTestFormel.TabIndex = 17
        Me.btnTestFormel.Text = "Test"
        Me.btnTestFormel.ToolTip = "Syntaxtest gegen einen Demodatensatz"
        '
        'btnEditFormel
        '
        Me.btnEditFormel.AutoWidthInLayoutControl = True
        Me.btnEditFormel.ImageOptions.Image = CType(resources.GetObject("btnEditFormel.ImageOptions.Image"), System.Drawing.Image)
        Me.btnEditFormel.Location = New System.Drawing.Point(769, 475)
        Me.btnEditFormel.Name = "btnEditFormel"
        Me.btnEditFormel.Size = New System.Drawing.Size(80, 22)
        Me.btnEditFormel.StyleController = Me.LacImportVorlageField
        Me.btnEditFormel.TabIndex = 16
        Me.btnEditFormel.Text = "Bearbeiten"
        Me.btnEditFormel.ToolTip = "Formel berbeiten"
        '
        'ExpressionString
        '
        Me.ExpressionString.Location = New System.Drawing.Point(781, 428)
        Me.ExpressionString.Name = "ExpressionString"
        Me.ExpressionString.Size = New System.Drawing.Size(121, 43)
        Me.ExpressionString.StyleController = Me.LacImportVorlageField
        Me.ExpressionString.TabIndex = 15
        '
        'Use
        '
        Me.Use.AutoSizeInLayoutControl = True
        Me.Use.Location = New System.Drawing.Point(839, 347)
        Me.Use.Name = "Use"
        Me.Use.Properties.Caption = "#nutzen"
        Me.Use.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.Use.Size = New System.Drawing.Size(63, 19)
        Me.Use.StyleController = Me.LacImportVorlageField
        Me.Use.TabIndex = 14
        '
        'FixValueText
        '
        Me.FixValueText.Location = New System.Drawing.Point(512, 476)
        Me.FixValueText.Name = "FixValueText"
        Me.FixValueText.Size = New System.Drawing.Size(121, 20)
        Me.FixValueText.StyleController = Me.LacImportVorlageField
        Me.FixValueText.TabIndex = 12
        '
        'TargetFieldNameTypName
        '
        Me.TargetFieldNameTypName.Location = New System.Drawing.Point(582, 371)
        Me.TargetFieldNameTypName.Name = "TargetFieldNameTypName"
        Me.TargetFieldNameTypName.Size = New System.Drawing.Size(320, 20)
        Me.TargetFieldNameTypName.StyleController = Me.LacImportVorlageField
        Me.TargetFieldNameTypName.TabIndex = 13
        '
        'DbSourceFieldName
        '
        Me.DbSourceFieldName.Location = New System.Drawing.Point(512, 452)
        Me.DbSourceFieldName.Name = "DbSourceFieldName"
        Me.DbSourceFieldName.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DbSourceFieldName.Size = New System.Drawing.Size(121, 20)
        Me.DbSourceFieldName.StyleController = Me.LacImportVorlageField
        Me.DbSourceFieldName.TabIndex = 9
        '
        'TextPositionInSource1Base
        '
        Me.TextPositionInSource1Base.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TextPositionInSource1Base.Location = New System.Drawing.Point(512, 428)
        Me.TextPositionInSource1Base.Name = "TextPositionInSource1Base"
        Me.TextPositionInSource1Base.Properties.Appearance.Options.UseTextOptions = True
        Me.TextPositionInSource1Base.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TextPositionInSource1Base.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TextPositionInSource1Base.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.TextPositionInSource1Base.Properties.Mask.EditMask = "N0"
        Me.TextPositionInSource1Base.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TextPositionInSource1Base.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.TextPositionInSource1Base.Size = New System.Drawing.Size(121, 20)
        Me.TextPositionInSource1Base.StyleController = Me.LacImportVorlageField
        Me.TextPositionInSource1Base.TabIndex = 8
        '
        'NavImportVorlageField
        '
        Me.NavImportVorlageField.Location = New System.Drawing.Point(0, 0)
        Me.NavImportVorlageField.Margin = New System.Windows.Forms.Padding(0)
        Me.NavImportVorlageField.Name = "NavImportVorlageField"
        Me.NavImportVorlageField.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.NavImportVorlageField.Size = New System.Drawing.Size(910, 17)
        Me.NavImportVorlageField.TabIndex = 12
        '
        'TypFieldValue
        '
        Me.TypFieldValue.Location = New System.Drawing.Point(152, 428)
        Me.TypFieldValue.Name = "TypFieldValue"
        Me.TypFieldValue.Properties.Appearance.Options.UseTextOptions = True
        Me.TypFieldValue.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.TypFieldValue.Properties.Columns = 1
        Me.TypFieldValue.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(1, Short), "Import aus Datenquelle"), New DevExpress.XtraEditors.Controls.RadioGroupItem(2, "Fixer Wert"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(3, Short), "Ausdruck (Formel)")})
        Me.TypFieldValue.Size = New System.Drawing.Size(212, 68)
        Me.TypFieldValue.StyleController = Me.LacImportVorlageField
        Me.TypFieldValue.TabIndex = 11
        '
        'TargetFieldNameCaption
        '
        Me.TargetFieldNameCaption.Location = New System.Drawing.Point(152, 371)
        Me.TargetFieldNameCaption.Name = "TargetFieldNameCaption"
        Me.TargetFieldNameCaption.Size = New System.Drawing.Size(282, 20)
        Me.TargetFieldNameCaption.StyleController = Me.LacImportVorlageField
        Me.TargetFieldNameCaption.TabIndex = 14
        '
        'GrdImportVorlageField
        '
        Me.LayProv.SetAutoLayout(Me.GrdImportVorlageField, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdImportVorlageField", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Standard, "", True, False))
        Me.GrdImportVorlageField.Location = New System.Drawing.Point(0, 17)
        Me.GrdImportVorlageField.MainView = Me.GvImportVorlageField
        Me.GrdImportVorlageField.Name = "GrdImportVorlageField"
        Me.GrdImportVorlageField.ShowOnlyPredefinedDetails = True
        Me.GrdImportVorlageField.Size = New System.Drawing.Size(910, 297)
        Me.GrdImportVorlageField.TabIndex = 0
        Me.GrdImportVorlageField.UseEmbeddedNavigator = True
        Me.GrdImportVorlageField.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvImportVorlageField})
        '
        'GvImportVorlageField
        '
        Me.GvImportVorlageField.GridControl = Me.GrdImportVorlageField
        Me.GvImportVorlageField.Name = "GvImportVorlageField"
        Me.GvImportVorlageField.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GvImportVorlageField.OptionsView.ShowGroupPanel = False
        '
        'TargetFieldName
        '
        Me.TargetFieldName.Location = New System.Drawing.Point(152, 347)
        Me.TargetFieldName.Name = "TargetFieldName"
        Me.TargetFieldName.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TargetFieldName.Properties.NullText = ""
        Me.TargetFieldName.Size = New System.Drawing.Size(683, 20)
        Me.TargetFieldName.StyleController = Me.LacImportVorlageField
        Me.TargetFieldName.TabIndex = 7
        '
        'lcgRoot
        '
        Me.lcgRoot.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.lcgRoot.GroupBordersVisible = False
        Me.lcgRoot.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciView, Me.lciNavBar, Me.lcgDetails, Me.SplitterItem1})
        Me.lcgRoot.Name = "Root"
        Me.lcgRoot.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lcgRoot.Size = New System.Drawing.Size(910, 505)
        Me.lcgRoot.TextVisible = False
        '
        'lciView
        '
        Me.lciView.Control = Me.GrdImportVorlageField
        Me.lciView.Location = New System.Drawing.Point(0, 17)
        Me.lciView.Name = "lciView"
        Me.lciView.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lciView.Size = New System.Drawing.Size(910, 297)
        Me.lciView.Text = "Grid"
        Me.lciView.TextSize = New System.Drawing.Size(0, 0)
        Me.lciView.TextVisible = False
        '
        'lciNavBar
        '
        Me.lciNavBar.Control = Me.NavImportVorlageField
        Me.lciNavBar.Location = New System.Drawing.Point(0, 0)
        Me.lciNavBar.Name = "lciNavBar"
        Me.lciNavBar.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lciNavBar.Size = New System.Drawing.Size(910, 17)
        Me.lciNavBar.Text = "NavBar"
        Me.lciNavBar.TextSize = New System.Drawing.Size(0, 0)
        Me.lciNavBar.TextVisible = False
        '
        'lcgDetails
        '
        Me.lcgDetails.ExpandButtonVisible = True
        Me.lcgDetails.GroupBordersVisible = False
        Me.lcgDetails.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.SimpleSeparator1, Me.lcgZiel, Me.lcgQuelle})
        Me.lcgDetails.Location = New System.Drawing.Point(0, 320)
        Me.lcgDetails.Name = "lcgDetails"
        Me.lcgDetails.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.lcgDetails.Size = New System.Drawing.Size(910, 185)
        Me.lcgDetails.Text = "Details"
        '
        'SimpleSeparator1
        '
        Me.SimpleSeparator1.AllowHotTrack = False
        Me.SimpleSeparator1.Location = New System.Drawing.Point(0, 79)
        Me.SimpleSeparator1.Name = "SimpleSeparator1"
        Me.SimpleSeparator1.Size = New System.Drawing.Size(910, 2)
        '
        'lcgZiel
        '
        Me.lcgZiel.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciTargetFieldName, Me.LayoutControlItem1, Me.lciTargetFieldNameCaption, Me.lciTargetFieldNameTypName})
        Me.lcgZiel.Location = New System.Drawing.Point(0, 0)
        Me.lcgZiel.Name = "lcgZiel"
        Me.lcgZiel.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.lcgZiel.Size = New System.Drawing.Size(910, 79)
        Me.lcgZiel.Text = "Infos - Ziel"
        '
        'lciTargetFieldName
        '
        Me.lciTargetFieldName.Control = Me.TargetFieldName
        Me.lciTargetFieldName.Location = New System.Drawing.Point(0, 0)
        Me.lciTargetFieldName.Name = "lciTargetFieldName"
        Me.lciTargetFieldName.Size = New System.Drawing.Size(831, 24)
        Me.lciTargetFieldName.TextSize = New System.Drawing.Size(140, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.Use
        Me.LayoutControlItem1.CustomizationFormText = "nutzen"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(831, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(67, 24)
        Me.LayoutControlItem1.Text = " "
        Me.LayoutControlItem1.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'lciTargetFieldNameCaption
        '
        Me.lciTargetFieldNameCaption.Control = Me.TargetFieldNameCaption
        Me.lciTargetFieldNameCaption.Location = New System.Drawing.Point(0, 24)
        Me.lciTargetFieldNameCaption.Name = "lciTargetFieldNameCaption"
        Me.lciTargetFieldNameCaption.Size = New System.Drawing.Size(430, 24)
        Me.lciTargetFieldNameCaption.TextSize = New System.Drawing.Size(140, 13)
        '
        'lciTargetFieldNameTypName
        '
        Me.lciTargetFieldNameTypName.Control = Me.TargetFieldNameTypName
        Me.lciTargetFieldNameTypName.Location = New System.Drawing.Point(430, 24)
        Me.lciTargetFieldNameTypName.Name = "lciTargetFieldNameTypName"
        Me.lciTargetFieldNameTypName.Size = New System.Drawing.Size(468, 24)
        Me.lciTargetFieldNameTypName.TextSize = New System.Drawing.Size(140, 13)
        '
        'lcgQuelle
        '
        Me.lcgQuelle.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciTypFieldValue, Me.LayoutControlGroup1, Me.EmptySpaceItem3})
        Me.lcgQuelle.Location = New System.Drawing.Point(0, 81)
        Me.lcgQuelle.Name = "lcgQuelle"
        Me.lcgQuelle.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.lcgQuelle.Size = New System.Drawing.Size(910, 104)
        Me.lcgQuelle.Text = "Infos - Quelle"
        '
        'lciTypFieldValue
        '
        Me.lciTypFieldValue.AppearanceItemCaption.Options.UseTextOptions = True
        Me.lciTypFieldValue.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lciTypFieldValue.Control = Me.TypFieldValue
        Me.lciTypFieldValue.Location = New System.Drawing.Point(0, 0)
        Me.lciTypFieldValue.MaxSize = New System.Drawing.Size(0, 72)
        Me.lciTypFieldValue.MinSize = New System.Drawing.Size(197, 72)
        Me.lciTypFieldValue.Name = "lciTypFieldValue"
        Me.lciTypFieldValue.Size = New System.Drawing.Size(360, 72)
        Me.lciTypFieldValue.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciTypFieldValue.TextSize = New System.Drawing.Size(140, 13)
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciTextPositionInSource1Base, Me.lcgAusdruck, Me.lciDbSourceFieldName, Me.lciFixValueText, Me.EmptySpaceItem1})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(360, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(538, 73)
        '
        'lciTextPositionInSource1Base
        '
        Me.lciTextPositionInSource1Base.Control = Me.TextPositionInSource1Base
        Me.lciTextPositionInSource1Base.Location = New System.Drawing.Point(0, 0)
        Me.lciTextPositionInSource1Base.Name = "lciTextPositionInSource1Base"
        Me.lciTextPositionInSource1Base.Size = New System.Drawing.Size(269, 24)
        Me.lciTextPositionInSource1Base.TextSize = New System.Drawing.Size(140, 13)
        '
        'lcgAusdruck
        '
        Me.lcgAusdruck.GroupBordersVisible = False
        Me.lcgAusdruck.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciExpressionString, Me.EmptySpaceItem2, Me.LayoutControlItem2, Me.LayoutControlItem3})
        Me.lcgAusdruck.Location = New System.Drawing.Point(269, 0)
        Me.lcgAusdruck.Name = "lcgAusdruck"
        Me.lcgAusdruck.Size = New System.Drawing.Size(269, 73)
        Me.lcgAusdruck.Text = "Ausdruck"
        '
        'lciExpressionString
        '
        Me.lciExpressionString.AppearanceItemCaption.Options.UseTextOptions = True
        Me.lciExpressionString.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lciExpressionString.Control = Me.ExpressionString
        Me.lciExpressionString.Location = New System.Drawing.Point(0, 0)
        Me.lciExpressionString.Name = "lciExpressionString"
        Me.lciExpressionString.Size = New System.Drawing.Size(269, 47)
        Me.lciExpressionString.Text = "#Ausdruck"
        Me.lciExpressionString.TextSize = New System.Drawing.Size(140, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 47)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(132, 26)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.btnTestFormel
        Me.LayoutControlItem2.Location = New System.Drawing.Point(216, 47)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(53, 26)
        Me.LayoutControlItem2.Text = "BtnTest"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.btnEditFormel
        Me.LayoutControlItem3.Location = New System.Drawing.Point(132, 47)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(84, 26)
        Me.LayoutControlItem3.Text = "BtnEditExpresseion"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'lciDbSourceFieldName
        '
        Me.lciDbSourceFieldName.Control = Me.DbSourceFieldName
        Me.lciDbSourceFieldName.Location = New System.Drawing.Point(0, 24)
        Me.lciDbSourceFieldName.Name = "lciDbSourceFieldName"
        Me.lciDbSourceFieldName.Size = New System.Drawing.Size(269, 24)
        Me.lciDbSourceFieldName.TextSize = New System.Drawing.Size(140, 13)
        '
        'lciFixValueText
        '
        Me.lciFixValueText.Control = Me.FixValueText
        Me.lciFixValueText.Location = New System.Drawing.Point(0, 48)
        Me.lciFixValueText.Name = "lciFixValueText"
        Me.lciFixValueText.Size = New System.Drawing.Size(269, 24)
        Me.lciFixValueText.TextSize = New System.Drawing.Size(140, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 72)
        Me.EmptySpaceItem1.MinSize = New System.Drawing.Size(10, 1)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(269, 1)
        Me.EmptySpaceItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 72)
        Me.EmptySpaceItem3.MinSize = New System.Drawing.Size(10, 1)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(360, 1)
        Me.EmptySpaceItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        Me.SplitterItem1.FixedStyle = DevExpress.XtraLayout.SplitterItemFixedStyles.RightBottom
        Me.SplitterItem1.Inverted = True
        Me.SplitterItem1.IsCollapsible = DevExpress.Utils.DefaultBoolean.[True]
        Me.SplitterItem1.Location = New System.Drawing.Point(0, 314)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(910, 6)
        '
        'colId
        '
        Me.colId.FieldName = "Id"
        Me.colId.Name = "colId"
        Me.colId.OptionsColumn.ReadOnly = True
        Me.colId.Visible = True
        Me.colId.VisibleIndex = 0
        '
        'GridColumn1
        '
        Me.GridColumn1.FieldName = "ImportVorlageId!"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 1
        '
        'GridColumn2
        '
        Me.GridColumn2.FieldName = "ImportVorlageId!Key"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 2
        '
        'colTargetFieldName
        '
        Me.colTargetFieldName.FieldName = "TargetFieldName"
        Me.colTargetFieldName.Name = "colTargetFieldName"
        Me.colTargetFieldName.Visible = True
        Me.colTargetFieldName.VisibleIndex = 3
        '
        'colTextPositionInSource1Base
        '
        Me.colTextPositionInSource1Base.FieldName = "TextPositionInSource1Base"
        Me.colTextPositionInSource1Base.Name = "colTextPositionInSource1Base"
        Me.colTextPositionInSource1Base.Visible = True
        Me.colTextPositionInSource1Base.VisibleIndex = 4
        '
        'colDbSourceFieldName
        '
        Me.colDbSourceFieldName.FieldName = "DbSourceFieldName"
        Me.colDbSourceFieldName.Name = "colDbSourceFieldName"
        Me.colDbSourceFieldName.Visible = True
        Me.colDbSourceFieldName.VisibleIndex = 5
        '
        'colUse
        '
        Me.colUse.FieldName = "Use"
        Me.colUse.Name = "colUse"
        Me.colUse.Visible = True
        Me.colUse.VisibleIndex = 6
        '
        'colTypFieldValue
        '
        Me.colTypFieldValue.FieldName = "TypFieldValue"
        Me.colTypFieldValue.Name = "colTypFieldValue"
        Me.colTypFieldValue.Visible = True
        Me.colTypFieldValue.VisibleIndex = 7
        '
        'colFixValueText
        '
        Me.colFixValueText.FieldName = "FixValueText"
        Me.colFixValueText.Name = "colFixValueText"
        Me.colFixValueText.Visible = True
        Me.colFixValueText.VisibleIndex = 8
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        '
        'UcImportVorlageField
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacImportVorlageField)
        Me.Name = "UcImportVorlageField"
        Me.Size = New System.Drawing.Size(910, 505)
        CType(Me.LacImportVorlageField, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacImportVorlageField.ResumeLayout(False)
        CType(Me.ExpressionString.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FixValueText.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TargetFieldNameTypName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DbSourceFieldName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextPositionInSource1Base.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavImportVorlageField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TypFieldValue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TargetFieldNameCaption.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdImportVorlageField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GvImportVorlageField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TargetFieldName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgRoot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciNavBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgZiel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTargetFieldName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTargetFieldNameCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTargetFieldNameTypName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgQuelle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTypFieldValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTextPositionInSource1Base, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgAusdruck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciExpressionString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDbSourceFieldName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciFixValueText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LacImportVorlageField As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents NavImportVorlageField As DorraLor.Dx.Controls.NavBar.TNavBar
    Friend WithEvents lcgRoot As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciNavBar As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GrdImportVorlageField As DorraLor.Dx.Controls.Grid.tGrid
    Friend WithEvents GvImportVorlageField As DorraLor.Dx.Controls.Grid.TView
    Friend WithEvents lciView As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents colId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTargetFieldName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTextPositionInSource1Base As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDbSourceFieldName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUse As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTypFieldValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFixValueText As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FixValueText As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DbSourceFieldName As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents TextPositionInSource1Base As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents TargetFieldName As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents TargetFieldNameTypName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TargetFieldNameCaption As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TypFieldValue As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents Use As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lcgDetails As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciTargetFieldNameTypName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciTypFieldValue As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciTargetFieldName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciTargetFieldNameCaption As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciTextPositionInSource1Base As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciDbSourceFieldName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciFixValueText As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleSeparator1 As DevExpress.XtraLayout.SimpleSeparator
    Friend WithEvents lcgZiel As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lcgQuelle As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents ExpressionString As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents lciExpressionString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents btnEditFormel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents btnTestFormel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgAusdruck As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
End Class
End Namespace
