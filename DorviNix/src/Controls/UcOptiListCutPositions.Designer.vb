Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcOptiListCutPositions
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LacResultDetailCutPositions = New DevExpress.XtraLayout.LayoutControl()
        Me.NavResultDetailCutPositions = New DorraLor.Dx.Controls.NavBar.TNavBar()
        Me.GrdResultDetailCutPositions = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.GvResultDetailCutPositions = New DorraLor.Dx.Controls.Grid.TView()
        Me.lcgRoot = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.LacResultDetailCutPositions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacResultDetailCutPositions.SuspendLayout()
        CType(Me.NavResultDetailCutPositions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdResultDetailCutPositions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GvResultDetailCutPositions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgRoot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LacResultDetailCutPositions
        '
        Me.LayProv.SetAutoLayout(Me.LacResultDetailCutPositions, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("LacResultDetailCutPositions", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Default, "", True, False))
        Me.LacResultDetailCutPositions.Controls.Add(Me.NavResultDetailCutPositions)
        Me.LacResultDetailCutPositions.Controls.Add(Me.GrdResultDetailCutPositions)
        Me.LacResultDetailCutPositions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacResultDetailCutPositions.Location = New System.Drawing.Point(0, 0)
        Me.LacResultDetailCutPositions.Name = "LacResultDetailCutPositions"
        Me.LacResultDetailCutPositions.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(207, 452, 450, 400)
        Me.LacResultDetailCutPositions.Root = Me.lcgRoot
        Me.LacResultDetailCutPositions.Size = New System.Drawing.Size(1002, 550)
        Me.LacResultDetailCutPositions.TabIndex = 2
        Me.LacResultDetailCutPositions.Text = "LayoutControl1"
        '
        'NavResultDetailCutPositions
        '
        Me.NavResultDetailCutPositions.Location = New System.Drawing.Point(0, 0)
        Me.NavResultDetailCutPositions.Margin = New System.Windows.Forms.Padding(0)
        Me.NavResultDetailCutPositions.Name = "NavResultDetailCutPositions"
        Me.NavResultDetailCutPositions.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.NavResultDetailCutPositions.Size = New System.Drawing.Size(1002, 17)
        Me.NavResultDetailCutPositions.TabIndex = 22
        '
        'GrdResultDetailCutPositions
        '
        Me.LayProv.SetAutoLayout(Me.GrdResultDetailCutPositions, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdResultDetailCutPositions", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.AutoLayoutBp, "", True, False))
        Me.GrdResultDetailCutPositions.DataSource = Me.BindingSource1
        Me.GrdResultDetailCutPositions.Location = New System.Drawing.Point(0, 17)
        Me.GrdResultDetailCutPositions.MainView = Me.GvResultDetailCutPositions
        Me.GrdResultDetailCutPositions.Name = "GrdResultDetailCutPositions"
        Me.GrdResultDetailCutPositions.Size = New System.Drawing.Size(1002, 533)
        Me.GrdResultDetailCutPositions.TabIndex = 0
        Me.GrdResultDetailCutPositions.UseEmbeddedNavigator = True
        Me.GrdResultDetailCutPositions.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvResultDetailCutPositions})
        '
        'GvResultDetailCutPositions
        '
        Me.GvResultDetailCutPositions.GridControl = Me.GrdResultDetailCutPositions
        Me.GvResultDetailCutPositions.Name = "GvResultDetailCutPositions"
        Me.GvResultDetailCutPositions.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GvResultDetailCutPositions.OptionsView.ShowGroupPanel = False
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
        Me.LayoutControlItem1.Control = Me.GrdResultDetailCutPositions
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
        Me.LayoutControlItem2.Control = Me.NavResultDetailCutPositions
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
        'UcOptiListCutPositions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacResultDetailCutPositions)
        Me.Name = "UcOptiListCutPositions"
        Me.Size = New System.Drawing.Size(1002, 550)
        CType(Me.LacResultDetailCutPositions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacResultDetailCutPositions.ResumeLayout(False)
        CType(Me.NavResultDetailCutPositions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdResultDetailCutPositions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GvResultDetailCutPositions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgRoot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LacResultDetailCutPositions As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents lcgRoot As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Public WithEvents GrdResultDetailCutPositions As DorraLor.Dx.Controls.Grid.tGrid
    Public WithEvents GvResultDetailCutPositions As DorraLor.Dx.Controls.Grid.TView
    Public WithEvents NavResultDetailCutPositions As DorraLor.Dx.Controls.NavBar.TNavBar
    Public WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx

End Class
End Namespace
