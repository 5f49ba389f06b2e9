Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucSettingsCalc
    Inherits DorraLor.Dx.Controls.Base.ucBaseDx

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucSettingsCalc))
        Me.lac_ucCalc = New DevExpress.XtraLayout.LayoutControl()
        Me.BtnDefault = New DevExpress.XtraEditors.SimpleButton()
        Me.MinimalItemLengthOnBorderWidth = New DevExpress.XtraEditors.SpinEdit()
        Me.MinimalItemLengthOnBorderHeight = New DevExpress.XtraEditors.SpinEdit()
        Me.BtnUndo = New DevExpress.XtraEditors.SimpleButton()
        Me.UcSettingsCalcDim11 = New DorviNix.Controls.ucSettingsCalcDim1()
        Me.CutsMinimalLengthToBeRestSecondSide = New DevExpress.XtraEditors.SpinEdit()
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid()
        Me.MindesSeitenMasseZuschnitteAmRand = New DevExpress.XtraEditors.SpinEdit()
        Me.OnlyPiecesOfTheSameHeightInAStrip_Tolerance = New DevExpress.XtraEditors.SpinEdit()
        Me.SinglePieceStrips = New DevExpress.XtraEditors.CheckEdit()
        Me.OnlyPiecesOfTheSameHeightInAStrip = New DevExpress.XtraEditors.CheckEdit()
        Me.NumberOfStages = New DevExpress.XtraEditors.SpinEdit()
        Me.SnipComingOffMode = New DevExpress.XtraEditors.RadioGroup()
        Me.DirectionFirstCut = New DevExpress.XtraEditors.RadioGroup()
        Me.CutMode = New DevExpress.XtraEditors.RadioGroup()
        Me.SnipDirectionVer = New DevExpress.XtraEditors.RadioGroup()
        Me.SnipDirectionHor = New DevExpress.XtraEditors.RadioGroup()
        Me.CutsMinimalLengthToBeRestFirstSide = New DevExpress.XtraEditors.SpinEdit()
        Me.RandomStart = New DevExpress.XtraEditors.CheckEdit()
        Me.WastePosition = New DevExpress.XtraEditors.RadioGroup()
        Me.CutsMinimalAreaToBeRest = New DevExpress.XtraEditors.SpinEdit()
        Me.OptimizationLevel = New DevExpress.XtraEditors.SpinEdit()
        Me.btnSave = New DevExpress.XtraEditors.SimpleButton()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lctMain = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.lcgALLG = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciPar_QualityOfOptimization = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TLayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.lcgDim2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.TabbedControlGroup1 = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LciSnipDirectionHor = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciSnipDirectionVer = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciSnipComingOffMode = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciDirectionFirstCut = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgStages = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LciNumberOfStages = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciOnlyPiecesOfTheSameHeightInAStrip = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciSinglePieceStrips = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciOnlyPiecesOfTheSameHeightInAStrip_Tolerance = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem9 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem8 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem11 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LciCutsMinimalAreaToBeRest = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciCutsMinimalLengthToBeRestFirstSide = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciCutsMinimalLengthToBeRestSecondSide = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem10 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LcgRand = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.TLayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciMinimalItemLengthOnBorderHeight = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciMinimalItemLengthOnBorderWidth = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciPar_WastePosition = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciCutMode = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgDim1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TLayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.TLayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.TLayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciBtnStandard = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TLayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        CType(Me.lac_ucCalc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lac_ucCalc.SuspendLayout()
        CType(Me.MinimalItemLengthOnBorderWidth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinimalItemLengthOnBorderHeight.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CutsMinimalLengthToBeRestSecondSide.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MindesSeitenMasseZuschnitteAmRand.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OnlyPiecesOfTheSameHeightInAStrip_Tolerance.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SinglePieceStrips.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OnlyPiecesOfTheSameHeightInAStrip.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberOfStages.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SnipComingOffMode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DirectionFirstCut.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CutMode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SnipDirectionVer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SnipDirectionHor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CutsMinimalLengthToBeRestFirstSide.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RandomStart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WastePosition.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CutsMinimalAreaToBeRest.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OptimizationLevel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lctMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgALLG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPar_QualityOfOptimization, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgDim2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabbedControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciSnipDirectionHor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciSnipDirectionVer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciSnipComingOffMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciDirectionFirstCut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgStages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciNumberOfStages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciOnlyPiecesOfTheSameHeightInAStrip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciSinglePieceStrips, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciOnlyPiecesOfTheSameHeightInAStrip_Tolerance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciCutsMinimalAreaToBeRest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciCutsMinimalLengthToBeRestFirstSide, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciCutsMinimalLengthToBeRestSecondSide, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LcgRand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciMinimalItemLengthOnBorderHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciMinimalItemLengthOnBorderWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPar_WastePosition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciCutMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgDim1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciBtnStandard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lac_ucCalc
        '
        Me.lac_ucCalc.Controls.Add(Me.BtnDefault)
        Me.lac_ucCalc.Controls.Add(Me.MinimalItemLengthOnBorderWidth)
        Me.lac_ucCalc.Controls.Add(Me.MinimalItemLengthOnBorderHeight)
        Me.lac_ucCalc.Controls.Add(Me.BtnUndo)
        Me.lac_ucCalc.Controls.Add(Me.UcSettingsCalcDim11)
        Me.lac_ucCalc.Controls.Add(Me.CutsMinimalLengthToBeRestSecondSide)
        Me.lac_ucCalc.Controls.Add(Me.PropertyGrid1)
        Me.lac_ucCalc.Controls.Add(Me.MindesSeitenMasseZuschnitteAmRand)
        Me.lac_ucCalc.Controls.Add(Me.OnlyPiecesOfTheSameHeightInAStrip_Tolerance)
        Me.lac_ucCalc.Controls.Add(Me.SinglePieceStrips)
        Me.lac_ucCalc.Controls.Add(Me.OnlyPiecesOfTheSameHeightInAStrip)
        Me.lac_ucCalc.Controls.Add(Me.NumberOfStages)
        Me.lac_ucCalc.Controls.Add(Me.SnipComingOffMode)
        Me.lac_ucCalc.Controls.Add(Me.DirectionFirstCut)
        Me.lac_ucCalc.Controls.Add(Me.CutMode)
        Me.lac_ucCalc.Controls.Add(Me.SnipDirectionVer)
        Me.lac_ucCalc.Controls.Add(Me.SnipDirectionHor)
        Me.lac_ucCalc.Controls.Add(Me.CutsMinimalLengthToBeRestFirstSide)
        Me.lac_ucCalc.Controls.Add(Me.RandomStart)
        Me.lac_ucCalc.Controls.Add(Me.WastePosition)
        Me.lac_ucCalc.Controls.Add(Me.CutsMinimalAreaToBeRest)
        Me.lac_ucCalc.Controls.Add(Me.OptimizationLevel)
        Me.lac_ucCalc.Controls.Add(Me.btnSave)
        Me.lac_ucCalc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lac_ucCalc.Location = New System.Drawing.Point(0, 0)
        Me.lac_ucCalc.Margin = New System.Windows.Forms.Padding(0)
        Me.lac_ucCalc.Name = "lac_ucCalc"
        Me.lac_ucCalc.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(438, 119, 626, 869)
        Me.lac_ucCalc.OptionsCustomizationForm.ShowLoadButton = False
        Me.lac_ucCalc.OptionsCustomizationForm.ShowPropertyGrid = True
        Me.lac_ucCalc.OptionsCustomizationForm.ShowSaveButton = False
        Me.lac_ucCalc.OptionsFocus.AllowFocusControlOnActivatedTabPage = True
        Me.lac_ucCalc.OptionsFocus.AllowFocusControlOnLabelClick = True
        Me.lac_ucCalc.OptionsItemText.TextAlignMode = DevExpress.XtraLayout.TextAlignMode.AutoSize
        Me.lac_ucCalc.Root = Me.Root
        Me.lac_ucCalc.Size = New System.Drawing.Size(668, 602)
        Me.lac_ucCalc.TabIndex = 2
        Me.lac_ucCalc.Text = "LayoutControl2"
        '
        'BtnDefault
        '
        Me.BtnDefault.AutoWidthInLayoutControl = True
        Me.BtnDefault.ImageOptions.Image = CType(resources.GetObject("BtnDefault.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnDefault.Location = New System.Drawing.Point(97, 578)
        Me.BtnDefault.Name = "BtnDefault"
        Me.BtnDefault.Size = New System.Drawing.Size(95, 22)
        Me.BtnDefault.StyleController = Me.lac_ucCalc
        Me.BtnDefault.TabIndex = 6
        Me.BtnDefault.Text = "hole Standard"
        '
        'MinimalItemLengthOnBorderWidth
        '
        Me.MinimalItemLengthOnBorderWidth.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.MinimalItemLengthOnBorderWidth.Location = New System.Drawing.Point(305, 266)
        Me.MinimalItemLengthOnBorderWidth.Name = "MinimalItemLengthOnBorderWidth"
        Me.MinimalItemLengthOnBorderWidth.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.MinimalItemLengthOnBorderWidth.Properties.MaskSettings.Set("mask", "f0")
        Me.MinimalItemLengthOnBorderWidth.Size = New System.Drawing.Size(343, 20)
        Me.MinimalItemLengthOnBorderWidth.StyleController = Me.lac_ucCalc
        Me.MinimalItemLengthOnBorderWidth.TabIndex = 1
        '
        'MinimalItemLengthOnBorderHeight
        '
        Me.MinimalItemLengthOnBorderHeight.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.MinimalItemLengthOnBorderHeight.Location = New System.Drawing.Point(305, 242)
        Me.MinimalItemLengthOnBorderHeight.Name = "MinimalItemLengthOnBorderHeight"
        Me.MinimalItemLengthOnBorderHeight.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.MinimalItemLengthOnBorderHeight.Properties.MaskSettings.Set("mask", "f0")
        Me.MinimalItemLengthOnBorderHeight.Size = New System.Drawing.Size(343, 20)
        Me.MinimalItemLengthOnBorderHeight.StyleController = Me.lac_ucCalc
        Me.MinimalItemLengthOnBorderHeight.TabIndex = 1
        '
        'BtnUndo
        '
        Me.BtnUndo.AutoWidthInLayoutControl = True
        Me.BtnUndo.ImageOptions.Image = CType(resources.GetObject("BtnUndo.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnUndo.Location = New System.Drawing.Point(2, 578)
        Me.BtnUndo.Name = "BtnUndo"
        Me.BtnUndo.Size = New System.Drawing.Size(91, 22)
        Me.BtnUndo.StyleController = Me.lac_ucCalc
        Me.BtnUndo.TabIndex = 5
        Me.BtnUndo.Text = "zurücksetzen"
        '
        'UcSettingsCalcDim11
        '
        Me.UcSettingsCalcDim11.Location = New System.Drawing.Point(6, 28)
        Me.UcSettingsCalcDim11.Name = "UcSettingsCalcDim11"
        Me.UcSettingsCalcDim11.Size = New System.Drawing.Size(656, 228)
        Me.UcSettingsCalcDim11.TabIndex = 1
        '
        'CutsMinimalLengthToBeRestSecondSide
        '
        Me.CutsMinimalLengthToBeRestSecondSide.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.CutsMinimalLengthToBeRestSecondSide.Location = New System.Drawing.Point(307, 266)
        Me.CutsMinimalLengthToBeRestSecondSide.Name = "CutsMinimalLengthToBeRestSecondSide"
        Me.CutsMinimalLengthToBeRestSecondSide.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.CutsMinimalLengthToBeRestSecondSide.Properties.MaskSettings.Set("mask", "f0")
        Me.CutsMinimalLengthToBeRestSecondSide.Size = New System.Drawing.Size(341, 20)
        Me.CutsMinimalLengthToBeRestSecondSide.StyleController = Me.lac_ucCalc
        Me.CutsMinimalLengthToBeRestSecondSide.TabIndex = 1
        '
        'PropertyGrid1
        '
        Me.PropertyGrid1.LineColor = System.Drawing.SystemColors.ControlDark
        Me.PropertyGrid1.Location = New System.Drawing.Point(6, 28)
        Me.PropertyGrid1.Name = "PropertyGrid1"
        Me.PropertyGrid1.Size = New System.Drawing.Size(656, 542)
        Me.PropertyGrid1.TabIndex = 1
        '
        'MindesSeitenMasseZuschnitteAmRand
        '
        Me.MindesSeitenMasseZuschnitteAmRand.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.MindesSeitenMasseZuschnitteAmRand.Location = New System.Drawing.Point(305, 218)
        Me.MindesSeitenMasseZuschnitteAmRand.Name = "MindesSeitenMasseZuschnitteAmRand"
        Me.MindesSeitenMasseZuschnitteAmRand.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.MindesSeitenMasseZuschnitteAmRand.Properties.MaskSettings.Set("mask", "f0")
        Me.MindesSeitenMasseZuschnitteAmRand.Size = New System.Drawing.Size(343, 20)
        Me.MindesSeitenMasseZuschnitteAmRand.StyleController = Me.lac_ucCalc
        Me.MindesSeitenMasseZuschnitteAmRand.TabIndex = 1
        '
        'OnlyPiecesOfTheSameHeightInAStrip_Tolerance
        '
        Me.OnlyPiecesOfTheSameHeightInAStrip_Tolerance.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.OnlyPiecesOfTheSameHeightInAStrip_Tolerance.Location = New System.Drawing.Point(110, 265)
        Me.OnlyPiecesOfTheSameHeightInAStrip_Tolerance.Name = "OnlyPiecesOfTheSameHeightInAStrip_Tolerance"
        Me.OnlyPiecesOfTheSameHeightInAStrip_Tolerance.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.OnlyPiecesOfTheSameHeightInAStrip_Tolerance.Properties.MaskSettings.Set("mask", "f0")
        Me.OnlyPiecesOfTheSameHeightInAStrip_Tolerance.Size = New System.Drawing.Size(53, 20)
        Me.OnlyPiecesOfTheSameHeightInAStrip_Tolerance.StyleController = Me.lac_ucCalc
        Me.OnlyPiecesOfTheSameHeightInAStrip_Tolerance.TabIndex = 1
        '
        'SinglePieceStrips
        '
        Me.SinglePieceStrips.AutoSizeInLayoutControl = True
        Me.SinglePieceStrips.Location = New System.Drawing.Point(110, 289)
        Me.SinglePieceStrips.Name = "SinglePieceStrips"
        Me.SinglePieceStrips.Properties.Caption = "nur Streifen mit der Breite/Höhe von Cut-Größe"
        Me.SinglePieceStrips.Size = New System.Drawing.Size(538, 19)
        Me.SinglePieceStrips.StyleController = Me.lac_ucCalc
        Me.SinglePieceStrips.TabIndex = 1
        '
        'OnlyPiecesOfTheSameHeightInAStrip
        '
        Me.OnlyPiecesOfTheSameHeightInAStrip.AutoSizeInLayoutControl = True
        Me.OnlyPiecesOfTheSameHeightInAStrip.Location = New System.Drawing.Point(110, 242)
        Me.OnlyPiecesOfTheSameHeightInAStrip.Name = "OnlyPiecesOfTheSameHeightInAStrip"
        Me.OnlyPiecesOfTheSameHeightInAStrip.Properties.Appearance.Options.UseTextOptions = True
        Me.OnlyPiecesOfTheSameHeightInAStrip.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.OnlyPiecesOfTheSameHeightInAStrip.Properties.Caption = "nur Zuschnitte der gleichen Höhe je Steifen"
        Me.OnlyPiecesOfTheSameHeightInAStrip.Size = New System.Drawing.Size(538, 19)
        Me.OnlyPiecesOfTheSameHeightInAStrip.StyleController = Me.lac_ucCalc
        Me.OnlyPiecesOfTheSameHeightInAStrip.TabIndex = 1
        '
        'NumberOfStages
        '
        Me.NumberOfStages.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumberOfStages.Location = New System.Drawing.Point(110, 218)
        Me.NumberOfStages.Name = "NumberOfStages"
        Me.NumberOfStages.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.NumberOfStages.Properties.MaskSettings.Set("mask", "f0")
        Me.NumberOfStages.Size = New System.Drawing.Size(53, 20)
        Me.NumberOfStages.StyleController = Me.lac_ucCalc
        Me.NumberOfStages.TabIndex = 1
        '
        'SnipComingOffMode
        '
        Me.SnipComingOffMode.Location = New System.Drawing.Point(159, 308)
        Me.SnipComingOffMode.Name = "SnipComingOffMode"
        Me.SnipComingOffMode.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.SnipComingOffMode.Properties.Appearance.Options.UseBackColor = True
        Me.SnipComingOffMode.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(0, Byte), "aktuelles Teil komplett zerschneiden"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(1, Byte), "erst abgeschnittene Teile weiter zerschneiden")})
        Me.SnipComingOffMode.Size = New System.Drawing.Size(489, 41)
        Me.SnipComingOffMode.StyleController = Me.lac_ucCalc
        Me.SnipComingOffMode.TabIndex = 1
        '
        'DirectionFirstCut
        '
        Me.DirectionFirstCut.Location = New System.Drawing.Point(159, 353)
        Me.DirectionFirstCut.Name = "DirectionFirstCut"
        Me.DirectionFirstCut.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.DirectionFirstCut.Properties.Appearance.Options.UseBackColor = True
        Me.DirectionFirstCut.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(1, Byte), "horizontal"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(2, Byte), "vertikal")})
        Me.DirectionFirstCut.Size = New System.Drawing.Size(489, 41)
        Me.DirectionFirstCut.StyleController = Me.lac_ucCalc
        Me.DirectionFirstCut.TabIndex = 1
        '
        'CutMode
        '
        Me.CutMode.Location = New System.Drawing.Point(76, 30)
        Me.CutMode.Name = "CutMode"
        Me.CutMode.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.CutMode.Properties.Appearance.Options.UseBackColor = True
        Me.CutMode.Properties.Columns = 1
        Me.CutMode.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(0, Byte), "Guillotineschnitte"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(1, Byte), "beliebig (verschachtelt - nicht mit einem Schnitt teilbar)"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(3, Short), "Streifen horizontal"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(4, Short), "Streifen vertikal")})
        Me.CutMode.Size = New System.Drawing.Size(584, 95)
        Me.CutMode.StyleController = Me.lac_ucCalc
        Me.CutMode.TabIndex = 1
        '
        'SnipDirectionVer
        '
        Me.SnipDirectionVer.Location = New System.Drawing.Point(159, 263)
        Me.SnipDirectionVer.Name = "SnipDirectionVer"
        Me.SnipDirectionVer.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.SnipDirectionVer.Properties.Appearance.Options.UseBackColor = True
        Me.SnipDirectionVer.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(1, Byte), "rechts nach links"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(0, Byte), "links nach rechts")})
        Me.SnipDirectionVer.Size = New System.Drawing.Size(489, 41)
        Me.SnipDirectionVer.StyleController = Me.lac_ucCalc
        Me.SnipDirectionVer.TabIndex = 1
        '
        'SnipDirectionHor
        '
        Me.SnipDirectionHor.Location = New System.Drawing.Point(159, 218)
        Me.SnipDirectionHor.Name = "SnipDirectionHor"
        Me.SnipDirectionHor.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.SnipDirectionHor.Properties.Appearance.Options.UseBackColor = True
        Me.SnipDirectionHor.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(0, Byte), "oben nach unten"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(1, Byte), "unten nach oben")})
        Me.SnipDirectionHor.Size = New System.Drawing.Size(489, 41)
        Me.SnipDirectionHor.StyleController = Me.lac_ucCalc
        Me.SnipDirectionHor.TabIndex = 1
        '
        'CutsMinimalLengthToBeRestFirstSide
        '
        Me.CutsMinimalLengthToBeRestFirstSide.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.CutsMinimalLengthToBeRestFirstSide.Location = New System.Drawing.Point(307, 242)
        Me.CutsMinimalLengthToBeRestFirstSide.Name = "CutsMinimalLengthToBeRestFirstSide"
        Me.CutsMinimalLengthToBeRestFirstSide.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.CutsMinimalLengthToBeRestFirstSide.Properties.MaskSettings.Set("mask", "f0")
        Me.CutsMinimalLengthToBeRestFirstSide.Size = New System.Drawing.Size(341, 20)
        Me.CutsMinimalLengthToBeRestFirstSide.StyleController = Me.lac_ucCalc
        Me.CutsMinimalLengthToBeRestFirstSide.TabIndex = 1
        '
        'RandomStart
        '
        Me.RandomStart.Location = New System.Drawing.Point(111, 54)
        Me.RandomStart.Name = "RandomStart"
        Me.RandomStart.Properties.Caption = "Zufallsgenerator für jede Berecnung neu starten"
        Me.RandomStart.Size = New System.Drawing.Size(549, 19)
        Me.RandomStart.StyleController = Me.lac_ucCalc
        Me.RandomStart.TabIndex = 3
        '
        'WastePosition
        '
        Me.WastePosition.Location = New System.Drawing.Point(76, 129)
        Me.WastePosition.Name = "WastePosition"
        Me.WastePosition.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.WastePosition.Properties.Appearance.Options.UseBackColor = True
        Me.WastePosition.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(0, Byte), "beliebig"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(1, Byte), "Rand")})
        Me.WastePosition.Size = New System.Drawing.Size(584, 51)
        Me.WastePosition.StyleController = Me.lac_ucCalc
        Me.WastePosition.TabIndex = 1
        '
        'CutsMinimalAreaToBeRest
        '
        Me.CutsMinimalAreaToBeRest.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.CutsMinimalAreaToBeRest.Location = New System.Drawing.Point(307, 218)
        Me.CutsMinimalAreaToBeRest.Name = "CutsMinimalAreaToBeRest"
        Me.CutsMinimalAreaToBeRest.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.CutsMinimalAreaToBeRest.Properties.MaskSettings.Set("mask", "f0")
        Me.CutsMinimalAreaToBeRest.Size = New System.Drawing.Size(341, 20)
        Me.CutsMinimalAreaToBeRest.StyleController = Me.lac_ucCalc
        Me.CutsMinimalAreaToBeRest.TabIndex = 1
        Me.CutsMinimalAreaToBeRest.Tag = ""
        '
        'OptimizationLevel
        '
        Me.OptimizationLevel.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.OptimizationLevel.Location = New System.Drawing.Point(111, 30)
        Me.OptimizationLevel.Name = "OptimizationLevel"
        Me.OptimizationLevel.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.OptimizationLevel.Properties.MaskSettings.Set("mask", "f0")
        Me.OptimizationLevel.Size = New System.Drawing.Size(102, 20)
        Me.OptimizationLevel.StyleController = Me.lac_ucCalc
        Me.OptimizationLevel.TabIndex = 2
        '
        'btnSave
        '
        Me.btnSave.AutoWidthInLayoutControl = True
        Me.btnSave.Enabled = False
        Me.btnSave.ImageOptions.SvgImage = CType(resources.GetObject("btnSave.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.btnSave.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.btnSave.Location = New System.Drawing.Point(576, 578)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 22)
        Me.btnSave.StyleController = Me.lac_ucCalc
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "übernehmen"
        '
        'Root
        '
        Me.Root.AppearanceItemCaption.Options.UseTextOptions = True
        Me.Root.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.Root.CustomizationFormText = "Projekte"
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.ExpandOnDoubleClick = True
        Me.Root.GroupBordersVisible = False
        Me.Root.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.BeforeText
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lctMain, Me.EmptySpaceItem4, Me.TLayoutControlItem7, Me.LciBtnStandard, Me.LayoutControlItem2})
        Me.Root.Name = "Root"
        Me.Root.OptionsItemText.TextAlignMode = DevExpress.XtraLayout.TextAlignModeGroup.AlignLocal
        Me.Root.OptionsItemText.TextToControlDistance = 0
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Root.ShowTabPageCloseButton = True
        Me.Root.Size = New System.Drawing.Size(668, 602)
        '
        'lctMain
        '
        Me.lctMain.Location = New System.Drawing.Point(0, 0)
        Me.lctMain.Name = "lctMain"
        Me.lctMain.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.lctMain.SelectedTabPage = Me.lcgALLG
        Me.lctMain.Size = New System.Drawing.Size(668, 576)
        Me.lctMain.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lcgALLG, Me.lcgDim2, Me.lcgDim1, Me.TLayoutControlGroup3})
        Me.lctMain.Text = "Register"
        '
        'lcgALLG
        '
        Me.lcgALLG.CustomizationFormText = "Allgemein"
        Me.lcgALLG.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciPar_QualityOfOptimization, Me.TLayoutControlItem5, Me.EmptySpaceItem5, Me.EmptySpaceItem6})
        Me.lcgALLG.Location = New System.Drawing.Point(0, 0)
        Me.lcgALLG.Name = "lcgALLG"
        Me.lcgALLG.OptionsItemText.TextAlignMode = DevExpress.XtraLayout.TextAlignModeGroup.AlignLocal
        Me.lcgALLG.OptionsItemText.TextToControlDistance = 0
        Me.lcgALLG.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.lcgALLG.Size = New System.Drawing.Size(656, 542)
        Me.lcgALLG.Text = "Allgemein"
        '
        'lciPar_QualityOfOptimization
        '
        Me.lciPar_QualityOfOptimization.Control = Me.OptimizationLevel
        Me.lciPar_QualityOfOptimization.CustomizationFormText = "Optimierungsqualität:"
        Me.lciPar_QualityOfOptimization.Location = New System.Drawing.Point(0, 0)
        Me.lciPar_QualityOfOptimization.MaxSize = New System.Drawing.Size(209, 24)
        Me.lciPar_QualityOfOptimization.MinSize = New System.Drawing.Size(209, 24)
        Me.lciPar_QualityOfOptimization.Name = "lciPar_QualityOfOptimization"
        Me.lciPar_QualityOfOptimization.Size = New System.Drawing.Size(209, 24)
        Me.lciPar_QualityOfOptimization.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciPar_QualityOfOptimization.Text = "Optimierungsqualität:"
        Me.lciPar_QualityOfOptimization.TextSize = New System.Drawing.Size(103, 13)
        '
        'TLayoutControlItem5
        '
        Me.TLayoutControlItem5.Control = Me.RandomStart
        Me.TLayoutControlItem5.CustomizationFormText = "Zufallsgenerator neu starten:"
        Me.TLayoutControlItem5.Location = New System.Drawing.Point(0, 24)
        Me.TLayoutControlItem5.Name = "TLayoutControlItem5"
        Me.TLayoutControlItem5.Size = New System.Drawing.Size(656, 23)
        Me.TLayoutControlItem5.Text = " "
        Me.TLayoutControlItem5.TextSize = New System.Drawing.Size(103, 13)
        '
        'EmptySpaceItem5
        '
        Me.EmptySpaceItem5.AllowHotTrack = False
        Me.EmptySpaceItem5.CustomizationFormText = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(0, 47)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(656, 495)
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem6
        '
        Me.EmptySpaceItem6.AllowHotTrack = False
        Me.EmptySpaceItem6.CustomizationFormText = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(209, 0)
        Me.EmptySpaceItem6.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(447, 24)
        Me.EmptySpaceItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        '
        'lcgDim2
        '
        Me.lcgDim2.CustomizationFormText = "Platten"
        Me.lcgDim2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem1, Me.TabbedControlGroup1, Me.lciPar_WastePosition, Me.LciCutMode})
        Me.lcgDim2.Location = New System.Drawing.Point(0, 0)
        Me.lcgDim2.Name = "lcgDim2"
        Me.lcgDim2.OptionsItemText.TextAlignMode = DevExpress.XtraLayout.TextAlignModeGroup.AutoSize
        Me.lcgDim2.OptionsItemText.TextToControlDistance = 0
        Me.lcgDim2.Size = New System.Drawing.Size(656, 542)
        Me.lcgDim2.Text = "Platten"
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.CustomizationFormText = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 380)
        Me.EmptySpaceItem1.MinSize = New System.Drawing.Size(1, 1)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(656, 162)
        Me.EmptySpaceItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'TabbedControlGroup1
        '
        Me.TabbedControlGroup1.Location = New System.Drawing.Point(0, 154)
        Me.TabbedControlGroup1.Name = "TabbedControlGroup1"
        Me.TabbedControlGroup1.SelectedTabPage = Me.LayoutControlGroup1
        Me.TabbedControlGroup1.Size = New System.Drawing.Size(656, 226)
        Me.TabbedControlGroup1.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup1, Me.lcgStages, Me.LayoutControlGroup2, Me.LcgRand})
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciSnipDirectionHor, Me.LciSnipDirectionVer, Me.LciSnipComingOffMode, Me.LciDirectionFirstCut})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(632, 180)
        Me.LayoutControlGroup1.Text = "Schnitte"
        '
        'LciSnipDirectionHor
        '
        Me.LciSnipDirectionHor.Control = Me.SnipDirectionHor
        Me.LciSnipDirectionHor.CustomizationFormText = "Schnittanordnung horizontal:"
        Me.LciSnipDirectionHor.Location = New System.Drawing.Point(0, 0)
        Me.LciSnipDirectionHor.MaxSize = New System.Drawing.Size(0, 45)
        Me.LciSnipDirectionHor.MinSize = New System.Drawing.Size(272, 45)
        Me.LciSnipDirectionHor.Name = "LciSnipDirectionHor"
        Me.LciSnipDirectionHor.Size = New System.Drawing.Size(632, 45)
        Me.LciSnipDirectionHor.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LciSnipDirectionHor.Text = "Schnittanordnung horizontal:"
        Me.LciSnipDirectionHor.TextSize = New System.Drawing.Size(139, 13)
        '
        'LciSnipDirectionVer
        '
        Me.LciSnipDirectionVer.Control = Me.SnipDirectionVer
        Me.LciSnipDirectionVer.CustomizationFormText = "Schnittanordnung vertikal:"
        Me.LciSnipDirectionVer.Location = New System.Drawing.Point(0, 45)
        Me.LciSnipDirectionVer.MaxSize = New System.Drawing.Size(0, 45)
        Me.LciSnipDirectionVer.MinSize = New System.Drawing.Size(272, 45)
        Me.LciSnipDirectionVer.Name = "LciSnipDirectionVer"
        Me.LciSnipDirectionVer.Size = New System.Drawing.Size(632, 45)
        Me.LciSnipDirectionVer.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LciSnipDirectionVer.Text = "Schnittanordnung vertikal:"
        Me.LciSnipDirectionVer.TextSize = New System.Drawing.Size(139, 13)
        '
        'LciSnipComingOffMode
        '
        Me.LciSnipComingOffMode.Control = Me.SnipComingOffMode
        Me.LciSnipComingOffMode.CustomizationFormText = "Schnittfolge:"
        Me.LciSnipComingOffMode.Location = New System.Drawing.Point(0, 90)
        Me.LciSnipComingOffMode.MaxSize = New System.Drawing.Size(0, 45)
        Me.LciSnipComingOffMode.MinSize = New System.Drawing.Size(272, 45)
        Me.LciSnipComingOffMode.Name = "LciSnipComingOffMode"
        Me.LciSnipComingOffMode.Size = New System.Drawing.Size(632, 45)
        Me.LciSnipComingOffMode.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LciSnipComingOffMode.Text = "Schnittfolge:"
        Me.LciSnipComingOffMode.TextSize = New System.Drawing.Size(139, 13)
        '
        'LciDirectionFirstCut
        '
        Me.LciDirectionFirstCut.Control = Me.DirectionFirstCut
        Me.LciDirectionFirstCut.CustomizationFormText = "erster Schnitt:"
        Me.LciDirectionFirstCut.Location = New System.Drawing.Point(0, 135)
        Me.LciDirectionFirstCut.MaxSize = New System.Drawing.Size(0, 45)
        Me.LciDirectionFirstCut.MinSize = New System.Drawing.Size(272, 45)
        Me.LciDirectionFirstCut.Name = "LciDirectionFirstCut"
        Me.LciDirectionFirstCut.Size = New System.Drawing.Size(632, 45)
        Me.LciDirectionFirstCut.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LciDirectionFirstCut.Text = "erster Schnitt:"
        Me.LciDirectionFirstCut.TextSize = New System.Drawing.Size(139, 13)
        '
        'lcgStages
        '
        Me.lcgStages.CustomizationFormText = "Streifen"
        Me.lcgStages.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciNumberOfStages, Me.LciOnlyPiecesOfTheSameHeightInAStrip, Me.LciSinglePieceStrips, Me.LciOnlyPiecesOfTheSameHeightInAStrip_Tolerance, Me.EmptySpaceItem9, Me.EmptySpaceItem8, Me.EmptySpaceItem11})
        Me.lcgStages.Location = New System.Drawing.Point(0, 0)
        Me.lcgStages.Name = "lcgStages"
        Me.lcgStages.OptionsItemText.TextToControlDistance = 0
        Me.lcgStages.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.lcgStages.Size = New System.Drawing.Size(632, 180)
        Me.lcgStages.Spacing = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.lcgStages.Text = "Streifen"
        '
        'LciNumberOfStages
        '
        Me.LciNumberOfStages.Control = Me.NumberOfStages
        Me.LciNumberOfStages.CustomizationFormText = "Anzahl Streifen:"
        Me.LciNumberOfStages.Location = New System.Drawing.Point(0, 0)
        Me.LciNumberOfStages.Name = "LciNumberOfStages"
        Me.LciNumberOfStages.Size = New System.Drawing.Size(147, 24)
        Me.LciNumberOfStages.Text = "Anzahl Streifen:"
        Me.LciNumberOfStages.TextSize = New System.Drawing.Size(90, 13)
        '
        'LciOnlyPiecesOfTheSameHeightInAStrip
        '
        Me.LciOnlyPiecesOfTheSameHeightInAStrip.Control = Me.OnlyPiecesOfTheSameHeightInAStrip
        Me.LciOnlyPiecesOfTheSameHeightInAStrip.CustomizationFormText = "nur Zuschnitte der gleichen Höhe je Steifen"
        Me.LciOnlyPiecesOfTheSameHeightInAStrip.Location = New System.Drawing.Point(0, 24)
        Me.LciOnlyPiecesOfTheSameHeightInAStrip.Name = "LciOnlyPiecesOfTheSameHeightInAStrip"
        Me.LciOnlyPiecesOfTheSameHeightInAStrip.Size = New System.Drawing.Size(632, 23)
        Me.LciOnlyPiecesOfTheSameHeightInAStrip.Text = " "
        Me.LciOnlyPiecesOfTheSameHeightInAStrip.TextSize = New System.Drawing.Size(90, 13)
        '
        'LciSinglePieceStrips
        '
        Me.LciSinglePieceStrips.Control = Me.SinglePieceStrips
        Me.LciSinglePieceStrips.CustomizationFormText = "nur Zuschnitte der gleichen Höhe je Steifen"
        Me.LciSinglePieceStrips.Location = New System.Drawing.Point(0, 71)
        Me.LciSinglePieceStrips.Name = "LciSinglePieceStrips"
        Me.LciSinglePieceStrips.Size = New System.Drawing.Size(632, 23)
        Me.LciSinglePieceStrips.Text = " "
        Me.LciSinglePieceStrips.TextSize = New System.Drawing.Size(90, 13)
        '
        'LciOnlyPiecesOfTheSameHeightInAStrip_Tolerance
        '
        Me.LciOnlyPiecesOfTheSameHeightInAStrip_Tolerance.Control = Me.OnlyPiecesOfTheSameHeightInAStrip_Tolerance
        Me.LciOnlyPiecesOfTheSameHeightInAStrip_Tolerance.CustomizationFormText = "Toleranz für Höhe:"
        Me.LciOnlyPiecesOfTheSameHeightInAStrip_Tolerance.Location = New System.Drawing.Point(0, 47)
        Me.LciOnlyPiecesOfTheSameHeightInAStrip_Tolerance.Name = "LciOnlyPiecesOfTheSameHeightInAStrip_Tolerance"
        Me.LciOnlyPiecesOfTheSameHeightInAStrip_Tolerance.Size = New System.Drawing.Size(147, 24)
        Me.LciOnlyPiecesOfTheSameHeightInAStrip_Tolerance.Text = "Toleranz für Höhe:"
        Me.LciOnlyPiecesOfTheSameHeightInAStrip_Tolerance.TextSize = New System.Drawing.Size(90, 13)
        '
        'EmptySpaceItem9
        '
        Me.EmptySpaceItem9.AllowHotTrack = False
        Me.EmptySpaceItem9.CustomizationFormText = "EmptySpaceItem9"
        Me.EmptySpaceItem9.Location = New System.Drawing.Point(147, 47)
        Me.EmptySpaceItem9.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem9.Name = "EmptySpaceItem9"
        Me.EmptySpaceItem9.Size = New System.Drawing.Size(485, 24)
        Me.EmptySpaceItem9.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem9.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem8
        '
        Me.EmptySpaceItem8.AllowHotTrack = False
        Me.EmptySpaceItem8.CustomizationFormText = "EmptySpaceItem8"
        Me.EmptySpaceItem8.Location = New System.Drawing.Point(147, 0)
        Me.EmptySpaceItem8.Name = "EmptySpaceItem8"
        Me.EmptySpaceItem8.Size = New System.Drawing.Size(485, 24)
        Me.EmptySpaceItem8.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem11
        '
        Me.EmptySpaceItem11.AllowHotTrack = False
        Me.EmptySpaceItem11.Location = New System.Drawing.Point(0, 94)
        Me.EmptySpaceItem11.Name = "EmptySpaceItem11"
        Me.EmptySpaceItem11.Size = New System.Drawing.Size(632, 86)
        Me.EmptySpaceItem11.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciCutsMinimalAreaToBeRest, Me.LciCutsMinimalLengthToBeRestFirstSide, Me.LciCutsMinimalLengthToBeRestSecondSide, Me.EmptySpaceItem10})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(632, 180)
        Me.LayoutControlGroup2.Text = "Reste"
        '
        'LciCutsMinimalAreaToBeRest
        '
        Me.LciCutsMinimalAreaToBeRest.Control = Me.CutsMinimalAreaToBeRest
        Me.LciCutsMinimalAreaToBeRest.CustomizationFormText = "Mindestfläche für Reste (sonst Abfall) in qmm:"
        Me.LciCutsMinimalAreaToBeRest.Location = New System.Drawing.Point(0, 0)
        Me.LciCutsMinimalAreaToBeRest.Name = "LciCutsMinimalAreaToBeRest"
        Me.LciCutsMinimalAreaToBeRest.Size = New System.Drawing.Size(632, 24)
        Me.LciCutsMinimalAreaToBeRest.Text = "Mindestfläche für Reste (sonst Abfall) in qmm:"
        Me.LciCutsMinimalAreaToBeRest.TextSize = New System.Drawing.Size(287, 13)
        '
        'LciCutsMinimalLengthToBeRestFirstSide
        '
        Me.LciCutsMinimalLengthToBeRestFirstSide.Control = Me.CutsMinimalLengthToBeRestFirstSide
        Me.LciCutsMinimalLengthToBeRestFirstSide.CustomizationFormText = "Mindeslänge für Reste (sonst Abfall) in mm:"
        Me.LciCutsMinimalLengthToBeRestFirstSide.Location = New System.Drawing.Point(0, 24)
        Me.LciCutsMinimalLengthToBeRestFirstSide.Name = "LciCutsMinimalLengthToBeRestFirstSide"
        Me.LciCutsMinimalLengthToBeRestFirstSide.OptionsToolTip.ToolTip = "Mindestlänge (sowohl Länge als auch Breite) für ein Abfallstück um als Rest erfas" &
    "st zu werden"
        Me.LciCutsMinimalLengthToBeRestFirstSide.Size = New System.Drawing.Size(632, 24)
        Me.LciCutsMinimalLengthToBeRestFirstSide.Text = "Mindeslänge für Reste für beide Seiten (sonst Abfall) in mm:"
        Me.LciCutsMinimalLengthToBeRestFirstSide.TextSize = New System.Drawing.Size(287, 13)
        '
        'LciCutsMinimalLengthToBeRestSecondSide
        '
        Me.LciCutsMinimalLengthToBeRestSecondSide.Control = Me.CutsMinimalLengthToBeRestSecondSide
        Me.LciCutsMinimalLengthToBeRestSecondSide.Location = New System.Drawing.Point(0, 48)
        Me.LciCutsMinimalLengthToBeRestSecondSide.Name = "LciCutsMinimalLengthToBeRestSecondSide"
        Me.LciCutsMinimalLengthToBeRestSecondSide.OptionsToolTip.ToolTip = "wie 'CutsMinimalLengthToBeRestFirstSide', aber nur für zweite Seite"
        Me.LciCutsMinimalLengthToBeRestSecondSide.Size = New System.Drawing.Size(632, 24)
        Me.LciCutsMinimalLengthToBeRestSecondSide.Text = "Mindeslänge für Reste für midestens eine Seiten in mm:"
        Me.LciCutsMinimalLengthToBeRestSecondSide.TextSize = New System.Drawing.Size(287, 13)
        '
        'EmptySpaceItem10
        '
        Me.EmptySpaceItem10.AllowHotTrack = False
        Me.EmptySpaceItem10.Location = New System.Drawing.Point(0, 72)
        Me.EmptySpaceItem10.Name = "EmptySpaceItem10"
        Me.EmptySpaceItem10.Size = New System.Drawing.Size(632, 108)
        Me.EmptySpaceItem10.TextSize = New System.Drawing.Size(0, 0)
        '
        'LcgRand
        '
        Me.LcgRand.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.TLayoutControlItem1, Me.LciMinimalItemLengthOnBorderHeight, Me.LciMinimalItemLengthOnBorderWidth})
        Me.LcgRand.Location = New System.Drawing.Point(0, 0)
        Me.LcgRand.Name = "LcgRand"
        Me.LcgRand.Size = New System.Drawing.Size(632, 180)
        Me.LcgRand.Text = "Rand"
        '
        'TLayoutControlItem1
        '
        Me.TLayoutControlItem1.Control = Me.MindesSeitenMasseZuschnitteAmRand
        Me.TLayoutControlItem1.CustomizationFormText = "Mindestmaße der Zuschnitte am Rand:"
        Me.TLayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.TLayoutControlItem1.Name = "TLayoutControlItem1"
        Me.TLayoutControlItem1.OptionsToolTip.ToolTip = "Teile werden nicht am Rand gepackt, wenn Länge oder Breite kleiner als dieser Wer" &
    "t ist"
        Me.TLayoutControlItem1.Size = New System.Drawing.Size(632, 24)
        Me.TLayoutControlItem1.Text = "Mindestmaße für Länge und Breite der Zuschnitte am Rand:"
        Me.TLayoutControlItem1.TextSize = New System.Drawing.Size(285, 13)
        '
        'LciMinimalItemLengthOnBorderHeight
        '
        Me.LciMinimalItemLengthOnBorderHeight.Control = Me.MinimalItemLengthOnBorderHeight
        Me.LciMinimalItemLengthOnBorderHeight.Location = New System.Drawing.Point(0, 24)
        Me.LciMinimalItemLengthOnBorderHeight.Name = "LciMinimalItemLengthOnBorderHeight"
        Me.LciMinimalItemLengthOnBorderHeight.OptionsToolTip.ToolTip = "Zuschnitte, bei denen eine Seite kleiner ist, werden nicht am horizontalen Rand " &
    "des Rohlinges gepackt"
        Me.LciMinimalItemLengthOnBorderHeight.Size = New System.Drawing.Size(632, 24)
        Me.LciMinimalItemLengthOnBorderHeight.Text = "Mindestlänge für Teile am oberen Rand:"
        Me.LciMinimalItemLengthOnBorderHeight.TextSize = New System.Drawing.Size(285, 13)
        '
        'LciMinimalItemLengthOnBorderWidth
        '
        Me.LciMinimalItemLengthOnBorderWidth.Control = Me.MinimalItemLengthOnBorderWidth
        Me.LciMinimalItemLengthOnBorderWidth.Location = New System.Drawing.Point(0, 48)
        Me.LciMinimalItemLengthOnBorderWidth.Name = "LciMinimalItemLengthOnBorderWidth"
        Me.LciMinimalItemLengthOnBorderWidth.OptionsToolTip.ToolTip = "Zuschnitte, bei denen eine Seite kleiner ist, werden nicht am vertikalen Rand de" &
    "s Rohlinges gepackt"
        Me.LciMinimalItemLengthOnBorderWidth.Size = New System.Drawing.Size(632, 132)
        Me.LciMinimalItemLengthOnBorderWidth.Text = "Mindestlänge für Teile am horizontalen Rand:"
        Me.LciMinimalItemLengthOnBorderWidth.TextSize = New System.Drawing.Size(285, 13)
        '
        'lciPar_WastePosition
        '
        Me.lciPar_WastePosition.Control = Me.WastePosition
        Me.lciPar_WastePosition.CustomizationFormText = "Abfallposition:"
        Me.lciPar_WastePosition.Location = New System.Drawing.Point(0, 99)
        Me.lciPar_WastePosition.MaxSize = New System.Drawing.Size(0, 55)
        Me.lciPar_WastePosition.MinSize = New System.Drawing.Size(339, 55)
        Me.lciPar_WastePosition.Name = "lciPar_WastePosition"
        Me.lciPar_WastePosition.Size = New System.Drawing.Size(656, 55)
        Me.lciPar_WastePosition.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciPar_WastePosition.Text = "Abfallposition:"
        Me.lciPar_WastePosition.TextSize = New System.Drawing.Size(68, 13)
        '
        'LciCutMode
        '
        Me.LciCutMode.Control = Me.CutMode
        Me.LciCutMode.CustomizationFormText = "Schnittmodus:"
        Me.LciCutMode.Location = New System.Drawing.Point(0, 0)
        Me.LciCutMode.MaxSize = New System.Drawing.Size(0, 99)
        Me.LciCutMode.MinSize = New System.Drawing.Size(339, 99)
        Me.LciCutMode.Name = "LciCutMode"
        Me.LciCutMode.Size = New System.Drawing.Size(656, 99)
        Me.LciCutMode.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LciCutMode.Text = "Schnittmodus:"
        Me.LciCutMode.TextSize = New System.Drawing.Size(68, 13)
        '
        'lcgDim1
        '
        Me.lcgDim1.CustomizationFormText = "Stangen"
        Me.lcgDim1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem2, Me.LayoutControlItem1})
        Me.lcgDim1.Location = New System.Drawing.Point(0, 0)
        Me.lcgDim1.Name = "lcgDim1"
        Me.lcgDim1.OptionsItemText.TextAlignMode = DevExpress.XtraLayout.TextAlignModeGroup.AutoSize
        Me.lcgDim1.OptionsItemText.TextToControlDistance = 0
        Me.lcgDim1.Size = New System.Drawing.Size(656, 542)
        Me.lcgDim1.Text = "Stangen"
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.CustomizationFormText = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 228)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(656, 314)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.UcSettingsCalcDim11
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(656, 228)
        Me.LayoutControlItem1.Text = "Stangen:"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'TLayoutControlGroup3
        '
        Me.TLayoutControlGroup3.CustomizationFormText = "Object"
        Me.TLayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.TLayoutControlItem6})
        Me.TLayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.TLayoutControlGroup3.Name = "TLayoutControlGroup3"
        Me.TLayoutControlGroup3.Size = New System.Drawing.Size(656, 542)
        Me.TLayoutControlGroup3.Text = "Object"
        '
        'TLayoutControlItem6
        '
        Me.TLayoutControlItem6.Control = Me.PropertyGrid1
        Me.TLayoutControlItem6.CustomizationFormText = "Objekt:"
        Me.TLayoutControlItem6.Location = New System.Drawing.Point(0, 0)
        Me.TLayoutControlItem6.Name = "TLayoutControlItem6"
        Me.TLayoutControlItem6.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.TLayoutControlItem6.Size = New System.Drawing.Size(656, 542)
        Me.TLayoutControlItem6.Text = "Objekt:"
        Me.TLayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.TLayoutControlItem6.TextVisible = False
        '
        'EmptySpaceItem4
        '
        Me.EmptySpaceItem4.AllowHotTrack = False
        Me.EmptySpaceItem4.CustomizationFormText = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(194, 576)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(380, 26)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'TLayoutControlItem7
        '
        Me.TLayoutControlItem7.Control = Me.btnSave
        Me.TLayoutControlItem7.CustomizationFormText = "übernehmen"
        Me.TLayoutControlItem7.Location = New System.Drawing.Point(574, 576)
        Me.TLayoutControlItem7.MaxSize = New System.Drawing.Size(94, 26)
        Me.TLayoutControlItem7.MinSize = New System.Drawing.Size(94, 24)
        Me.TLayoutControlItem7.Name = "TLayoutControlItem7"
        Me.TLayoutControlItem7.Size = New System.Drawing.Size(94, 26)
        Me.TLayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.TLayoutControlItem7.Text = " "
        Me.TLayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.TLayoutControlItem7.TextVisible = False
        '
        'LciBtnStandard
        '
        Me.LciBtnStandard.Control = Me.BtnUndo
        Me.LciBtnStandard.Location = New System.Drawing.Point(0, 576)
        Me.LciBtnStandard.Name = "LciBtnStandard"
        Me.LciBtnStandard.Size = New System.Drawing.Size(95, 26)
        Me.LciBtnStandard.TextSize = New System.Drawing.Size(0, 0)
        Me.LciBtnStandard.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.BtnDefault
        Me.LayoutControlItem2.Location = New System.Drawing.Point(95, 576)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(99, 26)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'TLayoutControlGroup2
        '
        Me.TLayoutControlGroup2.CustomizationFormText = "TLayoutControlGroup2"
        Me.TLayoutControlGroup2.Location = New System.Drawing.Point(0, 66)
        Me.TLayoutControlGroup2.Name = "TLayoutControlGroup2"
        Me.TLayoutControlGroup2.OptionsItemText.TextToControlDistance = 0
        Me.TLayoutControlGroup2.Size = New System.Drawing.Size(375, 495)
        '
        'ucSettingsCalc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lac_ucCalc)
        Me.Name = "ucSettingsCalc"
        Me.Size = New System.Drawing.Size(668, 602)
        CType(Me.lac_ucCalc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lac_ucCalc.ResumeLayout(False)
        CType(Me.MinimalItemLengthOnBorderWidth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinimalItemLengthOnBorderHeight.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CutsMinimalLengthToBeRestSecondSide.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MindesSeitenMasseZuschnitteAmRand.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OnlyPiecesOfTheSameHeightInAStrip_Tolerance.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SinglePieceStrips.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OnlyPiecesOfTheSameHeightInAStrip.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberOfStages.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SnipComingOffMode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DirectionFirstCut.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CutMode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SnipDirectionVer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SnipDirectionHor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CutsMinimalLengthToBeRestFirstSide.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RandomStart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WastePosition.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CutsMinimalAreaToBeRest.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OptimizationLevel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lctMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgALLG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPar_QualityOfOptimization, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgDim2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabbedControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciSnipDirectionHor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciSnipDirectionVer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciSnipComingOffMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciDirectionFirstCut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgStages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciNumberOfStages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciOnlyPiecesOfTheSameHeightInAStrip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciSinglePieceStrips, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciOnlyPiecesOfTheSameHeightInAStrip_Tolerance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciCutsMinimalAreaToBeRest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciCutsMinimalLengthToBeRestFirstSide, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciCutsMinimalLengthToBeRestSecondSide, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LcgRand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciMinimalItemLengthOnBorderHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciMinimalItemLengthOnBorderWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPar_WastePosition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciCutMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgDim1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciBtnStandard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lac_ucCalc As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents btnSave As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents TLayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RandomStart As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents WastePosition As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents OptimizationLevel As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lciPar_WastePosition As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TLayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CutsMinimalLengthToBeRestFirstSide As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents CutsMinimalAreaToBeRest As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lctMain As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents lcgDim1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lcgALLG As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciPar_QualityOfOptimization As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SnipDirectionVer As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents SnipDirectionHor As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents EmptySpaceItem5 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents CutMode As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents SnipComingOffMode As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents DirectionFirstCut As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents OnlyPiecesOfTheSameHeightInAStrip_Tolerance As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents SinglePieceStrips As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents OnlyPiecesOfTheSameHeightInAStrip As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents NumberOfStages As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents EmptySpaceItem6 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents TLayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lcgDim2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LciCutsMinimalAreaToBeRest As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents lcgStages As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LciNumberOfStages As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciOnlyPiecesOfTheSameHeightInAStrip As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciSinglePieceStrips As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciOnlyPiecesOfTheSameHeightInAStrip_Tolerance As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciCutsMinimalLengthToBeRestFirstSide As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem9 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem8 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents MindesSeitenMasseZuschnitteAmRand As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents TLayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PropertyGrid1 As PropertyGrid
    Friend WithEvents TLayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents TLayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CutsMinimalLengthToBeRestSecondSide As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LciCutsMinimalLengthToBeRestSecondSide As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents UcSettingsCalcDim11 As ucSettingsCalcDim1
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents TabbedControlGroup1 As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LciSnipDirectionHor As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciSnipDirectionVer As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciCutMode As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciSnipComingOffMode As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciDirectionFirstCut As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem11 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents BtnUndo As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LciBtnStandard As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MinimalItemLengthOnBorderWidth As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents MinimalItemLengthOnBorderHeight As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LciMinimalItemLengthOnBorderHeight As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciMinimalItemLengthOnBorderWidth As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem10 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LcgRand As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BtnDefault As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
