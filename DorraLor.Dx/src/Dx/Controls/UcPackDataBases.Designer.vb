Namespace Dx.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcPackDataBases
	Inherits Base.ucBaseDx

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcPackDataBases))
        Me.LacMain = New DorraLor.Dx.Controls.tLayoutControl()
        Me.BtnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnPack = New DevExpress.XtraEditors.SimpleButton()
        Me.NavDatabases = New DorraLor.Dx.Controls.NavBar.TNavBar()
        Me.GrdDatabases = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.GvDatabases = New DorraLor.Dx.Controls.Grid.TView()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LciGrid = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciNav = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LcgDetails = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.LcgButtons = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LciBtnCancel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciBtnPack = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.LacMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacMain.SuspendLayout()
        CType(Me.NavDatabases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdDatabases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GvDatabases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciNav, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LcgDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LcgButtons, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciBtnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciBtnPack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayProv
        '
        Me.LayProv.SetAutoLayout(Me.LacMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("TLayoutControl1", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.All, "", True, False))
        '
        'LacMain
        '
        Me.LacMain.Controls.Add(Me.BtnCancel)
        Me.LacMain.Controls.Add(Me.BtnPack)
        Me.LacMain.Controls.Add(Me.NavDatabases)
        Me.LacMain.Controls.Add(Me.GrdDatabases)
        Me.LacMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacMain.Location = New System.Drawing.Point(0, 0)
        Me.LacMain.Name = "LacMain"
        Me.LacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(333, 794, 600, 600)
        Me.LacMain.Root = Me.Root
        Me.LacMain.Size = New System.Drawing.Size(886, 467)
        Me.LacMain.TabIndex = 0
        Me.LacMain.Text = "TLayoutControl1"
        '
        'BtnCancel
        '
        Me.BtnCancel.AutoWidthInLayoutControl = True
        Me.BtnCancel.ImageOptions.SvgImage = CType(resources.GetObject("BtnCancel.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BtnCancel.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.BtnCancel.Location = New System.Drawing.Point(798, 437)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(80, 22)
        Me.BtnCancel.StyleController = Me.LacMain
        Me.BtnCancel.TabIndex = 5
        Me.BtnCancel.Text = "Abbrechen"
        '
        'BtnPack
        '
        Me.BtnPack.AutoWidthInLayoutControl = True
        Me.BtnPack.ImageOptions.Image = CType(resources.GetObject("BtnPack.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnPack.Location = New System.Drawing.Point(702, 437)
        Me.BtnPack.Name = "BtnPack"
        Me.BtnPack.Size = New System.Drawing.Size(92, 22)
        Me.BtnPack.StyleController = Me.LacMain
        Me.BtnPack.TabIndex = 4
        Me.BtnPack.Text = "Komprimieren"
        '
        'NavDatabases
        '
        Me.NavDatabases.Location = New System.Drawing.Point(0, 0)
        Me.NavDatabases.Margin = New System.Windows.Forms.Padding(0)
        Me.NavDatabases.Name = "NavDatabases"
        Me.NavDatabases.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.NavDatabases.Size = New System.Drawing.Size(886, 17)
        Me.NavDatabases.TabIndex = 3
        '
        'GrdDatabases
        '
        Me.LayProv.SetAutoLayout(Me.GrdDatabases, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdDatabases", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.All, "", True, False))
        Me.GrdDatabases.Location = New System.Drawing.Point(0, 17)
        Me.GrdDatabases.MainView = Me.GvDatabases
        Me.GrdDatabases.Name = "GrdDatabases"
        Me.GrdDatabases.Size = New System.Drawing.Size(886, 207)
        Me.GrdDatabases.TabIndex = 2
        Me.GrdDatabases.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvDatabases})
        '
        'GvDatabases
        '
        Me.GvDatabases.GridControl = Me.GrdDatabases
        Me.GvDatabases.Name = "GvDatabases"
        Me.GvDatabases.OptionsFilter.DefaultFilterEditorView = DevExpress.XtraEditors.FilterEditorViewMode.VisualAndText
        Me.GvDatabases.OptionsLayout.Columns.StoreAllOptions = True
        Me.GvDatabases.OptionsLayout.StoreDataSettings = False
        Me.GvDatabases.OptionsSelection.MultiSelect = True
        Me.GvDatabases.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.GvDatabases.OptionsView.ShowDetailButtons = False
        Me.GvDatabases.OptionsView.ShowGroupPanel = False
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciGrid, Me.LciNav, Me.LcgDetails, Me.SplitterItem1, Me.LcgButtons})
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Root.Size = New System.Drawing.Size(886, 467)
        Me.Root.TextVisible = False
        '
        'LciGrid
        '
        Me.LciGrid.Control = Me.GrdDatabases
        Me.LciGrid.Location = New System.Drawing.Point(0, 17)
        Me.LciGrid.Name = "LciGrid"
        Me.LciGrid.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LciGrid.Size = New System.Drawing.Size(886, 207)
        Me.LciGrid.TextSize = New System.Drawing.Size(0, 0)
        Me.LciGrid.TextVisible = False
        '
        'LciNav
        '
        Me.LciNav.Control = Me.NavDatabases
        Me.LciNav.Location = New System.Drawing.Point(0, 0)
        Me.LciNav.Name = "LciNav"
        Me.LciNav.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LciNav.Size = New System.Drawing.Size(886, 17)
        Me.LciNav.TextSize = New System.Drawing.Size(0, 0)
        Me.LciNav.TextVisible = False
        '
        'LcgDetails
        '
        Me.LcgDetails.GroupBordersVisible = False
        Me.LcgDetails.Location = New System.Drawing.Point(0, 230)
        Me.LcgDetails.Name = "LcgDetails"
        Me.LcgDetails.Size = New System.Drawing.Size(886, 199)
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        Me.SplitterItem1.Location = New System.Drawing.Point(0, 224)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(886, 6)
        '
        'LcgButtons
        '
        Me.LcgButtons.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem1, Me.LciBtnCancel, Me.LciBtnPack})
        Me.LcgButtons.Location = New System.Drawing.Point(0, 429)
        Me.LcgButtons.Name = "LcgButtons"
        Me.LcgButtons.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LcgButtons.Size = New System.Drawing.Size(886, 38)
        Me.LcgButtons.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(694, 26)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LciBtnCancel
        '
        Me.LciBtnCancel.Control = Me.BtnCancel
        Me.LciBtnCancel.Location = New System.Drawing.Point(790, 0)
        Me.LciBtnCancel.Name = "LciBtnCancel"
        Me.LciBtnCancel.Size = New System.Drawing.Size(84, 26)
        Me.LciBtnCancel.TextSize = New System.Drawing.Size(0, 0)
        Me.LciBtnCancel.TextVisible = False
        '
        'LciBtnPack
        '
        Me.LciBtnPack.Control = Me.BtnPack
        Me.LciBtnPack.Location = New System.Drawing.Point(694, 0)
        Me.LciBtnPack.Name = "LciBtnPack"
        Me.LciBtnPack.Size = New System.Drawing.Size(96, 26)
        Me.LciBtnPack.TextSize = New System.Drawing.Size(0, 0)
        Me.LciBtnPack.TextVisible = False
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        Me.LayProv.ZusatzAll = Nothing
        '
        'UcPackDataBases
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacMain)
        Me.Name = "UcPackDataBases"
        Me.Size = New System.Drawing.Size(886, 467)
        CType(Me.LacMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacMain.ResumeLayout(False)
        CType(Me.NavDatabases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdDatabases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GvDatabases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciNav, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LcgDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LcgButtons, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciBtnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciBtnPack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LacMain As Dx.Controls.tLayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents NavDatabases As NavBar.TNavBar
    Friend WithEvents GrdDatabases As Grid.tGrid
    Friend WithEvents GvDatabases As Grid.TView
    Friend WithEvents LciGrid As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciNav As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayProv As Components.AutoLayoutProviderDx
    Friend WithEvents LcgDetails As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents LcgButtons As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents BtnPack As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LciBtnPack As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BtnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LciBtnCancel As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
