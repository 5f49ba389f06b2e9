Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UcImportVorlageLst
    Inherits DorviNix.Controls.Base.UcBase

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        Me.lacMain = New DorraLor.Dx.Controls.tLayoutControl()
        Me.NavVorlage = New DorraLor.Dx.Controls.NavBar.TNavBar()
        Me.GrdVorlage = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.GvVorlage = New DorraLor.Dx.Controls.Grid.TView()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lacMain.SuspendLayout()
        CType(Me.NavVorlage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdVorlage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GvVorlage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        Me.LayProv.SetAutoLayout(Me.lacMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lacMain", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.ge2, "", True, False))
        '
        'lacMain
        '
        Me.lacMain.Controls.Add(Me.NavVorlage)
        Me.lacMain.Controls.Add(Me.GrdVorlage)
        Me.lacMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lacMain.Location = New System.Drawing.Point(0, 0)
        Me.lacMain.Name = "lacMain"
        Me.lacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(848, 247, 600, 600)
        Me.lacMain.Root = Me.LayoutControlGroup1
        Me.lacMain.Size = New System.Drawing.Size(703, 290)
        Me.lacMain.TabIndex = 0
        Me.lacMain.Text = "TLayoutControl1"
        '
        'NavVorlage
        '
        Me.NavVorlage.Location = New System.Drawing.Point(0, 0)
        Me.NavVorlage.Margin = New System.Windows.Forms.Padding(0)
        Me.NavVorlage.Name = "NavVorlage"
        Me.NavVorlage.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.NavVorlage.Size = New System.Drawing.Size(703, 17)
        Me.NavVorlage.TabIndex = 14
        '
        'GrdVorlage
        '
        Me.LayProv.SetAutoLayout(Me.GrdVorlage, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdVorlage", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.ge2, "", True, False))
        Me.GrdVorlage.Location = New System.Drawing.Point(0, 17)
        Me.GrdVorlage.MainView = Me.GvVorlage
        Me.GrdVorlage.Name = "GrdVorlage"
        Me.GrdVorlage.ShowOnlyPredefinedDetails = True
        Me.GrdVorlage.Size = New System.Drawing.Size(703, 273)
        Me.GrdVorlage.TabIndex = 13
        Me.GrdVorlage.UseEmbeddedNavigator = True
        Me.GrdVorlage.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvVorlage})
        '
        'GvVorlage
        '
        Me.GvVorlage.GridControl = Me.GrdVorlage
        Me.GvVorlage.Name = "GvVorlage"
        Me.GvVorlage.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GvVorlage.OptionsView.ShowDetailButtons = False
        Me.GvVorlage.OptionsView.ShowGroupPanel = False
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(703, 290)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.NavVorlage
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(703, 17)
        Me.LayoutControlItem1.Text = "NavProjects"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.GrdVorlage
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 17)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem2.Size = New System.Drawing.Size(703, 273)
        Me.LayoutControlItem2.Text = "GrdProjects"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'UcImportVorlageLst
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lacMain)
        Me.Name = "UcImportVorlageLst"
        Me.Size = New System.Drawing.Size(703, 290)
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lacMain.ResumeLayout(False)
        CType(Me.NavVorlage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdVorlage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GvVorlage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
    Friend WithEvents lacMain As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents NavVorlage As DorraLor.Dx.Controls.NavBar.TNavBar
    Friend WithEvents GrdVorlage As DorraLor.Dx.Controls.Grid.tGrid
    Friend WithEvents GvVorlage As DorraLor.Dx.Controls.Grid.TView
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
