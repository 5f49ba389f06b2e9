Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportForm
    Inherits DorraLor.Dx.Forms.fBaseDx

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportForm))
        Me.lacMain = New DorraLor.Dx.Controls.tLayoutControl()
        Me.UcImportResult1 = New DorviNix.Controls.ucImportResult()
        Me.lblProjekt = New DevExpress.XtraEditors.LabelControl()
        Me.UcImportGetVorlage1 = New DorviNix.Controls.ucImportGetVorlage()
        Me.lcgRoot = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciUebernehmen = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lacMain.SuspendLayout()
        CType(Me.lcgRoot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciUebernehmen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lacMain
        '
        Me.LayProv.SetAutoLayout(Me.lacMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lacMain", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Sub_RegKey, "", True, False))
        Me.lacMain.Controls.Add(Me.UcImportResult1)
        Me.lacMain.Controls.Add(Me.lblProjekt)
        Me.lacMain.Controls.Add(Me.UcImportGetVorlage1)
        Me.lacMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lacMain.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.lacMain.Location = New System.Drawing.Point(0, 0)
        Me.lacMain.Name = "lacMain"
        Me.lacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(376, 508, 570, 400))
        Me.lacMain.OptionsItemText.TextAlignMode = DevExpress.XtraLayout.TextAlignMode.AlignInGroups
        Me.lacMain.Root = Me.lcgRoot
        Me.lacMain.Size = New System.Drawing.Size(807, 577)
        Me.lacMain.TabIndex = 10
        Me.lacMain.Text = "LayoutControl1"
        '
        'UcImportResult1
        '
        Me.UcImportResult1.Location = New System.Drawing.Point(5, 251)
        Me.UcImportResult1.Name = "UcImportResult1"
        Me.UcImportResult1.Size = New System.Drawing.Size(797, 321)
        Me.UcImportResult1.TabIndex = 47
        '
        'lblProjekt
        '
        Me.lblProjekt.Appearance.FontSizeDelta = 2
        Me.lblProjekt.Appearance.Options.UseFont = True
        Me.lblProjekt.Appearance.Options.UseTextOptions = True
        Me.lblProjekt.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblProjekt.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblProjekt.Location = New System.Drawing.Point(7, 7)
        Me.lblProjekt.Name = "lblProjekt"
        Me.lblProjekt.Size = New System.Drawing.Size(793, 17)
        Me.lblProjekt.StyleController = Me.lacMain
        Me.lblProjekt.TabIndex = 46
        Me.lblProjekt.Text = "lblProjekt"
        '
        'UcImportGetVorlage1
        '
        Me.UcImportGetVorlage1.Location = New System.Drawing.Point(5, 26)
        Me.UcImportGetVorlage1.Name = "UcImportGetVorlage1"
        Me.UcImportGetVorlage1.Size = New System.Drawing.Size(797, 219)
        Me.UcImportGetVorlage1.TabIndex = 45
        '
        'lcgRoot
        '
        Me.lcgRoot.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.lcgRoot.GroupBordersVisible = False
        Me.lcgRoot.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.SplitterItem1, Me.LayoutControlItem3, Me.lciUebernehmen})
        Me.lcgRoot.Name = "Root"
        Me.lcgRoot.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.lcgRoot.Size = New System.Drawing.Size(807, 577)
        Me.lcgRoot.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.UcImportGetVorlage1
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 21)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem2.Size = New System.Drawing.Size(797, 219)
        Me.LayoutControlItem2.Text = "QuelleLesen:"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        Me.SplitterItem1.FixedStyle = DevExpress.XtraLayout.SplitterItemFixedStyles.LeftTop
        Me.SplitterItem1.Location = New System.Drawing.Point(0, 240)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(797, 6)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.lblProjekt
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(797, 21)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'lciUebernehmen
        '
        Me.lciUebernehmen.Control = Me.UcImportResult1
        Me.lciUebernehmen.Location = New System.Drawing.Point(0, 246)
        Me.lciUebernehmen.Name = "lciUebernehmen"
        Me.lciUebernehmen.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lciUebernehmen.Size = New System.Drawing.Size(797, 321)
        Me.lciUebernehmen.Text = "Uebernehmen"
        Me.lciUebernehmen.TextSize = New System.Drawing.Size(0, 0)
        Me.lciUebernehmen.TextVisible = False
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        Me.LayProv.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("ImportForm", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Form_RegKey, "", True, False))
        '
        'ImportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(807, 577)
        Me.Controls.Add(Me.lacMain)
        Me.IconOptions.Icon = CType(resources.GetObject("ImportForm.IconOptions.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImportForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import"
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lacMain.ResumeLayout(False)
        CType(Me.lcgRoot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciUebernehmen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lacMain As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents lcgRoot As DevExpress.XtraLayout.LayoutControlGroup
    Public WithEvents UcImportGetVorlage1 As Controls.ucImportGetVorlage
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
    Public WithEvents lblProjekt As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Public WithEvents UcImportResult1 As Controls.ucImportResult
    Friend WithEvents lciUebernehmen As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx

End Class
End Namespace
