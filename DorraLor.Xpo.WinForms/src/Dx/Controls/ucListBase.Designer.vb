Namespace Dx.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucListBase
    Inherits DorraLor.Dx.Controls.ControlWithEditableRow

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Me.components IsNot Nothing Then
                Me.components.Dispose()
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
		Me.Navbar = New NavBar.TNavBar()
		Me.Grd = New Grid.tGrid()
		Me.View = New Grid.TView()
		Me.LblInfo = New DevExpress.XtraEditors.LabelControl()
		Me.LayProv = New Components.AutoLayoutProviderDx()
		Me.LblUserInfo = New DevExpress.XtraEditors.LabelControl()
		CType(Me.Navbar, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Grd, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.View, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Navbar
		'
		Me.Navbar.Dock = System.Windows.Forms.DockStyle.Top
		Me.Navbar.Location = New System.Drawing.Point(0, 42)
		Me.Navbar.Margin = New System.Windows.Forms.Padding(0)
		Me.Navbar.Name = "Navbar"
		Me.Navbar.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
		Me.Navbar.Size = New System.Drawing.Size(783, 17)
		Me.Navbar.TabIndex = 16
		'
		'Grd
		'
		Me.LayProv.SetAutoLayout(Me.Grd, New AutoLayoutProvider.Helpers.AutoLayout("Grd", True, AutoLayoutProvider.En.ModeKeyRealEnum.Auto, "", True, False))
		Me.Grd.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Grd.Location = New System.Drawing.Point(0, 59)
		Me.Grd.MainView = Me.View
		Me.Grd.Name = "Grd"
		Me.Grd.Size = New System.Drawing.Size(783, 323)
		Me.Grd.TabIndex = 15
		Me.Grd.UseEmbeddedNavigator = True
		Me.Grd.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.View})
		'
		'View
		'
		Me.View.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.View.GridControl = Me.Grd
		Me.View.Name = "View"
		Me.View.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.View.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
		Me.View.OptionsView.ShowAutoFilterRow = True
		Me.View.OptionsView.ShowDetailButtons = False
		Me.View.OptionsView.ShowGroupPanel = False
		'
		'LblInfo
		'
		Me.LblInfo.Appearance.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LblInfo.Appearance.Options.UseBackColor = True
		Me.LblInfo.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
		Me.LblInfo.Dock = System.Windows.Forms.DockStyle.Top
		Me.LblInfo.Location = New System.Drawing.Point(0, 23)
		Me.LblInfo.Name = "LblInfo"
		Me.LblInfo.Padding = New System.Windows.Forms.Padding(3)
		Me.LblInfo.Size = New System.Drawing.Size(783, 19)
		Me.LblInfo.TabIndex = 17
		Me.LblInfo.Text = "LblInfo"
		'
		'LayProv
		'
		Me.LayProv.ContainerControl = Me
		Me.LayProv.Tag = Nothing
		Me.LayProv.TagKennung = ""
		Me.LayProv.ZusatzAll = Nothing
		'
		'LblUserInfo
		'
		Me.LblUserInfo.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
		Me.LblUserInfo.Dock = System.Windows.Forms.DockStyle.Top
		Me.LblUserInfo.Location = New System.Drawing.Point(0, 0)
		Me.LblUserInfo.Name = "LblUserInfo"
		Me.LblUserInfo.Padding = New System.Windows.Forms.Padding(5)
		Me.LblUserInfo.Size = New System.Drawing.Size(783, 23)
		Me.LblUserInfo.TabIndex = 18
		Me.LblUserInfo.Text = "LblUserInfo"
		Me.LblUserInfo.Visible = False
		'
		'ucListBase
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.Grd)
		Me.Controls.Add(Me.Navbar)
		Me.Controls.Add(Me.LblInfo)
		Me.Controls.Add(Me.LblUserInfo)
		Me.Name = "ucListBase"
		Me.Size = New System.Drawing.Size(783, 382)
		CType(Me.Navbar, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Grd, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.View, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

	Public WithEvents Navbar As NavBar.TNavBar

    Public WithEvents Grd As Grid.tGrid

    Public WithEvents View As Grid.TView

	Public WithEvents LblInfo As DevExpress.XtraEditors.LabelControl

	Public WithEvents LayProv As Components.AutoLayoutProviderDx

	Public WithEvents LblUserInfo As DevExpress.XtraEditors.LabelControl
End Class
End Namespace
