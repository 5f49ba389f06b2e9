Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Dx
Imports DorraLor.Extensions
Imports DorraLor.Dx.Controls.DatenObjekte
Imports DevExpress.XtraLayout.Customization

Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcOptiListSnips
    Inherits DorviNix.Controls.Base.UcBaseProject

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Components = New System.ComponentModel.Container()
        LacResultDetailSnips = New DevExpress.XtraLayout.LayoutControl()
        NavResultDetailSnips = New DorraLor.Dx.Controls.NavBar.TNavBar()
        GrdResultDetailSnips = New DorraLor.Dx.Controls.Grid.tGrid()
        BindingSource1 = New BindingSource(Components)
        GvResultDetailSnips = New DorraLor.Dx.Controls.Grid.TView()
        lcgRoot = New DevExpress.XtraLayout.LayoutControlGroup()
        LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(LacResultDetailSnips, ComponentModel.ISupportInitialize).BeginInit()
        LacResultDetailSnips.SuspendLayout()
        CType(NavResultDetailSnips, ComponentModel.ISupportInitialize).BeginInit()
        CType(GrdResultDetailSnips, ComponentModel.ISupportInitialize).BeginInit()
        CType(BindingSource1, ComponentModel.ISupportInitialize).BeginInit()
        CType(GvResultDetailSnips, ComponentModel.ISupportInitialize).BeginInit()
        CType(lcgRoot, ComponentModel.ISupportInitialize).BeginInit()
        CType(LayoutControlItem1, ComponentModel.ISupportInitialize).BeginInit()
        CType(LayoutControlItem2, ComponentModel.ISupportInitialize).BeginInit()
        CType(LayProv, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' LacResultDetailSnips
        ' 
        LayProv.SetAutoLayout(LacResultDetailSnips, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("LacResultDetailSnips", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.SetupKey, "", True, False))
        LacResultDetailSnips.Controls.Add(NavResultDetailSnips)
        LacResultDetailSnips.Controls.Add(GrdResultDetailSnips)
        LacResultDetailSnips.Dock = DockStyle.Fill
        LacResultDetailSnips.Location = New Point(0, 0)
        LacResultDetailSnips.Name = "LacResultDetailSnips"
        LacResultDetailSnips.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New Rectangle(207, 452, 450, 400)
        LacResultDetailSnips.Root = lcgRoot
        LacResultDetailSnips.Size = New Size(1002, 550)
        LacResultDetailSnips.TabIndex = 2
        LacResultDetailSnips.Text = "LayoutControl1"
        ' 
        ' NavResultDetailSnips
        ' 
        NavResultDetailSnips.Location = New Point(0, 0)
        NavResultDetailSnips.Margin = New Padding(0)
        NavResultDetailSnips.Name = "NavResultDetailSnips"
        NavResultDetailSnips.Padding = New Padding(20, 0, 0, 0)
        NavResultDetailSnips.Size = New Size(1002, 17)
        NavResultDetailSnips.TabIndex = 22
        ' 
        ' GrdResultDetailSnips
        ' 
        LayProv.SetAutoLayout(GrdResultDetailSnips, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdResultDetailSnips", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.ParentKey, "", True, False))
        GrdResultDetailSnips.DataSource = BindingSource1
        GrdResultDetailSnips.Location = New Point(0, 17)
        GrdResultDetailSnips.MainView = GvResultDetailSnips
        GrdResultDetailSnips.Name = "GrdResultDetailSnips"
        GrdResultDetailSnips.Size = New Size(1002, 533)
        GrdResultDetailSnips.TabIndex = 0
        GrdResultDetailSnips.UseEmbeddedNavigator = True
        GrdResultDetailSnips.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {GvResultDetailSnips})
        ' 
        ' GvResultDetailSnips
        ' 
        GvResultDetailSnips.GridControl = GrdResultDetailSnips
        GvResultDetailSnips.Name = "GvResultDetailSnips"
        GvResultDetailSnips.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.True
        GvResultDetailSnips.OptionsView.ShowGroupPanel = False
        ' 
        ' lcgRoot
        ' 
        lcgRoot.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True
        lcgRoot.GroupBordersVisible = False
        lcgRoot.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {LayoutControlItem1, LayoutControlItem2})
        lcgRoot.Name = "Root"
        lcgRoot.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        lcgRoot.Size = New Size(1002, 550)
        lcgRoot.TextVisible = False
        ' 
        ' LayoutControlItem1
        ' 
        LayoutControlItem1.Control = GrdResultDetailSnips
        LayoutControlItem1.Location = New Point(0, 17)
        LayoutControlItem1.Name = "LayoutControlItem1"
        LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        LayoutControlItem1.Size = New Size(1002, 533)
        LayoutControlItem1.Text = "Grid"
        LayoutControlItem1.TextSize = New Size(0, 0)
        LayoutControlItem1.TextVisible = False
        ' 
        ' LayoutControlItem2
        ' 
        LayoutControlItem2.Control = NavResultDetailSnips
        LayoutControlItem2.Location = New Point(0, 0)
        LayoutControlItem2.Name = "LayoutControlItem2"
        LayoutControlItem2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        LayoutControlItem2.Size = New Size(1002, 17)
        LayoutControlItem2.Text = "Nav"
        LayoutControlItem2.TextSize = New Size(0, 0)
        LayoutControlItem2.TextVisible = False
        ' 
        ' LayProv
        ' 
        LayProv.ContainerControl = Me
        LayProv.Tag = Nothing
        LayProv.TagKennung = ""
        ' 
        ' UcOptiListSnips
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(LacResultDetailSnips)
        Name = "UcOptiListSnips"
        Size = New Size(1002, 550)
        CType(LacResultDetailSnips, ComponentModel.ISupportInitialize).EndInit()
        LacResultDetailSnips.ResumeLayout(False)
        CType(NavResultDetailSnips, ComponentModel.ISupportInitialize).EndInit()
        CType(GrdResultDetailSnips, ComponentModel.ISupportInitialize).EndInit()
        CType(BindingSource1, ComponentModel.ISupportInitialize).EndInit()
        CType(GvResultDetailSnips, ComponentModel.ISupportInitialize).EndInit()
        CType(lcgRoot, ComponentModel.ISupportInitialize).EndInit()
        CType(LayoutControlItem1, ComponentModel.ISupportInitialize).EndInit()
        CType(LayoutControlItem2, ComponentModel.ISupportInitialize).EndInit()
        CType(LayProv, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents LacResultDetailSnips As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents lcgRoot As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BindingSource1 As BindingSource
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Public WithEvents GrdResultDetailSnips As DorraLor.Dx.Controls.Grid.tGrid
    Public WithEvents GvResultDetailSnips As DorraLor.Dx.Controls.Grid.TView
    Public WithEvents NavResultDetailSnips As DorraLor.Dx.Controls.NavBar.TNavBar
    Public WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
End Class
End Namespace
