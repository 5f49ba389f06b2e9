Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucImportVorlageDataBase
    Inherits DorviNix.Controls.Base.UcBase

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
        Dim ImageOptions33 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim ImageOptions34 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Me.LacImportVorlageDataBase = New DorraLor.Dx.Controls.tLayoutControl()
        Me.DbQueryXml = New DevExpress.XtraEditors.MemoEdit()
        Me.DbConnectionString = New DevExpress.XtraEditors.MemoEdit()
        Me.UcImportVorlageTextFields1 = New DorviNix.Controls.UcImportVorlageField()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LcgDatenbankZugang = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LciConnectionsString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciQueryString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplitterItem2 = New DevExpress.XtraLayout.SplitterItem()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.LciSpalten = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.LacImportVorlageDataBase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacImportVorlageDataBase.SuspendLayout()
        CType(Me.DbQueryXml.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DbConnectionString.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LcgDatenbankZugang, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciConnectionsString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciQueryString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciSpalten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LacImportVorlageDataBase
        '
        Me.LayProv.SetAutoLayout(Me.LacImportVorlageDataBase, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("LacImportVorlageDataBase", True, CType(1, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum), "", True, False))
        Me.LacImportVorlageDataBase.Controls.Add(Me.DbQueryXml)
        Me.LacImportVorlageDataBase.Controls.Add(Me.DbConnectionString)
        Me.LacImportVorlageDataBase.Controls.Add(Me.UcImportVorlageTextFields1)
        Me.LacImportVorlageDataBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacImportVorlageDataBase.Location = New System.Drawing.Point(0, 0)
        Me.LacImportVorlageDataBase.Name = "LacImportVorlageDataBase"
        Me.LacImportVorlageDataBase.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(187, 346, 600, 600)
        Me.LacImportVorlageDataBase.Root = Me.Root
        Me.LacImportVorlageDataBase.Size = New System.Drawing.Size(785, 454)
        Me.LacImportVorlageDataBase.TabIndex = 0
        Me.LacImportVorlageDataBase.Text = "TLayoutControl1"
        '
        'DbQueryXml
        '
        Me.DbQueryXml.Location = New System.Drawing.Point(105, 76)
        Me.DbQueryXml.Name = "DbQueryXml"
        Me.DbQueryXml.Size = New System.Drawing.Size(666, 24)
        Me.DbQueryXml.StyleController = Me.LacImportVorlageDataBase
        Me.DbQueryXml.TabIndex = 19
        '
        'DbConnectionString
        '
        Me.DbConnectionString.Location = New System.Drawing.Point(105, 39)
        Me.DbConnectionString.Name = "DbConnectionString"
        Me.DbConnectionString.Size = New System.Drawing.Size(666, 27)
        Me.DbConnectionString.StyleController = Me.LacImportVorlageDataBase
        Me.DbConnectionString.TabIndex = 18
        '
        'UcImportVorlageTextFields1
        '
        Me.UcImportVorlageTextFields1._TypImportSource = DorviNix.En.TypImportSourceEnum.Datenbank
        Me.UcImportVorlageTextFields1.Location = New System.Drawing.Point(0, 120)
        Me.UcImportVorlageTextFields1.Name = "UcImportVorlageTextFields1"
        Me.UcImportVorlageTextFields1.Size = New System.Drawing.Size(785, 334)
        Me.UcImportVorlageTextFields1.TabIndex = 17
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LcgDatenbankZugang, Me.SplitterItem1, Me.LciSpalten})
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Root.Size = New System.Drawing.Size(785, 454)
        Me.Root.TextVisible = False
        '
        'LcgDatenbankZugang
        '
        ImageOptions33.Image = My.Resources.Resources.wizard_16x16
        ImageOptions34.SvgImage = My.Resources.Resources.actions_checkcircled
        ImageOptions34.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.LcgDatenbankZugang.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Verbindung und Abfrage bearbeiten", True, ImageOptions33, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "", -1, True, Nothing, True, False, True, "BUILD", -1), New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Abfragetest", True, ImageOptions34, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "testen der Abfrage laut angegebenem ConnectionString und QueryString", -1, True, Nothing, True, False, True, "TEST", -1)})
        Me.LcgDatenbankZugang.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciConnectionsString, Me.LciQueryString, Me.SplitterItem2})
        Me.LcgDatenbankZugang.Location = New System.Drawing.Point(0, 0)
        Me.LcgDatenbankZugang.Name = "LcgDatenbankZugang"
        Me.LcgDatenbankZugang.Size = New System.Drawing.Size(785, 114)
        Me.LcgDatenbankZugang.Text = " "
        '
        'LciConnectionsString
        '
        Me.LciConnectionsString.Control = Me.DbConnectionString
        Me.LciConnectionsString.Location = New System.Drawing.Point(0, 0)
        Me.LciConnectionsString.Name = "LciConnectionsString"
        Me.LciConnectionsString.Size = New System.Drawing.Size(761, 31)
        Me.LciConnectionsString.Text = "ConnectionsString"
        Me.LciConnectionsString.TextSize = New System.Drawing.Size(87, 13)
        '
        'LciQueryString
        '
        Me.LciQueryString.Control = Me.DbQueryXml
        Me.LciQueryString.Location = New System.Drawing.Point(0, 37)
        Me.LciQueryString.Name = "LciQueryString"
        Me.LciQueryString.Size = New System.Drawing.Size(761, 28)
        Me.LciQueryString.TextSize = New System.Drawing.Size(87, 13)
        '
        'SplitterItem2
        '
        Me.SplitterItem2.AllowHotTrack = True
        Me.SplitterItem2.Location = New System.Drawing.Point(0, 31)
        Me.SplitterItem2.Name = "SplitterItem2"
        Me.SplitterItem2.Size = New System.Drawing.Size(761, 6)
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        Me.SplitterItem1.Location = New System.Drawing.Point(0, 114)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(785, 6)
        '
        'LciSpalten
        '
        Me.LciSpalten.Control = Me.UcImportVorlageTextFields1
        Me.LciSpalten.Location = New System.Drawing.Point(0, 120)
        Me.LciSpalten.Name = "LciSpalten"
        Me.LciSpalten.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LciSpalten.Size = New System.Drawing.Size(785, 334)
        Me.LciSpalten.TextSize = New System.Drawing.Size(0, 0)
        Me.LciSpalten.TextVisible = False
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        '
        'ucImportVorlageDataBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacImportVorlageDataBase)
        Me.Name = "ucImportVorlageDataBase"
        Me.Size = New System.Drawing.Size(785, 454)
        CType(Me.LacImportVorlageDataBase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacImportVorlageDataBase.ResumeLayout(False)
        CType(Me.DbQueryXml.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DbConnectionString.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LcgDatenbankZugang, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciConnectionsString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciQueryString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciSpalten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LacImportVorlageDataBase As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents DbConnectionString As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents UcImportVorlageTextFields1 As UcImportVorlageField
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LcgDatenbankZugang As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LciConnectionsString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DbQueryXml As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LciQueryString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents LciSpalten As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SplitterItem2 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
End Class
End Namespace
