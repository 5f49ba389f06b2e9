Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucImportGetVorlage
    Inherits DorviNix.Controls.Base.UcBase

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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucImportGetVorlage))
		Me.lacMain = New DorraLor.Dx.Controls.tLayoutControl()
		Me.BtnQuelleLesen = New DevExpress.XtraEditors.SimpleButton()
		Me.NavImportVorlagen = New DorraLor.Dx.Controls.NavBar.TNavBar()
		Me.GrdImportVorlagen = New DorraLor.Dx.Controls.Grid.tGrid()
		Me.GvImportVorlagen = New DorraLor.Dx.Controls.Grid.TView()
		Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
		Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
		Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
		Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
		Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
		CType(Me.lacMain,System.ComponentModel.ISupportInitialize).BeginInit
		Me.lacMain.SuspendLayout
		CType(Me.NavImportVorlagen,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.GrdImportVorlagen,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.GvImportVorlagen,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.LayoutControlGroup1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.LayoutControlItem1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.LayoutControlItem4,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.LayoutControlItem2,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.LayProv,System.ComponentModel.ISupportInitialize).BeginInit
		Me.SuspendLayout
		'
		'lacMain
		'
		Me.LayProv.SetAutoLayout(Me.lacMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lacMain", true, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.MostlyTopAndWidth, "", true, false))
		Me.lacMain.Controls.Add(Me.BtnQuelleLesen)
		Me.lacMain.Controls.Add(Me.NavImportVorlagen)
		Me.lacMain.Controls.Add(Me.GrdImportVorlagen)
		Me.lacMain.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lacMain.Location = New System.Drawing.Point(0, 0)
		Me.lacMain.Name = "lacMain"
		Me.lacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(689, 297, 450, 400))
		Me.lacMain.Root = Me.LayoutControlGroup1
		Me.lacMain.Size = New System.Drawing.Size(643, 449)
		Me.lacMain.TabIndex = 2
		Me.lacMain.Text = "LayoutControl1"
		'
		'BtnQuelleLesen
		'
		Me.BtnQuelleLesen.Appearance.Font = New System.Drawing.Font("Tahoma", 20!)
		Me.BtnQuelleLesen.Appearance.Options.UseFont = true
		Me.BtnQuelleLesen.ImageOptions.Image = CType(resources.GetObject("BtnQuelleLesen.ImageOptions.Image"),System.Drawing.Image)
		Me.BtnQuelleLesen.Location = New System.Drawing.Point(2, 407)
		Me.BtnQuelleLesen.Name = "BtnQuelleLesen"
		Me.BtnQuelleLesen.Size = New System.Drawing.Size(639, 40)
		Me.BtnQuelleLesen.StyleController = Me.lacMain
		Me.BtnQuelleLesen.TabIndex = 44
		Me.BtnQuelleLesen.Text = "Quelle lesen"
		'
		'NavImportVorlagen
		'
		Me.NavImportVorlagen.Location = New System.Drawing.Point(0, 0)
		Me.NavImportVorlagen.Margin = New System.Windows.Forms.Padding(0)
		Me.NavImportVorlagen.Name = "NavImportVorlagen"
		Me.NavImportVorlagen.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
		Me.NavImportVorlagen.Size = New System.Drawing.Size(643, 17)
		Me.NavImportVorlagen.TabIndex = 12
		'
		'GrdImportVorlagen
		'
		Me.LayProv.SetAutoLayout(Me.GrdImportVorlagen, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GridControl1", true, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.MostlyTopAndWidth, "", true, false))
		Me.GrdImportVorlagen.Location = New System.Drawing.Point(0, 17)
		Me.GrdImportVorlagen.MainView = Me.GvImportVorlagen
		Me.GrdImportVorlagen.Name = "GrdImportVorlagen"
		Me.GrdImportVorlagen.Size = New System.Drawing.Size(643, 388)
		Me.GrdImportVorlagen.TabIndex = 0
		Me.GrdImportVorlagen.UseEmbeddedNavigator = true
		Me.GrdImportVorlagen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvImportVorlagen})
		'
		'GvImportVorlagen
		'
		Me.GvImportVorlagen.GridControl = Me.GrdImportVorlagen
		Me.GvImportVorlagen.Name = "GvImportVorlagen"
		Me.GvImportVorlagen.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
		Me.GvImportVorlagen.OptionsView.ShowDetailButtons = false
		Me.GvImportVorlagen.OptionsView.ShowGroupPanel = false
		'
		'LayoutControlGroup1
		'
		Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
		Me.LayoutControlGroup1.GroupBordersVisible = false
		Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem4, Me.LayoutControlItem2})
		Me.LayoutControlGroup1.Name = "Root"
		Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
		Me.LayoutControlGroup1.Size = New System.Drawing.Size(643, 449)
		Me.LayoutControlGroup1.TextVisible = false
		'
		'LayoutControlItem1
		'
		Me.LayoutControlItem1.Control = Me.GrdImportVorlagen
		Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 17)
		Me.LayoutControlItem1.Name = "LayoutControlItem1"
		Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
		Me.LayoutControlItem1.Size = New System.Drawing.Size(643, 388)
		Me.LayoutControlItem1.Text = "Grid"
		Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem1.TextVisible = false
		'
		'LayoutControlItem4
		'
		Me.LayoutControlItem4.Control = Me.NavImportVorlagen
		Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem4.Name = "LayoutControlItem4"
		Me.LayoutControlItem4.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
		Me.LayoutControlItem4.Size = New System.Drawing.Size(643, 17)
		Me.LayoutControlItem4.Text = "NavBar"
		Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem4.TextVisible = false
		'
		'LayoutControlItem2
		'
		Me.LayoutControlItem2.Control = Me.BtnQuelleLesen
		Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 405)
		Me.LayoutControlItem2.Name = "LayoutControlItem2"
		Me.LayoutControlItem2.Size = New System.Drawing.Size(643, 44)
		Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem2.TextVisible = false
		'
		'LayProv
		'
		Me.LayProv.ContainerControl = Me
		Me.LayProv.Tag = Nothing
		Me.LayProv.TagKennung = ""
		'
		'ucImportGetVorlage
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.lacMain)
		Me.Name = "ucImportGetVorlage"
		Me.Size = New System.Drawing.Size(643, 449)
		CType(Me.lacMain,System.ComponentModel.ISupportInitialize).EndInit
		Me.lacMain.ResumeLayout(false)
		CType(Me.NavImportVorlagen,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.GrdImportVorlagen,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.GvImportVorlagen,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.LayoutControlGroup1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.LayoutControlItem1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.LayoutControlItem4,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.LayoutControlItem2,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.LayProv,System.ComponentModel.ISupportInitialize).EndInit
		Me.ResumeLayout(false)

End Sub
	Friend WithEvents lacMain As DorraLor.Dx.Controls.tLayoutControl
	Friend WithEvents GrdImportVorlagen As DorraLor.Dx.Controls.Grid.tGrid
	Friend WithEvents GvImportVorlagen As DorraLor.Dx.Controls.Grid.TView
	Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
	Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
	Friend WithEvents NavImportVorlagen As DorraLor.Dx.Controls.NavBar.TNavBar
	Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
	Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
	Friend WithEvents BtnQuelleLesen As DevExpress.XtraEditors.SimpleButton
	Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem

End Class
End Namespace
