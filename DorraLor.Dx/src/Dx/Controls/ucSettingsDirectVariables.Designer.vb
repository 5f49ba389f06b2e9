Namespace Dx.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucSettingsDirectVariables
    Inherits DorraLor.Dx.Controls.Base.ucBaseDx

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
        Me.TGrid1 = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.TView1 = New DorraLor.Dx.Controls.Grid.TView()
        Me.SearchControl1 = New DevExpress.XtraEditors.SearchControl()
        Me.ListBoxControl1 = New DevExpress.XtraEditors.ListBoxControl()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciGrid = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AutoLay = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        Me.MemoInfo = New DevExpress.XtraEditors.MemoEdit()
        Me.LciInfo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplitterItem2 = New DevExpress.XtraLayout.SplitterItem()
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lacMain.SuspendLayout()
        CType(Me.TGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchControl1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ListBoxControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoLay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemoInfo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lacMain
        '
        Me.AutoLay.SetAutoLayout(Me.lacMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("Layout Liste mit Grid", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.OberesLayout, "", True, False))
        Me.lacMain.Controls.Add(Me.MemoInfo)
        Me.lacMain.Controls.Add(Me.TGrid1)
        Me.lacMain.Controls.Add(Me.SearchControl1)
        Me.lacMain.Controls.Add(Me.ListBoxControl1)
        Me.lacMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lacMain.Location = New System.Drawing.Point(0, 0)
        Me.lacMain.Name = "lacMain"
        Me.lacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(310, 518, 600, 600)
        Me.lacMain.Root = Me.LayoutControlGroup1
        Me.lacMain.Size = New System.Drawing.Size(730, 360)
        Me.lacMain.TabIndex = 0
        Me.lacMain.Text = "TLayoutControl1"
        '
        'TGrid1
        '
        Me.AutoLay.SetAutoLayout(Me.TGrid1, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("TGrid1", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.OberesLayout, "", True, False))
        Me.TGrid1.Location = New System.Drawing.Point(226, 0)
        Me.TGrid1.MainView = Me.TView1
        Me.TGrid1.Name = "TGrid1"
        Me.TGrid1.Size = New System.Drawing.Size(504, 279)
        Me.TGrid1.TabIndex = 14
        Me.TGrid1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.TView1})
        '
        'TView1
        '
        Me.TView1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.TView1.GridControl = Me.TGrid1
        Me.TView1.Name = "TView1"
        Me.TView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.True
        Me.TView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.True
        Me.TView1.OptionsFilter.DefaultFilterEditorView = DevExpress.XtraEditors.FilterEditorViewMode.VisualAndText
        Me.TView1.OptionsLayout.Columns.StoreAllOptions = True
        Me.TView1.OptionsLayout.StoreDataSettings = False
        Me.TView1.OptionsSelection.MultiSelect = True
        Me.TView1.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[False]
        Me.TView1.OptionsView.ShowAutoFilterRow = True
        Me.TView1.OptionsView.ShowDetailButtons = False
        Me.TView1.OptionsView.ShowGroupPanel = False
        Me.TView1.OptionsView.ShowViewCaption = True
        '
        'SearchControl1
        '
        Me.SearchControl1.Client = Me.ListBoxControl1
        Me.SearchControl1.Location = New System.Drawing.Point(2, 2)
        Me.SearchControl1.Name = "SearchControl1"
        Me.SearchControl1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Repository.ClearButton(), New DevExpress.XtraEditors.Repository.SearchButton()})
        Me.SearchControl1.Properties.Client = Me.ListBoxControl1
        Me.SearchControl1.Size = New System.Drawing.Size(216, 20)
        Me.SearchControl1.StyleController = Me.lacMain
        Me.SearchControl1.TabIndex = 0
        '
        'ListBoxControl1
        '
        Me.ListBoxControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.ListBoxControl1.Appearance.Options.UseFont = True
        Me.ListBoxControl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListBoxControl1.ItemAutoHeight = True
        Me.ListBoxControl1.Location = New System.Drawing.Point(0, 24)
        Me.ListBoxControl1.Name = "ListBoxControl1"
        Me.ListBoxControl1.Size = New System.Drawing.Size(220, 336)
        Me.ListBoxControl1.StyleController = Me.lacMain
        Me.ListBoxControl1.TabIndex = 12
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.SplitterItem1, Me.LayoutControlItem4, Me.LciGrid, Me.LciInfo, Me.SplitterItem2})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(730, 360)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.ListBoxControl1
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem2.Size = New System.Drawing.Size(220, 336)
        Me.LayoutControlItem2.Text = "Liste"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        Me.SplitterItem1.FixedStyle = DevExpress.XtraLayout.SplitterItemFixedStyles.LeftTop
        Me.SplitterItem1.Location = New System.Drawing.Point(220, 0)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(6, 360)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.SearchControl1
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(220, 24)
        Me.LayoutControlItem4.Text = "Suchen:"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LciGrid
        '
        Me.LciGrid.Control = Me.TGrid1
        Me.LciGrid.Location = New System.Drawing.Point(226, 0)
        Me.LciGrid.Name = "LciGrid"
        Me.LciGrid.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LciGrid.Size = New System.Drawing.Size(504, 279)
        Me.LciGrid.Text = "Grid"
        Me.LciGrid.TextSize = New System.Drawing.Size(0, 0)
        Me.LciGrid.TextVisible = False
        '
        'AutoLay
        '
        Me.AutoLay.ContainerControl = Me
        Me.AutoLay.Tag = Nothing
        Me.AutoLay.TagKennung = ""
        '
        'MemoInfo
        '
        Me.MemoInfo.Location = New System.Drawing.Point(226, 285)
        Me.MemoInfo.Name = "MemoInfo"
        Me.MemoInfo.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.MemoInfo.Properties.ReadOnly = True
        Me.MemoInfo.Size = New System.Drawing.Size(504, 75)
        Me.MemoInfo.StyleController = Me.lacMain
        Me.MemoInfo.TabIndex = 15
        '
        'LciInfo
        '
        Me.LciInfo.Control = Me.MemoInfo
        Me.LciInfo.Location = New System.Drawing.Point(226, 285)
        Me.LciInfo.Name = "LciInfo"
        Me.LciInfo.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LciInfo.Size = New System.Drawing.Size(504, 75)
        Me.LciInfo.TextSize = New System.Drawing.Size(0, 0)
        Me.LciInfo.TextVisible = False
        '
        'SplitterItem2
        '
        Me.SplitterItem2.AllowHotTrack = True
        Me.SplitterItem2.FixedStyle = DevExpress.XtraLayout.SplitterItemFixedStyles.RightBottom
        Me.SplitterItem2.Inverted = True
        Me.SplitterItem2.IsCollapsible = DevExpress.Utils.DefaultBoolean.[False]
        Me.SplitterItem2.Location = New System.Drawing.Point(226, 279)
        Me.SplitterItem2.Name = "SplitterItem2"
        Me.SplitterItem2.Size = New System.Drawing.Size(504, 6)
        '
        'ucSettingsDirectVariables
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lacMain)
        Me.Name = "ucSettingsDirectVariables"
        Me.Size = New System.Drawing.Size(730, 360)
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lacMain.ResumeLayout(False)
        CType(Me.TGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchControl1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ListBoxControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoLay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemoInfo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lacMain As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents AutoLay As DorraLor.Dx.Components.AutoLayoutProviderDx
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Public WithEvents ListBoxControl1 As DevExpress.XtraEditors.ListBoxControl
    Public WithEvents SearchControl1 As DevExpress.XtraEditors.SearchControl
    Public WithEvents TGrid1 As DorraLor.Dx.Controls.Grid.tGrid
    Public WithEvents TView1 As DorraLor.Dx.Controls.Grid.TView
    Friend WithEvents LciGrid As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MemoInfo As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LciInfo As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SplitterItem2 As DevExpress.XtraLayout.SplitterItem

End Class
End Namespace
