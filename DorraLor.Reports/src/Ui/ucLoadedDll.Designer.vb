Namespace Ui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucLoadedDll
    Inherits DorraLor.Dx.Controls.Base.ucBaseDx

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
        Me.lacMain = New DevExpress.XtraLayout.LayoutControl()
        Me.GrdDlls = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.GvDlls = New DorraLor.Dx.Controls.Grid.TView()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.dddd = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lacMain.SuspendLayout()
        CType(Me.GrdDlls, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GvDlls, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dddd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lacMain
        '
        Me.LayProv.SetAutoLayout(Me.lacMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lacMain", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.ComponentName, "", True, False))
        Me.lacMain.Controls.Add(Me.GrdDlls)
        Me.lacMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lacMain.Location = New System.Drawing.Point(0, 0)
        Me.lacMain.Name = "lacMain"
        Me.lacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(507, 455, 442, 400))
        Me.lacMain.Root = Me.LayoutControlGroup1
        Me.lacMain.Size = New System.Drawing.Size(726, 425)
        Me.lacMain.TabIndex = 6
        Me.lacMain.Text = "LayoutControl1"
        '
        'GrdDlls
        '
        Me.LayProv.SetAutoLayout(Me.GrdDlls, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdDlls", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.ComponentName, "", True, False))
        Me.GrdDlls.Location = New System.Drawing.Point(0, 0)
        Me.GrdDlls.MainView = Me.GvDlls
        Me.GrdDlls.Name = "GrdDlls"
        Me.GrdDlls.Size = New System.Drawing.Size(726, 425)
        Me.GrdDlls.TabIndex = 35
        Me.GrdDlls.UseEmbeddedNavigator = True
        Me.GrdDlls.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvDlls})
        '
        'GvDlls
        '
        Me.GvDlls.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.GvDlls.GridControl = Me.GrdDlls
        Me.GvDlls.Name = "GvDlls"
        Me.GvDlls.OptionsLayout.StoreAllOptions = True
        Me.GvDlls.OptionsLayout.StoreDataSettings = False
        Me.GvDlls.OptionsView.ShowGroupPanel = False
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.dddd})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(726, 425)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'dddd
        '
        Me.dddd.Control = Me.GrdDlls
        Me.dddd.Location = New System.Drawing.Point(0, 0)
        Me.dddd.Name = "dddd"
        Me.dddd.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.dddd.Size = New System.Drawing.Size(726, 425)
        Me.dddd.Text = "View"
        Me.dddd.TextSize = New System.Drawing.Size(0, 0)
        Me.dddd.TextVisible = False
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        '
        'ucLoadedDll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lacMain)
        Me.Name = "ucLoadedDll"
        Me.Size = New System.Drawing.Size(726, 425)
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lacMain.ResumeLayout(False)
        CType(Me.GrdDlls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GvDlls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dddd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lacMain As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents GrdDlls As DorraLor.Dx.Controls.Grid.tGrid
    Friend WithEvents GvDlls As DorraLor.Dx.Controls.Grid.TView
    Friend WithEvents dddd As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx

End Class
End Namespace
