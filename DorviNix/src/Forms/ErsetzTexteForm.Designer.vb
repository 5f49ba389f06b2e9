Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ErsetzTexteForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ErsetzTexteForm))
        Me.LacMain = New DorraLor.Dx.Controls.tLayoutControl()
        Me.GrdTexts = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.GvTexts = New DorraLor.Dx.Controls.Grid.TView()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LciView = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.LacMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacMain.SuspendLayout()
        CType(Me.GrdTexts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GvTexts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LacMain
        '
        Me.LayProv.SetAutoLayout(Me.LacMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("LacMain", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Exclude, "", True, False))
        Me.LacMain.Controls.Add(Me.GrdTexts)
        Me.LacMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacMain.Location = New System.Drawing.Point(0, 0)
        Me.LacMain.Name = "LacMain"
        Me.LacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(288, 326, 600, 600)
        Me.LacMain.Root = Me.Root
        Me.LacMain.Size = New System.Drawing.Size(548, 390)
        Me.LacMain.TabIndex = 0
        Me.LacMain.Text = "TLayoutControl1"
        '
        'GrdTexts
        '
        Me.LayProv.SetAutoLayout(Me.GrdTexts, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdTexts", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Exclude, "", True, False))
        Me.GrdTexts.DataSource = Me.BindingSource1
        Me.GrdTexts.Location = New System.Drawing.Point(0, 0)
        Me.GrdTexts.MainView = Me.GvTexts
        Me.GrdTexts.Name = "GrdTexts"
        Me.GrdTexts.Size = New System.Drawing.Size(548, 390)
        Me.GrdTexts.TabIndex = 23
        Me.GrdTexts.UseEmbeddedNavigator = True
        Me.GrdTexts.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvTexts})
        '
        'BindingSource1
        '
        '
        'GvTexts
        '
        Me.GvTexts.GridControl = Me.GrdTexts
        Me.GvTexts.Name = "GvTexts"
        Me.GvTexts.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GvTexts.OptionsFind.AlwaysVisible = True
        Me.GvTexts.OptionsView.ShowGroupPanel = False
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciView})
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Root.Size = New System.Drawing.Size(548, 390)
        Me.Root.TextVisible = False
        '
        'LciView
        '
        Me.LciView.Control = Me.GrdTexts
        Me.LciView.Location = New System.Drawing.Point(0, 0)
        Me.LciView.Name = "LciView"
        Me.LciView.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LciView.Size = New System.Drawing.Size(548, 390)
        Me.LciView.Text = "View"
        Me.LciView.TextSize = New System.Drawing.Size(0, 0)
        Me.LciView.TextVisible = False
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        Me.LayProv.ZusatzAll = Nothing
        Me.LayProv.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("ErsetzTexteForm", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Include, "", True, False))
        '
        'ErsetzTexteForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(548, 390)
        Me.Controls.Add(Me.LacMain)
        Me.IconOptions.Icon = CType(resources.GetObject("ErsetzTexteForm.IconOptions.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ErsetzTexteForm"
        Me.ShowInTaskbar = False
        Me.Text = "Texte"
        CType(Me.LacMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacMain.ResumeLayout(False)
        CType(Me.GrdTexts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GvTexts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LacMain As DorraLor.Dx.Controls.tLayoutControl
    Public WithEvents GrdTexts As DorraLor.Dx.Controls.Grid.tGrid
    Public WithEvents GvTexts As DorraLor.Dx.Controls.Grid.TView
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LciView As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BindingSource1 As BindingSource
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
End Class
End Namespace
