Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucImportResult
    Inherits DorviNix.Controls.Base.UcBase
    'Form overrides dispose to clean up the component list.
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
        Dim ButtonImageOptions1 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Me.lacMain = New DorraLor.Dx.Controls.tLayoutControl()
        Me.CloseFormAfterImport = New DevExpress.XtraEditors.CheckEdit()
        Me.AssignDefaultValuesBeforeImport = New DevExpress.XtraEditors.CheckEdit()
        Me.SetUseToTrue = New DevExpress.XtraEditors.CheckEdit()
        Me.ClearBeforeImport = New DevExpress.XtraEditors.CheckEdit()
        Me.BtnImport = New DevExpress.XtraEditors.SimpleButton()
        Me.NavImportResult = New DorraLor.Dx.Controls.NavBar.TNavBar()
        Me.GrdImportResult = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.GvImportResult = New DorraLor.Dx.Controls.Grid.TView()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciImport = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LcgOptions = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LciCloseFormAfterImport = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LcgOptionsProject = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx(Me.components)
        Me.CreateMaterialInProject = New DevExpress.XtraEditors.CheckEdit()
        Me.LciCreateMaterialInProject = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lacMain.SuspendLayout()
        CType(Me.CloseFormAfterImport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AssignDefaultValuesBeforeImport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SetUseToTrue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClearBeforeImport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavImportResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdImportResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GvImportResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LcgOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciCloseFormAfterImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LcgOptionsProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CreateMaterialInProject.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciCreateMaterialInProject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lacMain
        '
        Me.LayProv.SetAutoLayout(Me.lacMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lacMain"))
        Me.lacMain.Controls.Add(Me.CreateMaterialInProject)
        Me.lacMain.Controls.Add(Me.CloseFormAfterImport)
        Me.lacMain.Controls.Add(Me.AssignDefaultValuesBeforeImport)
        Me.lacMain.Controls.Add(Me.SetUseToTrue)
        Me.lacMain.Controls.Add(Me.ClearBeforeImport)
        Me.lacMain.Controls.Add(Me.BtnImport)
        Me.lacMain.Controls.Add(Me.NavImportResult)
        Me.lacMain.Controls.Add(Me.GrdImportResult)
        Me.lacMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lacMain.Location = New System.Drawing.Point(0, 0)
        Me.lacMain.Name = "lacMain"
        Me.lacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(324, 387, 653, 472)
        Me.lacMain.Root = Me.LayoutControlGroup1
        Me.lacMain.Size = New System.Drawing.Size(643, 449)
        Me.lacMain.TabIndex = 2
        Me.lacMain.Text = "LayoutControl1"
        '
        'CloseFormAfterImport
        '
        Me.CloseFormAfterImport.AutoSizeInLayoutControl = True
        Me.CloseFormAfterImport.Location = New System.Drawing.Point(14, 372)
        Me.CloseFormAfterImport.Name = "CloseFormAfterImport"
        Me.CloseFormAfterImport.Properties.Caption = "Form nach Import schließen"
        Me.CloseFormAfterImport.Size = New System.Drawing.Size(154, 19)
        Me.CloseFormAfterImport.StyleController = Me.lacMain
        Me.CloseFormAfterImport.TabIndex = 49
        Me.CloseFormAfterImport.ToolTip = "wenn ja - werden vor dem Import für Rohlinge und Zuschnitte vorhandene Standarwert" &
    "e gesetzt"
        '
        'AssignDefaultValuesBeforeImport
        '
        Me.AssignDefaultValuesBeforeImport.AutoSizeInLayoutControl = True
        Me.AssignDefaultValuesBeforeImport.Location = New System.Drawing.Point(26, 291)
        Me.AssignDefaultValuesBeforeImport.Name = "AssignDefaultValuesBeforeImport"
        Me.AssignDefaultValuesBeforeImport.Properties.Caption = "Standardwerte setzen (falls vorhanden)"
        Me.AssignDefaultValuesBeforeImport.Size = New System.Drawing.Size(214, 19)
        Me.AssignDefaultValuesBeforeImport.StyleController = Me.lacMain
        Me.AssignDefaultValuesBeforeImport.TabIndex = 48
        Me.AssignDefaultValuesBeforeImport.ToolTip = "wenn ja - werden vor dem Import für Rohlinge und Zuschnitte vorhandene Standarwert" &
    "e gesetzt"
        '
        'SetUseToTrue
        '
        Me.SetUseToTrue.AutoSizeInLayoutControl = True
        Me.SetUseToTrue.Location = New System.Drawing.Point(26, 337)
        Me.SetUseToTrue.Name = "SetUseToTrue"
        Me.SetUseToTrue.Properties.Caption = "setze alle importierten Daten auf 'nutzen' (nur wenn 'nutzen'- Spalte nicht impor" &
    "tiert wird)"
        Me.SetUseToTrue.Size = New System.Drawing.Size(450, 19)
        Me.SetUseToTrue.StyleController = Me.lacMain
        Me.SetUseToTrue.TabIndex = 47
        '
        'ClearBeforeImport
        '
        Me.ClearBeforeImport.AutoSizeInLayoutControl = True
        Me.ClearBeforeImport.Location = New System.Drawing.Point(26, 268)
        Me.ClearBeforeImport.Name = "ClearBeforeImport"
        Me.ClearBeforeImport.Properties.Caption = "alle vorhandenen Daten des zu importierenden Typs vor dem Import löschen"
        Me.ClearBeforeImport.Size = New System.Drawing.Size(388, 19)
        Me.ClearBeforeImport.StyleController = Me.lacMain
        Me.ClearBeforeImport.TabIndex = 46
        '
        'BtnImport
        '
        Me.BtnImport.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.BtnImport.Appearance.Options.UseFont = True
        Me.BtnImport.ImageOptions.Image = My.Resources.Resources.data_into_32
        Me.BtnImport.Location = New System.Drawing.Point(2, 407)
        Me.BtnImport.Name = "BtnImport"
        Me.BtnImport.Size = New System.Drawing.Size(639, 40)
        Me.BtnImport.StyleController = Me.lacMain
        Me.BtnImport.TabIndex = 45
        Me.BtnImport.Text = "ausgewählte Zeilen importieren"
        '
        'NavImportResult
        '
        Me.NavImportResult.Location = New System.Drawing.Point(0, 0)
        Me.NavImportResult.Margin = New System.Windows.Forms.Padding(0)
        Me.NavImportResult.Name = "NavImportResult"
        Me.NavImportResult.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.NavImportResult.Size = New System.Drawing.Size(643, 17)
        Me.NavImportResult.TabIndex = 12
        '
        'GrdImportResult
        '
        Me.LayProv.SetAutoLayout(Me.GrdImportResult, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdImportResult"))
        Me.GrdImportResult.DataSource = Me.BindingSource1
        Me.GrdImportResult.Location = New System.Drawing.Point(0, 17)
        Me.GrdImportResult.MainView = Me.GvImportResult
        Me.GrdImportResult.Name = "GrdImportResult"
        Me.GrdImportResult.Size = New System.Drawing.Size(643, 181)
        Me.GrdImportResult.TabIndex = 0
        Me.GrdImportResult.UseEmbeddedNavigator = True
        Me.GrdImportResult.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvImportResult})
        '
        'GvImportResult
        '
        Me.GvImportResult.GridControl = Me.GrdImportResult
        Me.GvImportResult.Name = "GvImportResult"
        Me.GvImportResult.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GvImportResult.OptionsView.ShowGroupPanel = False
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem4, Me.lciImport, Me.LcgOptions})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(643, 449)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.GrdImportResult
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 17)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(643, 181)
        Me.LayoutControlItem1.Text = "Grid"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.NavImportResult
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem4.Size = New System.Drawing.Size(643, 17)
        Me.LayoutControlItem4.Text = "NavBar"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'lciImport
        '
        Me.lciImport.Control = Me.BtnImport
        Me.lciImport.Location = New System.Drawing.Point(0, 405)
        Me.lciImport.Name = "lciImport"
        Me.lciImport.Size = New System.Drawing.Size(643, 44)
        Me.lciImport.Text = "Import-Button"
        Me.lciImport.TextSize = New System.Drawing.Size(0, 0)
        Me.lciImport.TextVisible = False
        '
        'LcgOptions
        '
        Me.LcgOptions.ExpandButtonVisible = True
        Me.LcgOptions.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciCloseFormAfterImport, Me.LcgOptionsProject})
        Me.LcgOptions.Location = New System.Drawing.Point(0, 198)
        Me.LcgOptions.Name = "LcgOptions"
        Me.LcgOptions.Size = New System.Drawing.Size(643, 207)
        Me.LcgOptions.Text = "Optionen"
        '
        'LciCloseFormAfterImport
        '
        Me.LciCloseFormAfterImport.Control = Me.CloseFormAfterImport
        Me.LciCloseFormAfterImport.CustomizationFormText = "CloseFormAfterImport"
        Me.LciCloseFormAfterImport.Location = New System.Drawing.Point(0, 141)
        Me.LciCloseFormAfterImport.Name = "LciCloseFormAfterImport"
        Me.LciCloseFormAfterImport.Size = New System.Drawing.Size(619, 23)
        Me.LciCloseFormAfterImport.TextSize = New System.Drawing.Size(0, 0)
        Me.LciCloseFormAfterImport.TextVisible = False
        '
        'LcgOptionsProject
        '
        Me.LcgOptionsProject.AppearanceGroup.Options.UseTextOptions = True
        Me.LcgOptionsProject.AppearanceGroup.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        ButtonImageOptions1.SvgImage = My.Resources.Resources.save
        ButtonImageOptions1.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.LcgOptionsProject.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Standard", True, ButtonImageOptions1, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "aktuelle Einstellungen als Standard speichern", -1, True, Nothing, True, False, True, "SaveStd")})
        Me.LcgOptionsProject.ExpandButtonVisible = True
        Me.LcgOptionsProject.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem5, Me.LciCreateMaterialInProject})
        Me.LcgOptionsProject.Location = New System.Drawing.Point(0, 0)
        Me.LcgOptionsProject.Name = "LcgOptionsProject"
        Me.LcgOptionsProject.Size = New System.Drawing.Size(619, 141)
        Me.LcgOptionsProject.Text = "Import-Optionen für aktuelles Projekt"
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.ClearBeforeImport
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(595, 23)
        Me.LayoutControlItem2.Text = "ClearBeforeImport"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.SetUseToTrue
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 69)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(595, 23)
        Me.LayoutControlItem3.Text = "SetUseToTrue"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.AssignDefaultValuesBeforeImport
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 23)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(595, 23)
        Me.LayoutControlItem5.Text = "AssignDefaultValuesBeforeImport"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        Me.LayProv.ZusatzAll = Nothing
        '
        'CreateMaterialInProject
        '
        Me.CreateMaterialInProject.AutoSizeInLayoutControl = True
        Me.CreateMaterialInProject.Location = New System.Drawing.Point(26, 314)
        Me.CreateMaterialInProject.Name = "CreateMaterialInProject"
        Me.CreateMaterialInProject.Properties.Caption = "Materialien erstellen im Projekt (falls importiert)"
        Me.CreateMaterialInProject.Size = New System.Drawing.Size(247, 19)
        Me.CreateMaterialInProject.StyleController = Me.lacMain
        Me.CreateMaterialInProject.TabIndex = 50
        '
        'LciCreateMaterialInProject
        '
        Me.LciCreateMaterialInProject.Control = Me.CreateMaterialInProject
        Me.LciCreateMaterialInProject.Location = New System.Drawing.Point(0, 46)
        Me.LciCreateMaterialInProject.Name = "LciCreateMaterialInProject"
        Me.LciCreateMaterialInProject.Size = New System.Drawing.Size(595, 23)
        Me.LciCreateMaterialInProject.TextSize = New System.Drawing.Size(0, 0)
        Me.LciCreateMaterialInProject.TextVisible = False
        '
        'ucImportResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lacMain)
        Me.Name = "ucImportResult"
        Me.Size = New System.Drawing.Size(643, 449)
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lacMain.ResumeLayout(False)
        CType(Me.CloseFormAfterImport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AssignDefaultValuesBeforeImport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SetUseToTrue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClearBeforeImport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavImportResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdImportResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GvImportResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LcgOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciCloseFormAfterImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LcgOptionsProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CreateMaterialInProject.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciCreateMaterialInProject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lacMain As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents GrdImportResult As DorraLor.Dx.Controls.Grid.tGrid
    Friend WithEvents GvImportResult As DorraLor.Dx.Controls.Grid.TView
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents NavImportResult As DorraLor.Dx.Controls.NavBar.TNavBar
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
    Friend WithEvents BtnImport As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lciImport As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ClearBeforeImport As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LcgOptionsProject As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents SetUseToTrue As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents AssignDefaultValuesBeforeImport As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CloseFormAfterImport As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LciCloseFormAfterImport As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LcgOptions As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents CreateMaterialInProject As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LciCreateMaterialInProject As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
