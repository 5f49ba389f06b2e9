Namespace Dx.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class fSettingsColumnTreeList
    Inherits DorraLor.Dx.Forms.fBaseDx

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lacMain = New DorraLor.Dx.Controls.tLayoutControl()
        Me.RowHeight = New DevExpress.XtraEditors.SpinEdit()
        Me.ColumnAutoWidth = New DevExpress.XtraEditors.ToggleSwitch()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.grdData = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.gvData = New DorraLor.Dx.Controls.Grid.TView()
        Me.ShowFindPanel = New DevExpress.XtraEditors.ToggleSwitch()
        Me.ShowAutoFilterRow = New DevExpress.XtraEditors.ToggleSwitch()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LcgViewSettings = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciViewAutoFit = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LciRowHeight = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lacMain.SuspendLayout()
        CType(Me.RowHeight.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnAutoWidth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShowFindPanel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShowAutoFilterRow.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LcgViewSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciViewAutoFit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciRowHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lacMain
        '
        Me.lacMain.Controls.Add(Me.RowHeight)
        Me.lacMain.Controls.Add(Me.ColumnAutoWidth)
        Me.lacMain.Controls.Add(Me.btnOk)
        Me.lacMain.Controls.Add(Me.grdData)
        Me.lacMain.Controls.Add(Me.ShowFindPanel)
        Me.lacMain.Controls.Add(Me.ShowAutoFilterRow)
        Me.lacMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lacMain.Location = New System.Drawing.Point(0, 0)
        Me.lacMain.Name = "lacMain"
        Me.lacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(566, 450, 815, 881)
        Me.lacMain.Root = Me.LayoutControlGroup1
        Me.lacMain.Size = New System.Drawing.Size(953, 510)
        Me.lacMain.TabIndex = 0
        Me.lacMain.Text = "TLayoutControl1"
        '
        'RowHeight
        '
        Me.RowHeight.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.RowHeight.Location = New System.Drawing.Point(456, 60)
        Me.RowHeight.Name = "RowHeight"
        Me.RowHeight.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RowHeight.Size = New System.Drawing.Size(194, 20)
        Me.RowHeight.StyleController = Me.lacMain
        Me.RowHeight.TabIndex = 11
        '
        'ColumnAutoWidth
        '
        Me.ColumnAutoWidth.Location = New System.Drawing.Point(454, 30)
        Me.ColumnAutoWidth.Name = "ColumnAutoWidth"
        Me.ColumnAutoWidth.Properties.OffText = "aus"
        Me.ColumnAutoWidth.Properties.OnText = "an"
        Me.ColumnAutoWidth.Size = New System.Drawing.Size(198, 24)
        Me.ColumnAutoWidth.StyleController = Me.lacMain
        Me.ColumnAutoWidth.TabIndex = 10
        '
        'btnOk
        '
        Me.btnOk.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.btnOk.Appearance.Options.UseFont = True
        Me.btnOk.AutoWidthInLayoutControl = True
        Me.btnOk.ImageOptions.Image = My.Resources.Resources.check_16
        Me.btnOk.Location = New System.Drawing.Point(848, 482)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 23)
        Me.btnOk.StyleController = Me.lacMain
        Me.btnOk.TabIndex = 9
        Me.btnOk.Text = "übernehmen"
        '
        'grdData
        '
        Me.grdData.Location = New System.Drawing.Point(8, 152)
        Me.grdData.MainView = Me.gvData
        Me.grdData.Name = "grdData"
        Me.grdData.Size = New System.Drawing.Size(937, 323)
        Me.grdData.TabIndex = 4
        Me.grdData.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvData})
        '
        'gvData
        '
        Me.gvData.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.gvData.GridControl = Me.grdData
        Me.gvData.Name = "gvData"
        Me.gvData.OptionsLayout.Columns.StoreAllOptions = True
        Me.gvData.OptionsLayout.Columns.StoreLayout = False
        Me.gvData.OptionsLayout.StoreDataSettings = False
        Me.gvData.OptionsSelection.MultiSelect = True
        Me.gvData.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvData.OptionsView.ShowGroupPanel = False
        '
        'ShowFindPanel
        '
        Me.ShowFindPanel.Location = New System.Drawing.Point(132, 58)
        Me.ShowFindPanel.Name = "ShowFindPanel"
        Me.ShowFindPanel.Properties.OffText = "aus"
        Me.ShowFindPanel.Properties.OnText = "an"
        Me.ShowFindPanel.Size = New System.Drawing.Size(197, 24)
        Me.ShowFindPanel.StyleController = Me.lacMain
        Me.ShowFindPanel.TabIndex = 7
        '
        'ShowAutoFilterRow
        '
        Me.ShowAutoFilterRow.Location = New System.Drawing.Point(132, 30)
        Me.ShowAutoFilterRow.Name = "ShowAutoFilterRow"
        Me.ShowAutoFilterRow.Properties.OffText = "aus"
        Me.ShowAutoFilterRow.Properties.OnText = "an"
        Me.ShowAutoFilterRow.Size = New System.Drawing.Size(197, 24)
        Me.ShowAutoFilterRow.StyleController = Me.lacMain
        Me.ShowAutoFilterRow.TabIndex = 6
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LcgViewSettings, Me.LayoutControlGroup3, Me.LayoutControlItem1, Me.EmptySpaceItem2})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(953, 510)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LcgViewSettings
        '
        Me.LcgViewSettings.ExpandButtonVisible = True
        Me.LcgViewSettings.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem4, Me.LciViewAutoFit, Me.EmptySpaceItem3, Me.EmptySpaceItem1, Me.LayoutControlItem5, Me.LciRowHeight})
        Me.LcgViewSettings.Location = New System.Drawing.Point(0, 0)
        Me.LcgViewSettings.Name = "LcgViewSettings"
        Me.LcgViewSettings.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LcgViewSettings.Size = New System.Drawing.Size(947, 125)
        Me.LcgViewSettings.Text = "View-Einstellungen"
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.ShowAutoFilterRow
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(322, 28)
        Me.LayoutControlItem4.Text = "zeige Autofilterzeile:"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(117, 13)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.ShowFindPanel
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 28)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(322, 28)
        Me.LayoutControlItem5.Text = "zeige Such-Panel:"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(117, 13)
        '
        'LciViewAutoFit
        '
        Me.LciViewAutoFit.Control = Me.ColumnAutoWidth
        Me.LciViewAutoFit.Location = New System.Drawing.Point(322, 0)
        Me.LciViewAutoFit.Name = "LciViewAutoFit"
        Me.LciViewAutoFit.Size = New System.Drawing.Size(323, 28)
        Me.LciViewAutoFit.Text = "View - Spalten anpassen"
        Me.LciViewAutoFit.TextSize = New System.Drawing.Size(117, 13)
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 56)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(935, 38)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(645, 0)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(290, 56)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LciRowHeight
        '
        Me.LciRowHeight.Control = Me.RowHeight
        Me.LciRowHeight.Location = New System.Drawing.Point(322, 28)
        Me.LciRowHeight.Name = "LciRowHeight"
        Me.LciRowHeight.Size = New System.Drawing.Size(323, 28)
        Me.LciRowHeight.Spacing = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        Me.LciRowHeight.TextSize = New System.Drawing.Size(117, 13)
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 125)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(947, 352)
        Me.LayoutControlGroup3.Text = "Spalten-Einstellungen"
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.grdData
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(941, 327)
        Me.LayoutControlItem2.Text = "View"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.btnOk
        Me.LayoutControlItem1.Location = New System.Drawing.Point(843, 477)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(104, 27)
        Me.LayoutControlItem1.Text = "übernehmen"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 477)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(843, 27)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'fSettingsColumnTreeList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(953, 510)
        Me.Controls.Add(Me.lacMain)
        Me.IconOptions.Icon = My.Resources.Resources.IcoTools_16
        Me.Name = "fSettingsColumnTreeList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Einstellungen der TreeList"
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lacMain.ResumeLayout(False)
        CType(Me.RowHeight.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnAutoWidth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShowFindPanel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShowAutoFilterRow.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LcgViewSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciViewAutoFit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciRowHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents ShowFindPanel As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents ShowAutoFilterRow As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ColumnAutoWidth As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents LciViewAutoFit As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RowHeight As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LciRowHeight As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem

End Class
End Namespace
