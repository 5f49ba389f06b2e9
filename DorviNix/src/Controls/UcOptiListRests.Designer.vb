Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcOptiListRests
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
        Me.LacResultDetailRests = New DevExpress.XtraLayout.LayoutControl()
        Me.NavResultDetailRests = New DorraLor.Dx.Controls.NavBar.TNavBar()
        Me.GrdResultDetailRests = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.GvResultDetailRests = New DorraLor.Dx.Controls.Grid.TView()
        Me.lcgRoot = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.LacResultDetailRests, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacResultDetailRests.SuspendLayout()
        CType(Me.NavResultDetailRests, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdResultDetailRests, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GvResultDetailRests, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgRoot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LacResultDetailRests
        '
        Me.LayProv.SetAutoLayout(Me.LacResultDetailRests, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("LacResultDetailRests", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Not, "", True, False))
        Me.LacResultDetailRests.Controls.Add(Me.NavResultDetailRests)
        Me.LacResultDetailRests.Controls.Add(Me.GrdResultDetailRests)
        Me.LacResultDetailRests.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacResultDetailRests.Location = New System.Drawing.Point(0, 0)
        Me.LacResultDetailRests.Name = "LacResultDetailRests"
        Me.LacResultDetailRests.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(207, 452, 450, 400)
        Me.LacResultDetailRests.Root = Me.lcgRoot
        Me.LacResultDetailRests.Size = New System.Drawing.Size(1002, 550)
        Me.LacResultDetailRests.TabIndex = 2
        Me.LacResultDetailRests.Text = "LayoutControl1"
        '
        'NavResultDetailRests
        '
        Me.NavResultDetailRests.Location = New System.Drawing.Point(0, 0)
        Me.NavResultDetailRests.Margin = New System.Windows.Forms.Padding(0)
        Me.NavResultDetailRests.Name = "NavResultDetailRests"
        Me.NavResultDetailRests.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.NavResultDetailRests.Size = New System.Drawing.Size(1002, 17)
        Me.NavResultDetailRests.TabIndex = 22
        '
        'GrdResultDetailRests
        '
        Me.LayProv.SetAutoLayout(Me.GrdResultDetailRests, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdResultDetailRests", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Filled, "", True, False))
        Me.GrdResultDetailRests.Location = New System.Drawing.Point(0, 17)
        Me.GrdResultDetailRests.MainView = Me.GvResultDetailRests
        Me.GrdResultDetailRests.Name = "GrdResultDetailRests"
        Me.GrdResultDetailRests.Size = New System.Drawing.Size(1002, 533)
        Me.GrdResultDetailRests.TabIndex = 0
        Me.GrdResultDetailRests.UseEmbeddedNavigator = True
        Me.GrdResultDetailRests.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvResultDetailRests})
        '
        'GvResultDetailRests
        '
        Me.GvResultDetailRests.GridControl = Me.GrdResultDetailRests
        Me.GvResultDetailRests.Name = "GvResultDetailRests"
        Me.GvResultDetailRests.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GvResultDetailRests.OptionsView.ShowGroupPanel = False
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
        Me.LayoutControlItem1.Control = Me.GrdResultDetailRests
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
        Me.LayoutControlItem2.Control = Me.NavResultDetailRests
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
        'UcOptiListRests
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacResultDetailRests)
        Me.Name = "UcOptiListRests"
        Me.Size = New System.Drawing.Size(1002, 550)
        CType(Me.LacResultDetailRests, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacResultDetailRests.ResumeLayout(False)
        CType(Me.NavResultDetailRests, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdResultDetailRests, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GvResultDetailRests, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgRoot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LacResultDetailRests As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents lcgRoot As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Public WithEvents GrdResultDetailRests As DorraLor.Dx.Controls.Grid.tGrid
    Public WithEvents GvResultDetailRests As DorraLor.Dx.Controls.Grid.TView
    Public WithEvents NavResultDetailRests As DorraLor.Dx.Controls.NavBar.TNavBar
    Public WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
End Class
End Namespace
