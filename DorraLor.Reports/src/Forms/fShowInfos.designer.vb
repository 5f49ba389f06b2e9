Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fShowInfos
	Inherits DorraLor.Dx.Forms.fBaseDx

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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fShowInfos))
    Me.lac_Main = New DorraLor.Dx.Controls.tLayoutControl()
    Me.UcLoadedDll1 = New DorraLor.Reports.Ui.ucLoadedDll()
    Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.TabbedControlGroup1 = New DevExpress.XtraLayout.TabbedControlGroup()
    Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
    Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
    CType(Me.lac_Main, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.lac_Main.SuspendLayout()
    CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.TabbedControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'lac_Main
    '
    Me.LayProv.SetAutoLayout(Me.lac_Main, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lac_Main", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Public, "", True, False))
    Me.lac_Main.Controls.Add(Me.UcLoadedDll1)
    Me.lac_Main.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lac_Main.Location = New System.Drawing.Point(0, 0)
    Me.lac_Main.Name = "lac_Main"
    Me.lac_Main.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(384, 445, 450, 400)
    Me.lac_Main.Root = Me.LayoutControlGroup1
    Me.lac_Main.Size = New System.Drawing.Size(767, 362)
    Me.lac_Main.TabIndex = 5
    Me.lac_Main.Text = "TLayoutControl1"
    '
    'UcLoadedDll1
    '
    Me.UcLoadedDll1.Location = New System.Drawing.Point(13, 35)
    Me.UcLoadedDll1.Name = "UcLoadedDll1"
    Me.UcLoadedDll1.Size = New System.Drawing.Size(741, 314)
    Me.UcLoadedDll1.TabIndex = 4
    '
    'LayoutControlGroup1
    '
    Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[False]
    Me.LayoutControlGroup1.GroupBordersVisible = False
    Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.TabbedControlGroup1})
    Me.LayoutControlGroup1.Name = "Root"
    Me.LayoutControlGroup1.Size = New System.Drawing.Size(767, 362)
    Me.LayoutControlGroup1.TextVisible = False
    '
    'TabbedControlGroup1
    '
    Me.TabbedControlGroup1.Location = New System.Drawing.Point(0, 0)
    Me.TabbedControlGroup1.Name = "TabbedControlGroup1"
    Me.TabbedControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
    Me.TabbedControlGroup1.SelectedTabPage = Me.LayoutControlGroup2
    Me.TabbedControlGroup1.Size = New System.Drawing.Size(747, 342)
    Me.TabbedControlGroup1.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
    '
    'LayoutControlGroup2
    '
    Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
    Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
    Me.LayoutControlGroup2.Size = New System.Drawing.Size(741, 314)
    Me.LayoutControlGroup2.Text = "Assemblies"
    '
    'LayoutControlItem1
    '
    Me.LayoutControlItem1.Control = Me.UcLoadedDll1
    Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControlItem1.Name = "LayoutControlItem1"
    Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
    Me.LayoutControlItem1.Size = New System.Drawing.Size(741, 314)
    Me.LayoutControlItem1.Text = "Assemblies"
    Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
    Me.LayoutControlItem1.TextVisible = False
    '
    'LayProv
    '
    Me.LayProv.ContainerControl = Me
    Me.LayProv.Tag = Nothing
    Me.LayProv.TagKennung = ""
    '
    '_FormInfos
    '
    Me._FormInfos.SchliessenBeiESC = True
    '
    'fShowInfos
    '
    Me.LayProv.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("fShowInfos", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Public, "", True, False))
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(767, 362)
    Me.Controls.Add(Me.lac_Main)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.IconOptions.Icon = CType(resources.GetObject("fShowInfos.IconOptions.Icon"), System.Drawing.Icon)
    Me.Name = "fShowInfos"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Infos"
    CType(Me.lac_Main, System.ComponentModel.ISupportInitialize).EndInit()
    Me.lac_Main.ResumeLayout(False)
    CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.TabbedControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents lac_Main As DorraLor.Dx.Controls.tLayoutControl
	Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
  Friend WithEvents UcLoadedDll1 As Ui.ucLoadedDll
  Friend WithEvents TabbedControlGroup1 As DevExpress.XtraLayout.TabbedControlGroup
  Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
