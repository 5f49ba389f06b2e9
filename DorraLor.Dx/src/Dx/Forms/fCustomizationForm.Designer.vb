Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Utils

Namespace Dx.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fCustomizationForm
    Inherits DevExpress.XtraLayout.Customization.UserCustomizationForm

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
        Me.HiddenItemsList1 = New DevExpress.XtraLayout.Customization.Controls.HiddenItemsList()
        Me.LayoutTreeView1 = New DevExpress.XtraLayout.Customization.Controls.LayoutTreeView()
        Me.lac_Main = New DorraLor.Dx.Controls.tLayoutControl()
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid()
        Me.TLayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.TTabbedControlGroup1 = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.TLayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.TLayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplitterItem2 = New DevExpress.XtraLayout.SplitterItem()
        Me.TLayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TLayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.TLayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CustomizationPropertyGrid1 = New DevExpress.XtraLayout.Customization.Controls.CustomizationPropertyGrid()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.btnUndo = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRedo = New DevExpress.XtraBars.BarButtonItem()
        Me.btnReset = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.HiddenItemsList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lac_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lac_Main.SuspendLayout()
        CType(Me.TLayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TTabbedControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HiddenItemsList1
        '
        Me.HiddenItemsList1.Location = New System.Drawing.Point(3, 25)
        Me.HiddenItemsList1.Name = "HiddenItemsList1"
        Me.HiddenItemsList1.Size = New System.Drawing.Size(976, 502)
        '
        'LayoutTreeView1
        '
        Me.LayoutTreeView1.Location = New System.Drawing.Point(3, 25)
        Me.LayoutTreeView1.Name = "LayoutTreeView1"
        Me.LayoutTreeView1.Role = DevExpress.XtraLayout.Customization.Controls.TreeViewRoles.None
        Me.LayoutTreeView1.ShowHiddenItemsInTreeView = True
        Me.LayoutTreeView1.Size = New System.Drawing.Size(302, 502)
        '
        'lac_Main
        '
        Me.lac_Main.Controls.Add(Me.HiddenItemsList1)
        Me.lac_Main.Controls.Add(Me.PropertyGrid1)
        Me.lac_Main.Controls.Add(Me.LayoutTreeView1)
        Me.lac_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lac_Main.Location = New System.Drawing.Point(0, 25)
        Me.lac_Main.Name = "lac_Main"
        Me.lac_Main.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(526, 319, 699, 444))
        Me.lac_Main.OptionsView.AllowHotTrack = True
        Me.lac_Main.Root = Me.TLayoutControlGroup1
        Me.lac_Main.Size = New System.Drawing.Size(982, 530)
        Me.lac_Main.TabIndex = 4
        Me.lac_Main.Text = "TLayoutControl1"
        '
        'PropertyGrid1
        '
        Me.PropertyGrid1.CategoryForeColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.PropertyGrid1.LineColor = System.Drawing.SystemColors.ControlDark
        Me.PropertyGrid1.Location = New System.Drawing.Point(311, 25)
        Me.PropertyGrid1.Name = "PropertyGrid1"
        Me.PropertyGrid1.Size = New System.Drawing.Size(668, 502)
        Me.PropertyGrid1.TabIndex = 6
        '
        'TLayoutControlGroup1
        '
        Me.TLayoutControlGroup1.CustomizationFormText = "Root"
        Me.TLayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.TLayoutControlGroup1.GroupBordersVisible = False
        Me.TLayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.TTabbedControlGroup1})
        Me.TLayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.TLayoutControlGroup1.Name = "Root"
        Me.TLayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.TLayoutControlGroup1.Size = New System.Drawing.Size(982, 530)
        Me.TLayoutControlGroup1.TextVisible = False
        '
        'TTabbedControlGroup1
        '
        Me.TTabbedControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.TTabbedControlGroup1.Name = "TTabbedControlGroup1"
        Me.TTabbedControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.TTabbedControlGroup1.SelectedTabPage = Me.TLayoutControlGroup3
        Me.TTabbedControlGroup1.SelectedTabPageIndex = 1
        Me.TTabbedControlGroup1.Size = New System.Drawing.Size(982, 530)
        Me.TTabbedControlGroup1.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.TLayoutControlGroup2, Me.TLayoutControlGroup3})
        '
        'TLayoutControlGroup3
        '
        Me.TLayoutControlGroup3.CustomizationFormText = "Sichtbare Elemente"
        Me.TLayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.TLayoutControlItem1, Me.SplitterItem2, Me.TLayoutControlItem4})
        Me.TLayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.TLayoutControlGroup3.Name = "TLayoutControlGroup3"
        Me.TLayoutControlGroup3.Size = New System.Drawing.Size(976, 502)
        Me.TLayoutControlGroup3.Text = "Sichtbare Elemente"
        '
        'TLayoutControlItem1
        '
        Me.TLayoutControlItem1.Control = Me.LayoutTreeView1
        Me.TLayoutControlItem1.CustomizationFormText = "Treeview"
        Me.TLayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.TLayoutControlItem1.Name = "TLayoutControlItem1"
        Me.TLayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.TLayoutControlItem1.Size = New System.Drawing.Size(302, 502)
        Me.TLayoutControlItem1.Text = "Treeview"
        Me.TLayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.TLayoutControlItem1.TextVisible = False
        '
        'SplitterItem2
        '
        Me.SplitterItem2.AllowHotTrack = True
        Me.SplitterItem2.CustomizationFormText = "SplitterItem2"
        Me.SplitterItem2.Location = New System.Drawing.Point(302, 0)
        Me.SplitterItem2.Name = "SplitterItem2"
        Me.SplitterItem2.Size = New System.Drawing.Size(6, 502)
        '
        'TLayoutControlItem4
        '
        Me.TLayoutControlItem4.Control = Me.PropertyGrid1
        Me.TLayoutControlItem4.CustomizationFormText = "Propertygrid"
        Me.TLayoutControlItem4.Location = New System.Drawing.Point(308, 0)
        Me.TLayoutControlItem4.Name = "TLayoutControlItem4"
        Me.TLayoutControlItem4.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.TLayoutControlItem4.Size = New System.Drawing.Size(668, 502)
        Me.TLayoutControlItem4.Text = "Propertygrid"
        Me.TLayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.TLayoutControlItem4.TextVisible = False
        '
        'TLayoutControlGroup2
        '
        Me.TLayoutControlGroup2.CustomizationFormText = "Versteckte Elemente"
        Me.TLayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.TLayoutControlItem2})
        Me.TLayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.TLayoutControlGroup2.Name = "TLayoutControlGroup2"
        Me.TLayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.TLayoutControlGroup2.Size = New System.Drawing.Size(976, 502)
        Me.TLayoutControlGroup2.Text = "Versteckte Elemente"
        '
        'TLayoutControlItem2
        '
        Me.TLayoutControlItem2.Control = Me.HiddenItemsList1
        Me.TLayoutControlItem2.CustomizationFormText = "HiddenItems"
        Me.TLayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.TLayoutControlItem2.Name = "TLayoutControlItem2"
        Me.TLayoutControlItem2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.TLayoutControlItem2.Size = New System.Drawing.Size(976, 502)
        Me.TLayoutControlItem2.Text = "HiddenItems"
        Me.TLayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.TLayoutControlItem2.TextVisible = False
        '
        'CustomizationPropertyGrid1
        '
        Me.CustomizationPropertyGrid1.Location = New System.Drawing.Point(146, 49)
        Me.CustomizationPropertyGrid1.Name = "CustomizationPropertyGrid1"
        Me.CustomizationPropertyGrid1.Size = New System.Drawing.Size(125, 45)
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnUndo, Me.btnRedo, Me.btnReset})
        Me.BarManager1.MaxItemId = 4
        '
        'Bar1
        '
        Me.Bar1.BarItemVertIndent = 0
        Me.Bar1.BarName = "Befehle"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnUndo), New DevExpress.XtraBars.LinkPersistInfo(Me.btnRedo), New DevExpress.XtraBars.LinkPersistInfo(Me.btnReset)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Befehle"
        '
        'btnUndo
        '
        Me.btnUndo.Caption = "Undo"
        Me.btnUndo.Id = 1
        Me.btnUndo.ImageOptions.Image = My.Resources.Resources.Undo_16
        Me.btnUndo.Name = "btnUndo"
        '
        'btnRedo
        '
        Me.btnRedo.Caption = "Redo"
        Me.btnRedo.Id = 2
        Me.btnRedo.ImageOptions.Image = My.Resources.Resources.redo_16
        Me.btnRedo.Name = "btnRedo"
        '
        'btnReset
        '
        Me.btnReset.Caption = "Reset"
        Me.btnReset.Hint = "alle Änderungen rückgängig"
        Me.btnReset.Id = 3
        Me.btnReset.ImageOptions.Image = My.Resources.Resources.refresh_16
        Me.btnReset.Name = "btnReset"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(982, 25)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 555)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(982, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 25)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 530)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(982, 25)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 530)
        '
        'fCustomizationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(982, 555)
        Me.Controls.Add(Me.lac_Main)
        Me.Controls.Add(Me.CustomizationPropertyGrid1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.MinimumSize = New System.Drawing.Size(206, 107)
        Me.Name = "fCustomizationForm"
        Me.Text = "Anpassen"
        CType(Me.HiddenItemsList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lac_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lac_Main.ResumeLayout(False)
        CType(Me.TLayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TTabbedControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents HiddenItemsList1 As DevExpress.XtraLayout.Customization.Controls.HiddenItemsList
    Private WithEvents LayoutTreeView1 As DevExpress.XtraLayout.Customization.Controls.LayoutTreeView
    Friend WithEvents TLayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents TLayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TTabbedControlGroup1 As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents TLayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents SplitterItem2 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents TLayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents TLayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Public WithEvents Bar1 As DevExpress.XtraBars.Bar
    Public WithEvents btnUndo As DevExpress.XtraBars.BarButtonItem
    Public WithEvents btnRedo As DevExpress.XtraBars.BarButtonItem
    Public WithEvents btnReset As DevExpress.XtraBars.BarButtonItem
    Private WithEvents CustomizationPropertyGrid1 As DevExpress.XtraLayout.Customization.Controls.CustomizationPropertyGrid
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
    Friend WithEvents TLayoutControlItem4 As LayoutControlItem
    Friend WithEvents lac_Main As Controls.tLayoutControl
End Class
End Namespace
