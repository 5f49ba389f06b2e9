Imports DorraLor.Dx

Namespace Dx.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSmtpServer
    Inherits fBaseDx

    'Form overrides dispose to clean up the component list.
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
    Private Sub InitializeComponent()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fSmtpServer))
        Me.lacMain = New DorraLor.Dx.Controls.tLayoutControl()
        Me.EnableSsl = New DevExpress.XtraEditors.CheckEdit()
        Me.Port = New DevExpress.XtraEditors.SpinEdit()
        Me.btnOK = New DevExpress.XtraEditors.SimpleButton()
        Me.Password = New DorraLor.Dx.Controls.PasswordEdit()
        Me.FromAdress = New DevExpress.XtraEditors.TextEdit()
        Me.ZielAdresse = New DevExpress.XtraEditors.TextEdit()
        Me.btnTestEmail = New DevExpress.XtraEditors.SimpleButton()
        Me.Username = New DevExpress.XtraEditors.TextEdit()
        Me.Servername = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LcgParameter = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LciSenden = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciZielAdresse = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LcgServerDaten = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LciServername = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciUsername = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciFromAdress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciPassword = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciPort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciUebernehmen = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LciEnableSsl = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lacMain.SuspendLayout()
        CType(Me.EnableSsl.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Port.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Password.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FromAdress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZielAdresse.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Username.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Servername.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LcgParameter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciSenden, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciZielAdresse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LcgServerDaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciServername, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciUsername, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciFromAdress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciUebernehmen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciEnableSsl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lacMain
        '
        Me.lacMain.Controls.Add(Me.EnableSsl)
        Me.lacMain.Controls.Add(Me.Port)
        Me.lacMain.Controls.Add(Me.btnOK)
        Me.lacMain.Controls.Add(Me.Password)
        Me.lacMain.Controls.Add(Me.FromAdress)
        Me.lacMain.Controls.Add(Me.ZielAdresse)
        Me.lacMain.Controls.Add(Me.btnTestEmail)
        Me.lacMain.Controls.Add(Me.Username)
        Me.lacMain.Controls.Add(Me.Servername)
        Me.lacMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lacMain.Location = New System.Drawing.Point(0, 0)
        Me.lacMain.Name = "lacMain"
        Me.lacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(321, 471, 678, 548)
        Me.lacMain.Root = Me.LayoutControlGroup1
        Me.lacMain.Size = New System.Drawing.Size(415, 283)
        Me.lacMain.TabIndex = 5
        Me.lacMain.Text = "LayoutControl1"
        '
        'EnableSsl
        '
        Me.EnableSsl.AutoSizeInLayoutControl = True
        Me.EnableSsl.Location = New System.Drawing.Point(167, 139)
        Me.EnableSsl.Name = "EnableSsl"
        Me.EnableSsl.Properties.Caption = "SSL"
        Me.EnableSsl.Size = New System.Drawing.Size(39, 19)
        Me.EnableSsl.StyleController = Me.lacMain
        Me.EnableSsl.TabIndex = 61
        '
        'Port
        '
        Me.Port.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.Port.Location = New System.Drawing.Point(97, 139)
        Me.Port.Name = "Port"
        Me.Port.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.Port.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.Port.Size = New System.Drawing.Size(66, 20)
        Me.Port.StyleController = Me.lacMain
        Me.Port.TabIndex = 16
        '
        'btnOK
        '
        Me.btnOK.AutoWidthInLayoutControl = True
        Me.btnOK.ImageOptions.Image = My.Resources.Resources.check_16
        Me.btnOK.Location = New System.Drawing.Point(302, 139)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(89, 22)
        Me.btnOK.StyleController = Me.lacMain
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "Übernehmen"
        '
        'Password
        '
        Me.Password.Location = New System.Drawing.Point(97, 91)
        Me.Password.Name = "Password"
        EditorButtonImageOptions1.Image = My.Resources.Resources.Eye14x9
        Me.Password.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Kennwort zeigen", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", "PWDButtom", Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.Password.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.Password.Properties.ValidateOnEnterKey = True
        Me.Password.Size = New System.Drawing.Size(294, 20)
        Me.Password.StyleController = Me.lacMain
        Me.Password.TabIndex = 63
        '
        'FromAdress
        '
        Me.FromAdress.Location = New System.Drawing.Point(97, 115)
        Me.FromAdress.Name = "FromAdress"
        Me.FromAdress.Size = New System.Drawing.Size(294, 20)
        Me.FromAdress.StyleController = Me.lacMain
        Me.FromAdress.TabIndex = 17
        '
        'ZielAdresse
        '
        Me.ZielAdresse.Location = New System.Drawing.Point(97, 213)
        Me.ZielAdresse.Name = "ZielAdresse"
        Me.ZielAdresse.Size = New System.Drawing.Size(294, 20)
        Me.ZielAdresse.StyleController = Me.lacMain
        Me.ZielAdresse.TabIndex = 18
        '
        'btnTestEmail
        '
        Me.btnTestEmail.AutoWidthInLayoutControl = True
        Me.btnTestEmail.ImageOptions.Image = CType(resources.GetObject("btnTestEmail.ImageOptions.Image"), System.Drawing.Image)
        Me.btnTestEmail.Location = New System.Drawing.Point(276, 237)
        Me.btnTestEmail.Name = "btnTestEmail"
        Me.btnTestEmail.Size = New System.Drawing.Size(115, 22)
        Me.btnTestEmail.StyleController = Me.lacMain
        Me.btnTestEmail.TabIndex = 64
        Me.btnTestEmail.Text = "Test-Email senden"
        '
        'Username
        '
        Me.Username.Location = New System.Drawing.Point(97, 67)
        Me.Username.Name = "Username"
        Me.Username.Size = New System.Drawing.Size(294, 20)
        Me.Username.StyleController = Me.lacMain
        Me.Username.TabIndex = 18
        '
        'Servername
        '
        Me.Servername.Location = New System.Drawing.Point(97, 43)
        Me.Servername.Name = "Servername"
        Me.Servername.Size = New System.Drawing.Size(294, 20)
        Me.Servername.StyleController = Me.lacMain
        Me.Servername.TabIndex = 15
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LcgParameter, Me.LcgServerDaten, Me.EmptySpaceItem4})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(415, 283)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LcgParameter
        '
        Me.LcgParameter.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciSenden, Me.LciZielAdresse, Me.EmptySpaceItem2})
        Me.LcgParameter.Location = New System.Drawing.Point(0, 170)
        Me.LcgParameter.Name = "LcgParameter"
        Me.LcgParameter.Size = New System.Drawing.Size(395, 93)
        Me.LcgParameter.Text = "Test-Email senden"
        '
        'LciSenden
        '
        Me.LciSenden.Control = Me.btnTestEmail
        Me.LciSenden.CustomizationFormText = "Test"
        Me.LciSenden.Location = New System.Drawing.Point(252, 24)
        Me.LciSenden.Name = "LciSenden"
        Me.LciSenden.Size = New System.Drawing.Size(119, 26)
        Me.LciSenden.Text = " "
        Me.LciSenden.TextSize = New System.Drawing.Size(0, 0)
        Me.LciSenden.TextVisible = False
        '
        'LciZielAdresse
        '
        Me.LciZielAdresse.Control = Me.ZielAdresse
        Me.LciZielAdresse.Location = New System.Drawing.Point(0, 0)
        Me.LciZielAdresse.Name = "LciZielAdresse"
        Me.LciZielAdresse.Size = New System.Drawing.Size(371, 24)
        Me.LciZielAdresse.Text = "Senden an:"
        Me.LciZielAdresse.TextSize = New System.Drawing.Size(69, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 24)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(252, 26)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LcgServerDaten
        '
        Me.LcgServerDaten.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciServername, Me.LciUsername, Me.LciFromAdress, Me.LciPassword, Me.LciPort, Me.LciUebernehmen, Me.EmptySpaceItem1, Me.LciEnableSsl})
        Me.LcgServerDaten.Location = New System.Drawing.Point(0, 0)
        Me.LcgServerDaten.Name = "LcgServerDaten"
        Me.LcgServerDaten.Size = New System.Drawing.Size(395, 165)
        Me.LcgServerDaten.Text = "Smtp-Server-Daten"
        '
        'LciServername
        '
        Me.LciServername.Control = Me.Servername
        Me.LciServername.Location = New System.Drawing.Point(0, 0)
        Me.LciServername.Name = "LayoutControlItem21"
        Me.LciServername.Size = New System.Drawing.Size(371, 24)
        Me.LciServername.Text = "Smtp:"
        Me.LciServername.TextSize = New System.Drawing.Size(69, 13)
        '
        'LciUsername
        '
        Me.LciUsername.Control = Me.Username
        Me.LciUsername.Location = New System.Drawing.Point(0, 24)
        Me.LciUsername.Name = "LciUsername"
        Me.LciUsername.Size = New System.Drawing.Size(371, 24)
        Me.LciUsername.Text = "Username:"
        Me.LciUsername.TextSize = New System.Drawing.Size(69, 13)
        '
        'LciFromAdress
        '
        Me.LciFromAdress.Control = Me.FromAdress
        Me.LciFromAdress.Location = New System.Drawing.Point(0, 72)
        Me.LciFromAdress.Name = "LciFromAdress"
        Me.LciFromAdress.Size = New System.Drawing.Size(371, 24)
        Me.LciFromAdress.TextSize = New System.Drawing.Size(69, 13)
        '
        'LciPassword
        '
        Me.LciPassword.Control = Me.Password
        Me.LciPassword.Location = New System.Drawing.Point(0, 48)
        Me.LciPassword.Name = "LciPassword"
        Me.LciPassword.Size = New System.Drawing.Size(371, 24)
        Me.LciPassword.TextSize = New System.Drawing.Size(69, 13)
        '
        'LciPort
        '
        Me.LciPort.Control = Me.Port
        Me.LciPort.Location = New System.Drawing.Point(0, 96)
        Me.LciPort.MaxSize = New System.Drawing.Size(143, 24)
        Me.LciPort.MinSize = New System.Drawing.Size(143, 24)
        Me.LciPort.Name = "LciPort"
        Me.LciPort.Size = New System.Drawing.Size(143, 26)
        Me.LciPort.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LciPort.TextSize = New System.Drawing.Size(69, 13)
        '
        'LciUebernehmen
        '
        Me.LciUebernehmen.Control = Me.btnOK
        Me.LciUebernehmen.Location = New System.Drawing.Point(278, 96)
        Me.LciUebernehmen.Name = "LciUebernehmen"
        Me.LciUebernehmen.Size = New System.Drawing.Size(93, 26)
        Me.LciUebernehmen.TextSize = New System.Drawing.Size(0, 0)
        Me.LciUebernehmen.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(186, 96)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(92, 26)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LciEnableSsl
        '
        Me.LciEnableSsl.Control = Me.EnableSsl
        Me.LciEnableSsl.Location = New System.Drawing.Point(143, 96)
        Me.LciEnableSsl.Name = "LciEnableSsl"
        Me.LciEnableSsl.Size = New System.Drawing.Size(43, 26)
        Me.LciEnableSsl.TextSize = New System.Drawing.Size(0, 0)
        Me.LciEnableSsl.TextVisible = False
        '
        'EmptySpaceItem4
        '
        Me.EmptySpaceItem4.AllowHotTrack = False
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(0, 165)
        Me.EmptySpaceItem4.MinSize = New System.Drawing.Size(1, 1)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(395, 5)
        Me.EmptySpaceItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'fSmtpServer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(415, 283)
        Me.Controls.Add(Me.lacMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.IconOptions.Icon = My.Resources.Resources.server_mail
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fSmtpServer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Smtp-Server"
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lacMain.ResumeLayout(False)
        CType(Me.EnableSsl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Port.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Password.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FromAdress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZielAdresse.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Username.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Servername.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LcgParameter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciSenden, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciZielAdresse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LcgServerDaten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciServername, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciUsername, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciFromAdress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciUebernehmen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciEnableSsl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lacMain As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem

    Friend WithEvents ZielAdresse As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LcgParameter As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LciZielAdresse As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btnOK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LcgServerDaten As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents Password As DorraLor.Dx.Controls.PasswordEdit
    Friend WithEvents EnableSsl As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents FromAdress As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Username As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Servername As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Port As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LciServername As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciUsername As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btnTestEmail As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LciSenden As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciFromAdress As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciPassword As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciPort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciUebernehmen As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LciEnableSsl As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
