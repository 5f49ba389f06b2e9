Imports DorviNix.Wrapper
Imports DorraLor.Dx

Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcOptiListUsedBlancs
    Inherits Base.UcBaseProject

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LacResultDetailUsedBlancs = New DevExpress.XtraLayout.LayoutControl()
        Me.NavResultDetailUsedBlancs = New DorraLor.Dx.Controls.NavBar.TNavBar()
        Me.GrdResultDetailUsedBlancs = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.GvResultDetailUsedBlancs = New DorraLor.Dx.Controls.Grid.TView()
        Me.lcgRoot = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.LacResultDetailUsedBlancs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacResultDetailUsedBlancs.SuspendLayout()
        CType(Me.NavResultDetailUsedBlancs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdResultDetailUsedBlancs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GvResultDetailUsedBlancs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgRoot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LacResultDetailUsedBlancs
        '
        Me.LayProv.SetAutoLayout(Me.LacResultDetailUsedBlancs, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("LacResultDetailUsedBlancs", False, CType(0, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum), "", True, False))
        Me.LacResultDetailUsedBlancs.Controls.Add(Me.NavResultDetailUsedBlancs)
        Me.LacResultDetailUsedBlancs.Controls.Add(Me.GrdResultDetailUsedBlancs)
        Me.LacResultDetailUsedBlancs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacResultDetailUsedBlancs.Location = New System.Drawing.Point(0, 0)
        Me.LacResultDetailUsedBlancs.Name = "LacResultDetailUsedBlancs"
        Me.LacResultDetailUsedBlancs.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(207, 452, 450, 400)
        Me.LacResultDetailUsedBlancs.Root = Me.lcgRoot
        Me.LacResultDetailUsedBlancs.Size = New System.Drawing.Size(1002, 550)
        Me.LacResultDetailUsedBlancs.TabIndex = 2
        Me.LacResultDetailUsedBlancs.Text = "LayoutControl1"
        '
        'NavResultDetailUsedBlancs
        '
        Me.NavResultDetailUsedBlancs.Location = New System.Drawing.Point(0, 0)
        Me.NavResultDetailUsedBlancs.Margin = New System.Windows.Forms.Padding(0)
        Me.NavResultDetailUsedBlancs.Name = "NavResultDetailUsedBlancs"
        Me.NavResultDetailUsedBlancs.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.NavResultDetailUsedBlancs.Size = New System.Drawing.Size(1002, 17)
        Me.NavResultDetailUsedBlancs.TabIndex = 22
        '
        'GrdResultDetailUsedBlancs
        '
        Me.LayProv.SetAutoLayout(Me.GrdResultDetailUsedBlancs, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdResultDetailUsedBlancs", True, CType(1, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum), "", True, False))
        Me.GrdResultDetailUsedBlancs.DataSource = Me.BindingSource1
        Me.GrdResultDetailUsedBlancs.Location = New System.Drawing.Point(0, 17)
        Me.GrdResultDetailUsedBlancs.MainView = Me.GvResultDetailUsedBlancs
        Me.GrdResultDetailUsedBlancs.Name = "GrdResultDetailUsedBlancs"
        Me.GrdResultDetailUsedBlancs.Size = New System.Drawing.Size(1002, 533)
        Me.GrdResultDetailUsedBlancs.TabIndex = 0
        Me.GrdResultDetailUsedBlancs.UseEmbeddedNavigator = True
        Me.GrdResultDetailUsedBlancs.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvResultDetailUsedBlancs})
        '
        'GvResultDetailUsedBlancs
        '
        Me.GvResultDetailUsedBlancs.GridControl = Me.GrdResultDetailUsedBlancs
        Me.GvResultDetailUsedBlancs.Name = "GvResultDetailUsedBlancs"
        Me.GvResultDetailUsedBlancs.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GvResultDetailUsedBlancs.OptionsView.ShowGroupPanel = False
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
        Me.LayoutControlItem1.Control = Me.GrdResultDetailUsedBlancs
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
        Me.LayoutControlItem2.Control = Me.NavResultDetailUsedBlancs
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
        'UcOptiListUsedBlancs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacResultDetailUsedBlancs)
        Me.Name = "UcOptiListUsedBlancs"
        Me.Size = New System.Drawing.Size(1002, 550)
        CType(Me.LacResultDetailUsedBlancs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacResultDetailUsedBlancs.ResumeLayout(False)
        CType(Me.NavResultDetailUsedBlancs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdResultDetailUsedBlancs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GvResultDetailUsedBlancs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgRoot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LacResultDetailUsedBlancs As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents lcgRoot As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Public WithEvents GrdResultDetailUsedBlancs As DorraLor.Dx.Controls.Grid.tGrid
    Public WithEvents GvResultDetailUsedBlancs As DorraLor.Dx.Controls.Grid.TView
    Public WithEvents NavResultDetailUsedBlancs As DorraLor.Dx.Controls.NavBar.TNavBar
    Public WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx

End Class
End Namespace
