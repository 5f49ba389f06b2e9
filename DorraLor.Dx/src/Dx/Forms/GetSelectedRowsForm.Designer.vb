Namespace Dx.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GetSelectedRowsForm
  Inherits DorraLor.Dx.Forms.fBaseDxWithArgumntsInOut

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


	'Erforderlich für den Windows Form-Designer
	Private components As System.ComponentModel.IContainer

	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GetSelectedRowsForm))
		Me.lacMain = New DorraLor.Dx.Controls.tLayoutControl()
		Me.LblInfo = New DevExpress.XtraEditors.LabelControl()
		Me.Grid = New DorraLor.Dx.Controls.Grid.tGrid()
		Me.View = New DorraLor.Dx.Controls.Grid.TView()
		Me.navBar = New DorraLor.Dx.Controls.NavBar.TNavBar()
		Me.LciRoot = New DevExpress.XtraLayout.LayoutControlGroup()
		Me.lciNav = New DevExpress.XtraLayout.LayoutControlItem()
		Me.lciView = New DevExpress.XtraLayout.LayoutControlItem()
		Me.LcgInfo = New DevExpress.XtraLayout.LayoutControlGroup()
		Me.LciInfo = New DevExpress.XtraLayout.LayoutControlItem()
		Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
		CType(Me.lacMain, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.lacMain.SuspendLayout()
		CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.View, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.navBar, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.LciRoot, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lciNav, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lciView, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.LcgInfo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.LciInfo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'lacMain
		'
		Me.LayProv.SetAutoLayout(Me.lacMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lacMain", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.enSkipUsingModeKeyFromLayoutProvider, "", True, False))
		Me.lacMain.Controls.Add(Me.Grid)
		Me.lacMain.Controls.Add(Me.navBar)
		Me.lacMain.Controls.Add(Me.LblInfo)
		Me.lacMain.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lacMain.Location = New System.Drawing.Point(0, 0)
		Me.lacMain.Name = "lacMain"
		Me.lacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(699, 101, 450, 400))
		Me.lacMain.Root = Me.LciRoot
		Me.lacMain.Size = New System.Drawing.Size(428, 434)
		Me.lacMain.TabIndex = 0
		Me.lacMain.Text = "TLayoutControl1"
		'
		'LblInfo
		'
		Me.LblInfo.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
		Me.LblInfo.Location = New System.Drawing.Point(7, 7)
		Me.LblInfo.Name = "LblInfo"
		Me.LblInfo.Size = New System.Drawing.Size(390, 39)
		Me.LblInfo.StyleController = Me.lacMain
		Me.LblInfo.TabIndex = 14
		Me.LblInfo.Text = "Doppelklicken Sie auf eine Zeile um diese zu übernehmen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Klicken Sie auf den Button 'übern" &
	"ehmen' um die ausgewählten Zeilen zu übernehmen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
		'
		'Grid
		'
		Me.LayProv.SetAutoLayout(Me.Grid, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GridSelection", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.enTagKennung, "", True, False))
		Me.Grid.Location = New System.Drawing.Point(5, 50)
		Me.Grid.MainView = Me.View
		Me.Grid.Name = "Grid"
		Me.Grid.Size = New System.Drawing.Size(418, 379)
		Me.Grid.TabIndex = 13
		Me.Grid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.View})
		'
		'View
		'
		Me.View.ColumnPanelRowHeight = 16
		Me.View.GridControl = Me.Grid
		Me.View.Name = "View"
		Me.View.OptionsLayout.Columns.StoreAllOptions = True
		Me.View.OptionsLayout.Columns.StoreLayout = False
		Me.View.OptionsLayout.StoreDataSettings = False
		Me.View.OptionsSelection.MultiSelect = True
		Me.View.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
		Me.View.OptionsView.ShowAutoFilterRow = True
		Me.View.OptionsView.ShowGroupPanel = False
		'
		'navBar
		'
		Me.navBar.Location = New System.Drawing.Point(5, 33)
		Me.navBar.Margin = New System.Windows.Forms.Padding(0)
		Me.navBar.Name = "navBar"
		Me.navBar.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
		Me.navBar.Size = New System.Drawing.Size(418, 17)
		Me.navBar.TabIndex = 12
		'
		'LciRoot
		'
		Me.LciRoot.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
		Me.LciRoot.GroupBordersVisible = False
		Me.LciRoot.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciNav, Me.lciView, Me.LcgInfo})
		Me.LciRoot.Name = "Root"
		Me.LciRoot.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
		Me.LciRoot.Size = New System.Drawing.Size(428, 434)
		Me.LciRoot.TextVisible = False
		'
		'lciNav
		'
		Me.lciNav.Control = Me.navBar
		Me.lciNav.Location = New System.Drawing.Point(0, 28)
		Me.lciNav.Name = "lciNav"
		Me.lciNav.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
		Me.lciNav.Size = New System.Drawing.Size(418, 17)
		Me.lciNav.Text = "Navbar"
		Me.lciNav.TextSize = New System.Drawing.Size(0, 0)
		Me.lciNav.TextVisible = False
		'
		'lciView
		'
		Me.lciView.Control = Me.Grid
		Me.lciView.Location = New System.Drawing.Point(0, 45)
		Me.lciView.Name = "lciView"
		Me.lciView.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
		Me.lciView.Size = New System.Drawing.Size(418, 379)
		Me.lciView.Text = "View"
		Me.lciView.TextSize = New System.Drawing.Size(0, 0)
		Me.lciView.TextVisible = False
		'
		'LcgInfo
		'
		Me.LcgInfo.CaptionImageOptions.SvgImage = CType(resources.GetObject("LcgInfo.CaptionImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
		Me.LcgInfo.CaptionImageOptions.SvgImageSize = New System.Drawing.Size(13, 13)
		Me.LcgInfo.ExpandButtonVisible = True
		Me.LcgInfo.Expanded = False
		Me.LcgInfo.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciInfo})
		Me.LcgInfo.Location = New System.Drawing.Point(0, 0)
		Me.LcgInfo.Name = "LcgInfo"
		Me.LcgInfo.Size = New System.Drawing.Size(418, 28)
		Me.LcgInfo.Text = "Info"
		'
		'LciInfo
		'
		Me.LciInfo.Control = Me.LblInfo
		Me.LciInfo.Location = New System.Drawing.Point(0, 0)
		Me.LciInfo.Name = "LciInfo"
		Me.LciInfo.Size = New System.Drawing.Size(394, 43)
		Me.LciInfo.TextSize = New System.Drawing.Size(0, 0)
		Me.LciInfo.TextVisible = False
		'
		'LayProv
		'
		Me.LayProv.ContainerControl = Me
		Me.LayProv.Tag = Nothing
		Me.LayProv.TagKennung = ""
		Me.LayProv.ZusatzAll = Nothing
		'
		'_FormInfos
		'
		Me._FormInfos.SchliessenBeiESC = True
		'
		'GetSelectedRowsForm
		'
		Me.LayProv.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GetSelectedRowsForm", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.enTagKennung, "", True, False))
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(428, 434)
		Me.Controls.Add(Me.lacMain)
		Me.IconOptions.Image = CType(resources.GetObject("GetSelectedRowsForm.IconOptions.Image"), System.Drawing.Image)
		Me.Name = "GetSelectedRowsForm"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Daten wählen"
		CType(Me.lacMain, System.ComponentModel.ISupportInitialize).EndInit()
		Me.lacMain.ResumeLayout(False)
		CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.View, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.navBar, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.LciRoot, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lciNav, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lciView, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.LcgInfo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.LciInfo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents lacMain As Controls.tLayoutControl
	Friend WithEvents LciRoot As DevExpress.XtraLayout.LayoutControlGroup
	Friend WithEvents Grid As Controls.Grid.tGrid
	Public WithEvents navBar As Controls.NavBar.TNavBar
	Friend WithEvents lciNav As DevExpress.XtraLayout.LayoutControlItem
	Friend WithEvents lciView As DevExpress.XtraLayout.LayoutControlItem
	Public WithEvents View As Controls.Grid.TView
	Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
	Public WithEvents LblInfo As DevExpress.XtraEditors.LabelControl
	Friend WithEvents LciInfo As DevExpress.XtraLayout.LayoutControlItem
	Friend WithEvents LcgInfo As DevExpress.XtraLayout.LayoutControlGroup
End Class
End Namespace
