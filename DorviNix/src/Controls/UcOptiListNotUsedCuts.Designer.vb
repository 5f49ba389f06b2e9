Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UcOptiListNotUsedCuts
    Inherits DorviNix.Controls.Base.UcBaseProject

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LacResultDetailNotUsedCuts = New DevExpress.XtraLayout.LayoutControl()
        Me.NavResultDetailNotUsedCuts = New DorraLor.Dx.Controls.NavBar.TNavBar()
        Me.GrdResultDetailNotUsedCuts = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.GvResultDetailNotUsedCuts = New DorraLor.Dx.Controls.Grid.TView()
        Me.lcgRoot = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.LacResultDetailNotUsedCuts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacResultDetailNotUsedCuts.SuspendLayout()
        CType(Me.NavResultDetailNotUsedCuts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdResultDetailNotUsedCuts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GvResultDetailNotUsedCuts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgRoot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LacResultDetailNotUsedCuts
        '
        Me.LayProv.SetAutoLayout(Me.LacResultDetailNotUsedCuts, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("LacResultDetailNotUsedCuts", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Label, "", True, False))
        Me.LacResultDetailNotUsedCuts.Controls.Add(Me.NavResultDetailNotUsedCuts)
        Me.LacResultDetailNotUsedCuts.Controls.Add(Me.GrdResultDetailNotUsedCuts)
        Me.LacResultDetailNotUsedCuts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacResultDetailNotUsedCuts.Location = New System.Drawing.Point(0, 0)
        Me.LacResultDetailNotUsedCuts.Name = "LacResultDetailNotUsedCuts"
        Me.LacResultDetailNotUsedCuts.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(207, 452, 450, 400)
        Me.LacResultDetailNotUsedCuts.Root = Me.lcgRoot
        Me.LacResultDetailNotUsedCuts.Size = New System.Drawing.Size(1002, 550)
        Me.LacResultDetailNotUsedCuts.TabIndex = 2
        Me.LacResultDetailNotUsedCuts.Text = "LayoutControl1"
        '
        'NavResultDetailNotUsedCuts
        '
        Me.NavResultDetailNotUsedCuts.Location = New System.Drawing.Point(0, 0)
        Me.NavResultDetailNotUsedCuts.Margin = New System.Windows.Forms.Padding(0)
        Me.NavResultDetailNotUsedCuts.Name = "NavResultDetailNotUsedCuts"
        Me.NavResultDetailNotUsedCuts.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.NavResultDetailNotUsedCuts.Size = New System.Drawing.Size(1002, 17)
        Me.NavResultDetailNotUsedCuts.TabIndex = 22
        '
        'GrdResultDetailNotUsedCuts
        '
        Me.LayProv.SetAutoLayout(Me.GrdResultDetailNotUsedCuts, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdResultDetailNotUsedCuts", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Grid, "", True, False))
        Me.GrdResultDetailNotUsedCuts.DataSource = Me.BindingSource1
        Me.GrdResultDetailNotUsedCuts.Location = New System.Drawing.Point(0, 17)
        Me.GrdResultDetailNotUsedCuts.MainView = Me.GvResultDetailNotUsedCuts
        Me.GrdResultDetailNotUsedCuts.Name = "GrdResultDetailNotUsedCuts"
        Me.GrdResultDetailNotUsedCuts.Size = New System.Drawing.Size(1002, 533)
        Me.GrdResultDetailNotUsedCuts.TabIndex = 0
        Me.GrdResultDetailNotUsedCuts.UseEmbeddedNavigator = True
        Me.GrdResultDetailNotUsedCuts.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvResultDetailNotUsedCuts})
        '
        'GvResultDetailNotUsedCuts
        '
        Me.GvResultDetailNotUsedCuts.GridControl = Me.GrdResultDetailNotUsedCuts
        Me.GvResultDetailNotUsedCuts.Name = "GvResultDetailNotUsedCuts"
        Me.GvResultDetailNotUsedCuts.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GvResultDetailNotUsedCuts.OptionsView.ShowGroupPanel = False
        '
        'lcgRoot
        '
        Me.lcgRoot.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.lcgRoot.GroupBordersVisible = False
        Me.lcgRoot.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2})
        Me.lcgRoot.Name = "Root"
        Me.lcgRoot.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lcgRoot.Size = New System.Drawing.Size(1002, 550)
        Me.lcgRoot.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.GrdResultDetailNotUsedCuts
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 17)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(1002, 533)
        Me.LayoutControlItem1.Text = "Grid"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.NavResultDetailNotUsedCuts
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem2.Size = New System.Drawing.Size(1002, 17)
        Me.LayoutControlItem2.Text = "Nav"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        '
        'UcOptiListNotUsedCuts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacResultDetailNotUsedCuts)
        Me.Name = "UcOptiListNotUsedCuts"
        Me.Size = New System.Drawing.Size(1002, 550)
        CType(Me.LacResultDetailNotUsedCuts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacResultDetailNotUsedCuts.ResumeLayout(False)
        CType(Me.NavResultDetailNotUsedCuts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdResultDetailNotUsedCuts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GvResultDetailNotUsedCuts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgRoot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LacResultDetailNotUsedCuts As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents lcgRoot As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BindingSource1 As BindingSource
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Public WithEvents GrdResultDetailNotUsedCuts As DorraLor.Dx.Controls.Grid.tGrid
    Public WithEvents GvResultDetailNotUsedCuts As DorraLor.Dx.Controls.Grid.TView
    Public WithEvents NavResultDetailNotUsedCuts As DorraLor.Dx.Controls.NavBar.TNavBar
    Public WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
End Class
End Namespace
