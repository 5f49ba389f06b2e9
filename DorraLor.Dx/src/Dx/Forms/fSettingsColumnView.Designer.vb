Namespace Dx.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSettingsColumnView
    Inherits fBaseDx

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
        Me.lacMain = New DorraLor.Dx.Controls.tLayoutControl()
        Me.ShowFootePanel = New DevExpress.XtraEditors.ToggleSwitch()
        Me.RowHeight = New DevExpress.XtraEditors.SpinEdit()
        Me.ColumnAutoWidth = New DevExpress.XtraEditors.ToggleSwitch()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.grdData = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.gvData = New DorraLor.Dx.Controls.Grid.TView()
        Me.RowAutoHeight = New DevExpress.XtraEditors.ToggleSwitch()
        Me.ShowGroupPanel = New DevExpress.XtraEditors.ToggleSwitch()
        Me.ShowFindPanel = New DevExpress.XtraEditors.ToggleSwitch()
        Me.ShowAutoFilterRow = New DevExpress.XtraEditors.ToggleSwitch()
        Me.ZeilenOffset = New DevExpress.XtraEditors.SpinEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LcgViewSettings = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciShowFootePanel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciViewAutoFit = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciRowHeight = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lacMain.SuspendLayout()
        CType(Me.ShowFootePanel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeight.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnAutoWidth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowAutoHeight.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShowGroupPanel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShowFindPanel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShowAutoFilterRow.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZeilenOffset.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LcgViewSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciShowFootePanel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciViewAutoFit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciRowHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lacMain
        '
        Me.LayProv.SetAutoLayout(Me.lacMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lacMain", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Name, "", True, False))
        Me.lacMain.Controls.Add(Me.ShowFootePanel)
        Me.lacMain.Controls.Add(Me.RowHeight)
        Me.lacMain.Controls.Add(Me.ColumnAutoWidth)
        Me.lacMain.Controls.Add(Me.btnOk)
        Me.lacMain.Controls.Add(Me.grdData)
        Me.lacMain.Controls.Add(Me.RowAutoHeight)
        Me.lacMain.Controls.Add(Me.ShowGroupPanel)
        Me.lacMain.Controls.Add(Me.ShowFindPanel)
        Me.lacMain.Controls.Add(Me.ShowAutoFilterRow)
        Me.lacMain.Controls.Add(Me.ZeilenOffset)
        Me.lacMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lacMain.Location = New System.Drawing.Point(0, 0)
        Me.lacMain.Name = "lacMain"
        Me.lacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(682, 138, 815, 881)
        Me.lacMain.Root = Me.LayoutControlGroup1
        Me.lacMain.Size = New System.Drawing.Size(1008, 510)
        Me.lacMain.TabIndex = 0
        Me.lacMain.Text = "TLayoutControl1"
        '
        'ShowFootePanel
        '
        Me.ShowFootePanel.Location = New System.Drawing.Point(153, 86)
        Me.ShowFootePanel.Name = "ShowFootePanel"
        Me.ShowFootePanel.Properties.OffText = "aus"
        Me.ShowFootePanel.Properties.OnText = "an"
        Me.ShowFootePanel.Size = New System.Drawing.Size(132, 24)
        Me.ShowFootePanel.StyleController = Me.lacMain
        Me.ShowFootePanel.TabIndex = 12
        '
        'RowHeight
        '
        Me.RowHeight.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.RowHeight.Location = New System.Drawing.Point(699, 60)
        Me.RowHeight.Name = "RowHeight"
        Me.RowHeight.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.RowHeight.Size = New System.Drawing.Size(77, 20)
        Me.RowHeight.StyleController = Me.lacMain
        Me.RowHeight.TabIndex = 11
        '
        'ColumnAutoWidth
        '
        Me.ColumnAutoWidth.Location = New System.Drawing.Point(431, 58)
        Me.ColumnAutoWidth.Name = "ColumnAutoWidth"
        Me.ColumnAutoWidth.Properties.OffText = "aus"
        Me.ColumnAutoWidth.Properties.OnText = "an"
        Me.ColumnAutoWidth.Size = New System.Drawing.Size(120, 24)
        Me.ColumnAutoWidth.StyleController = Me.lacMain
        Me.ColumnAutoWidth.TabIndex = 10
        '
        'btnOk
        '
        Me.btnOk.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.btnOk.Appearance.Options.UseFont = True
        Me.btnOk.AutoWidthInLayoutControl = True
        Me.btnOk.ImageOptions.Image = My.Resources.Resources.check_16
        Me.btnOk.Location = New System.Drawing.Point(5, 482)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 23)
        Me.btnOk.StyleController = Me.lacMain
        Me.btnOk.TabIndex = 9
        Me.btnOk.Text = "übernehmen"
        '
        'grdData
        '
        Me.LayProv.SetAutoLayout(Me.grdData, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdColumns", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Name, "", True, False))
        Me.grdData.Location = New System.Drawing.Point(8, 142)
        Me.grdData.MainView = Me.gvData
        Me.grdData.Name = "grdData"
        Me.grdData.Size = New System.Drawing.Size(992, 333)
        Me.grdData.TabIndex = 4
        Me.grdData.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvData})
        '
        'gvData
        '
        Me.gvData.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.gvData.GridControl = Me.grdData
        Me.gvData.Name = "gvData"
        Me.gvData.OptionsFind.AlwaysVisible = True
        Me.gvData.OptionsLayout.Columns.StoreAllOptions = True
        Me.gvData.OptionsLayout.Columns.StoreLayout = False
        Me.gvData.OptionsLayout.StoreDataSettings = False
        Me.gvData.OptionsSelection.MultiSelect = True
        Me.gvData.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvData.OptionsView.ShowGroupPanel = False
        '
        'RowAutoHeight
        '
        Me.RowAutoHeight.Location = New System.Drawing.Point(431, 86)
        Me.RowAutoHeight.Name = "RowAutoHeight"
        Me.RowAutoHeight.Properties.OffText = "aus"
        Me.RowAutoHeight.Properties.OnText = "an"
        Me.RowAutoHeight.Size = New System.Drawing.Size(120, 24)
        Me.RowAutoHeight.StyleController = Me.lacMain
        Me.RowAutoHeight.TabIndex = 7
        '
        'ShowGroupPanel
        '
        Me.ShowGroupPanel.Location = New System.Drawing.Point(153, 58)
        Me.ShowGroupPanel.Name = "ShowGroupPanel"
        Me.ShowGroupPanel.Properties.OffText = "aus"
        Me.ShowGroupPanel.Properties.OnText = "an"
        Me.ShowGroupPanel.Size = New System.Drawing.Size(132, 24)
        Me.ShowGroupPanel.StyleController = Me.lacMain
        Me.ShowGroupPanel.TabIndex = 8
        '
        'ShowFindPanel
        '
        Me.ShowFindPanel.Location = New System.Drawing.Point(153, 30)
        Me.ShowFindPanel.Name = "ShowFindPanel"
        Me.ShowFindPanel.Properties.OffText = "aus"
        Me.ShowFindPanel.Properties.OnText = "an"
        Me.ShowFindPanel.Size = New System.Drawing.Size(132, 24)
        Me.ShowFindPanel.StyleController = Me.lacMain
        Me.ShowFindPanel.TabIndex = 7
        '
        'ShowAutoFilterRow
        '
        Me.ShowAutoFilterRow.Location = New System.Drawing.Point(431, 30)
        Me.ShowAutoFilterRow.Name = "ShowAutoFilterRow"
        Me.ShowAutoFilterRow.Properties.OffText = "aus"
        Me.ShowAutoFilterRow.Properties.OnText = "an"
        Me.ShowAutoFilterRow.Size = New System.Drawing.Size(120, 24)
        Me.ShowAutoFilterRow.StyleController = Me.lacMain
        Me.ShowAutoFilterRow.TabIndex = 6
        '
        'ZeilenOffset
        '
        Me.ZeilenOffset.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ZeilenOffset.Location = New System.Drawing.Point(699, 32)
        Me.ZeilenOffset.Name = "ZeilenOffset"
        Me.ZeilenOffset.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.ZeilenOffset.Size = New System.Drawing.Size(77, 20)
        Me.ZeilenOffset.StyleController = Me.lacMain
        Me.ZeilenOffset.TabIndex = 5
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LcgViewSettings, Me.LayoutControlGroup3, Me.LayoutControlItem1})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1008, 510)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LcgViewSettings
        '
        Me.LcgViewSettings.ExpandButtonVisible = True
        Me.LcgViewSettings.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem1, Me.LayoutControlGroup2, Me.LayoutControlGroup4, Me.LayoutControlGroup5})
        Me.LcgViewSettings.Location = New System.Drawing.Point(0, 0)
        Me.LcgViewSettings.Name = "LcgViewSettings"
        Me.LcgViewSettings.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LcgViewSettings.Size = New System.Drawing.Size(1002, 115)
        Me.LcgViewSettings.Text = "View-Einstellungen"
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(771, 0)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(219, 84)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem5, Me.LayoutControlItem6, Me.LciShowFootePanel})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(278, 84)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.ShowFindPanel
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(278, 28)
        Me.LayoutControlItem5.Text = "zeige Such-Panel:"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(138, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.ShowGroupPanel
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 28)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(278, 28)
        Me.LayoutControlItem6.Text = "zeige Gruppen-Panel:"
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(138, 13)
        '
        'LciShowFootePanel
        '
        Me.LciShowFootePanel.Control = Me.ShowFootePanel
        Me.LciShowFootePanel.Location = New System.Drawing.Point(0, 56)
        Me.LciShowFootePanel.Name = "LciShowFootePanel"
        Me.LciShowFootePanel.Size = New System.Drawing.Size(278, 28)
        Me.LciShowFootePanel.Text = "zeige Footer Panel"
        Me.LciShowFootePanel.TextSize = New System.Drawing.Size(138, 13)
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.GroupBordersVisible = False
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem7, Me.LayoutControlItem4, Me.LciViewAutoFit})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(278, 0)
        Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(266, 84)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.RowAutoHeight
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 56)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(266, 28)
        Me.LayoutControlItem7.Text = "Zeilen-Auto-Höhe:"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(138, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.ShowAutoFilterRow
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(266, 28)
        Me.LayoutControlItem4.Text = "zeige Autofilterzeile:"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(138, 13)
        '
        'LciViewAutoFit
        '
        Me.LciViewAutoFit.Control = Me.ColumnAutoWidth
        Me.LciViewAutoFit.Location = New System.Drawing.Point(0, 28)
        Me.LciViewAutoFit.Name = "LciViewAutoFit"
        Me.LciViewAutoFit.Size = New System.Drawing.Size(266, 28)
        Me.LciViewAutoFit.Text = "View - Spalten anpassen"
        Me.LciViewAutoFit.TextSize = New System.Drawing.Size(138, 13)
        '
        'LayoutControlGroup5
        '
        Me.LayoutControlGroup5.GroupBordersVisible = False
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3, Me.LciRowHeight, Me.EmptySpaceItem2})
        Me.LayoutControlGroup5.Location = New System.Drawing.Point(544, 0)
        Me.LayoutControlGroup5.Name = "LayoutControlGroup5"
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(227, 84)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.ZeilenOffset
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(227, 28)
        Me.LayoutControlItem3.Spacing = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        Me.LayoutControlItem3.Text = "Offset Standard-Zeilenhöhe:"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(138, 13)
        '
        'LciRowHeight
        '
        Me.LciRowHeight.Control = Me.RowHeight
        Me.LciRowHeight.Location = New System.Drawing.Point(0, 28)
        Me.LciRowHeight.Name = "LciRowHeight"
        Me.LciRowHeight.Size = New System.Drawing.Size(227, 28)
        Me.LciRowHeight.Spacing = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        Me.LciRowHeight.TextSize = New System.Drawing.Size(138, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 56)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(227, 28)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 115)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(1002, 362)
        Me.LayoutControlGroup3.Text = "Spalten-Einstellungen"
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.grdData
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(996, 337)
        Me.LayoutControlItem2.Text = "View"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.btnOk
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 477)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(1002, 27)
        Me.LayoutControlItem1.Text = "übernehmen"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        Me.LayProv.ZusatzAll = Nothing
        '
        'fSettingsColumnView
        '
        Me.LayProv.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("fSettingsColumnView", True))
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 510)
        Me.Controls.Add(Me.lacMain)
        Me.IconOptions.Icon = My.Resources.Resources.IcoTools_16
        Me.Name = "fSettingsColumnView"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Einstellungen der View"
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lacMain.ResumeLayout(False)
        CType(Me.ShowFootePanel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeight.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnAutoWidth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowAutoHeight.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShowGroupPanel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShowFindPanel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShowAutoFilterRow.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZeilenOffset.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LcgViewSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciShowFootePanel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciViewAutoFit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciRowHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lacMain As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents grdData As DorraLor.Dx.Controls.Grid.tGrid
    Friend WithEvents gvData As DorraLor.Dx.Controls.Grid.TView
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LcgViewSettings As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ZeilenOffset As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RowAutoHeight As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents ShowGroupPanel As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents ShowFindPanel As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents ShowAutoFilterRow As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ColumnAutoWidth As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents LciViewAutoFit As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RowHeight As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LciRowHeight As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents ShowFootePanel As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents LciShowFootePanel As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup5 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
End Class
End Namespace
