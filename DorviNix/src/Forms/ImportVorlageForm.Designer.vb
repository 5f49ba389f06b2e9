Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportVorlageForm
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
        Me.LacImportVorlage = New DorraLor.Dx.Controls.tLayoutControl()
        Me.tab = New DevExpress.XtraTab.XtraTabControl()
        Me.tpImportText = New DevExpress.XtraTab.XtraTabPage()
        Me.UcImportVorlageText1 = New DorviNix.Controls.ucImportVorlageText()
        Me.tpImportDatabase = New DevExpress.XtraTab.XtraTabPage()
        Me.UcImportVorlageDataBase1 = New DorviNix.Controls.ucImportVorlageDataBase()
        Me.UcImportVorlageEditors1 = New DorviNix.Controls.UcImportVorlageEditors()
        Me.UcImportVorlageLst1 = New DorviNix.Controls.UcImportVorlageLst()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LciView = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciEditors = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciImportDetails = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.SplitterItem2 = New DevExpress.XtraLayout.SplitterItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        Me.LcgVorlagen = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LcgDetails = New DevExpress.XtraLayout.LayoutControlGroup()
        CType(Me.LacImportVorlage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacImportVorlage.SuspendLayout()
        CType(Me.tab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab.SuspendLayout()
        Me.tpImportText.SuspendLayout()
        Me.tpImportDatabase.SuspendLayout()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciEditors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciImportDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LcgVorlagen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LcgDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LacImportVorlage
        '
        Me.LayProv.SetAutoLayout(Me.LacImportVorlage, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("LacImportVorlage", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.TableLayout, "", True, False))
        Me.LacImportVorlage.Controls.Add(Me.tab)
        Me.LacImportVorlage.Controls.Add(Me.UcImportVorlageEditors1)
        Me.LacImportVorlage.Controls.Add(Me.UcImportVorlageLst1)
        Me.LacImportVorlage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacImportVorlage.Location = New System.Drawing.Point(0, 0)
        Me.LacImportVorlage.Name = "LacImportVorlage"
        Me.LacImportVorlage.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(1165, 359, 600, 600)
        Me.LacImportVorlage.Root = Me.Root
        Me.LacImportVorlage.Size = New System.Drawing.Size(816, 525)
        Me.LacImportVorlage.TabIndex = 0
        Me.LacImportVorlage.Text = "TLayoutControl1"
        '
        'tab
        '
        Me.tab.Location = New System.Drawing.Point(324, 36)
        Me.tab.Name = "tab"
        Me.tab.SelectedTabPage = Me.tpImportText
        Me.tab.Size = New System.Drawing.Size(475, 472)
        Me.tab.TabIndex = 7
        Me.tab.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tpImportText, Me.tpImportDatabase})
        '
        'tpImportText
        '
        Me.tpImportText.Controls.Add(Me.UcImportVorlageText1)
        Me.tpImportText.Name = "tpImportText"
        Me.tpImportText.Size = New System.Drawing.Size(469, 444)
        Me.tpImportText.Text = "tpImportText"
        '
        'UcImportVorlageText1
        '
        Me.UcImportVorlageText1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcImportVorlageText1.Location = New System.Drawing.Point(0, 0)
        Me.UcImportVorlageText1.Name = "UcImportVorlageText1"
        Me.UcImportVorlageText1.Size = New System.Drawing.Size(469, 444)
        Me.UcImportVorlageText1.TabIndex = 0
        '
        'tpImportDatabase
        '
        Me.tpImportDatabase.Controls.Add(Me.UcImportVorlageDataBase1)
        Me.tpImportDatabase.Name = "tpImportDatabase"
        Me.tpImportDatabase.Size = New System.Drawing.Size(499, 497)
        Me.tpImportDatabase.Text = "tpImportDatabase"
        '
        'UcImportVorlageDataBase1
        '
        Me.UcImportVorlageDataBase1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcImportVorlageDataBase1.Location = New System.Drawing.Point(0, 0)
        Me.UcImportVorlageDataBase1.Name = "UcImportVorlageDataBase1"
        Me.UcImportVorlageDataBase1.Size = New System.Drawing.Size(499, 497)
        Me.UcImportVorlageDataBase1.TabIndex = 0
        '
        'UcImportVorlageEditors1
        '
        Me.UcImportVorlageEditors1.Location = New System.Drawing.Point(17, 307)
        Me.UcImportVorlageEditors1.Name = "UcImportVorlageEditors1"
        Me.UcImportVorlageEditors1.Size = New System.Drawing.Size(277, 201)
        Me.UcImportVorlageEditors1.TabIndex = 5
        '
        'UcImportVorlageLst1
        '
        Me.UcImportVorlageLst1.Cursor = System.Windows.Forms.Cursors.Default
        Me.UcImportVorlageLst1.Location = New System.Drawing.Point(17, 36)
        Me.UcImportVorlageLst1.Name = "UcImportVorlageLst1"
        Me.UcImportVorlageLst1.Size = New System.Drawing.Size(277, 265)
        Me.UcImportVorlageLst1.TabIndex = 4
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.SplitterItem2, Me.LcgVorlagen, Me.LcgDetails})
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.Root.Size = New System.Drawing.Size(816, 525)
        Me.Root.TextVisible = False
        '
        'LciView
        '
        Me.LciView.Control = Me.UcImportVorlageLst1
        Me.LciView.Location = New System.Drawing.Point(0, 0)
        Me.LciView.Name = "LciView"
        Me.LciView.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LciView.Size = New System.Drawing.Size(277, 265)
        Me.LciView.TextSize = New System.Drawing.Size(0, 0)
        Me.LciView.TextVisible = False
        '
        'LciEditors
        '
        Me.LciEditors.Control = Me.UcImportVorlageEditors1
        Me.LciEditors.Location = New System.Drawing.Point(0, 271)
        Me.LciEditors.Name = "LciEditors"
        Me.LciEditors.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LciEditors.Size = New System.Drawing.Size(277, 201)
        Me.LciEditors.TextSize = New System.Drawing.Size(0, 0)
        Me.LciEditors.TextVisible = False
        '
        'LciImportDetails
        '
        Me.LciImportDetails.Control = Me.tab
        Me.LciImportDetails.Location = New System.Drawing.Point(0, 0)
        Me.LciImportDetails.Name = "LciImportDetails"
        Me.LciImportDetails.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LciImportDetails.Size = New System.Drawing.Size(475, 472)
        Me.LciImportDetails.TextSize = New System.Drawing.Size(0, 0)
        Me.LciImportDetails.TextVisible = False
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        Me.SplitterItem1.FixedStyle = DevExpress.XtraLayout.SplitterItemFixedStyles.LeftTop
        Me.SplitterItem1.Location = New System.Drawing.Point(0, 265)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(277, 6)
        '
        'SplitterItem2
        '
        Me.SplitterItem2.AllowHotTrack = True
        Me.SplitterItem2.Location = New System.Drawing.Point(301, 0)
        Me.SplitterItem2.Name = "SplitterItem2"
        Me.SplitterItem2.Size = New System.Drawing.Size(6, 515)
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        '
        'LcgVorlagen
        '
        Me.LcgVorlagen.AppearanceGroup.Options.UseTextOptions = True
        Me.LcgVorlagen.AppearanceGroup.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LcgVorlagen.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.SplitterItem1, Me.LciEditors, Me.LciView})
        Me.LcgVorlagen.Location = New System.Drawing.Point(0, 0)
        Me.LcgVorlagen.Name = "LcgVorlagen"
        Me.LcgVorlagen.Size = New System.Drawing.Size(301, 515)
        Me.LcgVorlagen.Text = "Vorlagen"
        '
        'LcgDetails
        '
        Me.LcgDetails.AppearanceGroup.Options.UseTextOptions = True
        Me.LcgDetails.AppearanceGroup.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LcgDetails.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciImportDetails})
        Me.LcgDetails.Location = New System.Drawing.Point(307, 0)
        Me.LcgDetails.Name = "LcgDetails"
        Me.LcgDetails.Size = New System.Drawing.Size(499, 515)
        Me.LcgDetails.Text = "Vorlage-Details"
        '
        'ImportVorlageForm
        '
        Me.LayProv.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("ImportVorlageForm", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.FormLayout, "", True, False))
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(816, 525)
        Me.Controls.Add(Me.LacImportVorlage)
        Me.IconOptions.SvgImage = Global.DorviNix.My.Resources.Resources.pivotgriddesigner
        Me.Name = "ImportVorlageForm"
        Me.Text = "Import - Vorlagen"
        CType(Me.LacImportVorlage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacImportVorlage.ResumeLayout(False)
        CType(Me.tab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab.ResumeLayout(False)
        Me.tpImportText.ResumeLayout(False)
        Me.tpImportDatabase.ResumeLayout(False)
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciEditors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciImportDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LcgVorlagen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LcgDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LacImportVorlage As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents UcImportVorlageLst1 As DorviNix.Controls.UcImportVorlageLst
    Friend WithEvents LciView As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents UcImportVorlageEditors1 As DorviNix.Controls.UcImportVorlageEditors
    Friend WithEvents LciEditors As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents tab As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tpImportText As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tpImportDatabase As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
    Friend WithEvents UcImportVorlageText1 As DorviNix.Controls.ucImportVorlageText
    Friend WithEvents UcImportVorlageDataBase1 As DorviNix.Controls.ucImportVorlageDataBase
    Friend WithEvents LciImportDetails As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SplitterItem2 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents LcgVorlagen As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LcgDetails As DevExpress.XtraLayout.LayoutControlGroup
End Class
End Namespace
