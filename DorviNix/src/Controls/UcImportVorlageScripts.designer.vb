Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcImportVorlageScripts
    Inherits DorviNix.Controls.Base.UcBase

    'Control überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.components = New System.ComponentModel.Container()
        Me.LacImportVorlageScripts = New DorraLor.Dx.Controls.tLayoutControl()
        Me.NavImportVorlageScripts = New DorraLor.Dx.Controls.NavBar.TNavBar()
        Me.GrdImportVorlageScripts = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.GvImportVorlageScripts = New DorraLor.Dx.Controls.Grid.TView()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.splDetails = New DevExpress.XtraLayout.SplitterItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgAllg = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.LacImportVorlageScripts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacImportVorlageScripts.SuspendLayout()
        CType(Me.NavImportVorlageScripts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdImportVorlageScripts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GvImportVorlageScripts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgAllg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LacImportVorlageScripts
        '
        Me.LayProv.SetAutoLayout(Me.LacImportVorlageScripts, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("LacImportVorlageScripts", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.MKRReal, "", True, False))
        Me.LacImportVorlageScripts.Controls.Add(Me.NavImportVorlageScripts)
        Me.LacImportVorlageScripts.Controls.Add(Me.GrdImportVorlageScripts)
        Me.LacImportVorlageScripts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacImportVorlageScripts.Location = New System.Drawing.Point(0, 0)
        Me.LacImportVorlageScripts.Name = "LacImportVorlageScripts"
        Me.LacImportVorlageScripts.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(689, 297, 599, 549)
        Me.LacImportVorlageScripts.Root = Me.LayoutControlGroup1
        Me.LacImportVorlageScripts.Size = New System.Drawing.Size(785, 454)
        Me.LacImportVorlageScripts.TabIndex = 6
        Me.LacImportVorlageScripts.Text = "LayoutControl1"
        '
        'NavImportVorlageScripts
        '
        Me.NavImportVorlageScripts.Location = New System.Drawing.Point(0, 0)
        Me.NavImportVorlageScripts.Margin = New System.Windows.Forms.Padding(0)
        Me.NavImportVorlageScripts.Name = "NavImportVorlageScripts"
        Me.NavImportVorlageScripts.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.NavImportVorlageScripts.Size = New System.Drawing.Size(785, 17)
        Me.NavImportVorlageScripts.TabIndex = 12
        '
        'GrdImportVorlageScripts
        '
        Me.LayProv.SetAutoLayout(Me.GrdImportVorlageScripts, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdImportVorlageScripts", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.MKRReal, "", True, False))
        Me.GrdImportVorlageScripts.Location = New System.Drawing.Point(0, 17)
        Me.GrdImportVorlageScripts.MainView = Me.GvImportVorlageScripts
        Me.GrdImportVorlageScripts.Name = "GrdImportVorlageScripts"
        Me.GrdImportVorlageScripts.ShowOnlyPredefinedDetails = True
        Me.GrdImportVorlageScripts.Size = New System.Drawing.Size(785, 262)
        Me.GrdImportVorlageScripts.TabIndex = 0
        Me.GrdImportVorlageScripts.UseEmbeddedNavigator = True
        Me.GrdImportVorlageScripts.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvImportVorlageScripts})
        '
        'GvImportVorlageScripts
        '
        Me.GvImportVorlageScripts.GridControl = Me.GrdImportVorlageScripts
        Me.GvImportVorlageScripts.Name = "GvImportVorlageScripts"
        Me.GvImportVorlageScripts.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GvImportVorlageScripts.OptionsView.ShowGroupPanel = False
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.splDetails, Me.LayoutControlItem4, Me.lcgAllg})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(785, 454)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.GrdImportVorlageScripts
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 17)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(785, 262)
        Me.LayoutControlItem1.Text = "Grid"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'splDetails
        '
        Me.splDetails.AllowHotTrack = True
        Me.splDetails.FixedStyle = DevExpress.XtraLayout.SplitterItemFixedStyles.RightBottom
        Me.splDetails.Inverted = True
        Me.splDetails.IsCollapsible = DevExpress.Utils.DefaultBoolean.[True]
        Me.splDetails.Location = New System.Drawing.Point(0, 279)
        Me.splDetails.Name = "splDetails"
        Me.splDetails.Size = New System.Drawing.Size(785, 6)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.NavImportVorlageScripts
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem4.Size = New System.Drawing.Size(785, 17)
        Me.LayoutControlItem4.Text = "NavBar"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'lcgAllg
        '
        Me.lcgAllg.Location = New System.Drawing.Point(0, 285)
        Me.lcgAllg.Name = "lcgAllg"
        Me.lcgAllg.Size = New System.Drawing.Size(785, 169)
        Me.lcgAllg.Text = "Allgemein"
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        '
        'UcImportVorlageScripts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacImportVorlageScripts)
        Me.Name = "UcImportVorlageScripts"
        Me.Size = New System.Drawing.Size(785, 454)
        CType(Me.LacImportVorlageScripts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacImportVorlageScripts.ResumeLayout(False)
        CType(Me.NavImportVorlageScripts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdImportVorlageScripts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GvImportVorlageScripts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.splDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgAllg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LacImportVorlageScripts As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents NavImportVorlageScripts As DorraLor.Dx.Controls.NavBar.TNavBar
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents splDetails As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
    Friend WithEvents GrdImportVorlageScripts As DorraLor.Dx.Controls.Grid.tGrid
    Friend WithEvents GvImportVorlageScripts As DorraLor.Dx.Controls.Grid.TView
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgAllg As DevExpress.XtraLayout.LayoutControlGroup
End Class
End Namespace
