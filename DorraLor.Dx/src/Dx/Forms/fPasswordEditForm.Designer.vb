Namespace Dx.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fPasswordEditForm
    Inherits fBaseDx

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

    Private components As System.ComponentModel.IContainer

    'Der Windows Form-Designer benötigt die folgende Prozedur
    'Kann mit dem Windows Form-Designer modifiziert werden.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fPasswordEditForm))
        Me.lacMain = New DorraLor.Dx.Controls.tLayoutControl()
        Me.PwdOld = New DorraLor.Dx.Controls.PasswordEdit()
        Me.btnOK = New DevExpress.XtraEditors.SimpleButton()
        Me.LblUe = New DevExpress.XtraEditors.LabelControl()
        Me.PwdWiederholung = New DevExpress.XtraEditors.TextEdit()
        Me.PwdNew = New DorraLor.Dx.Controls.PasswordEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LciPwdNeu = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciPwdWiederholen = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LcgPwdAlt = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LciPwdAlt = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleSeparator1 = New DevExpress.XtraLayout.SimpleSeparator()
        Me.AutoLay = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lacMain.SuspendLayout()
        CType(Me.PwdOld.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PwdWiederholung.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PwdNew.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciPwdNeu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciPwdWiederholen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LcgPwdAlt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciPwdAlt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoLay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lacMain
        '
        Me.AutoLay.SetAutoLayout(Me.lacMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lacMain", False, CType(1, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum), "", True, False))
        Me.lacMain.Controls.Add(Me.PwdOld)
        Me.lacMain.Controls.Add(Me.btnOK)
        Me.lacMain.Controls.Add(Me.LblUe)
        Me.lacMain.Controls.Add(Me.PwdWiederholung)
        Me.lacMain.Controls.Add(Me.PwdNew)
        Me.lacMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lacMain.Location = New System.Drawing.Point(0, 0)
        Me.lacMain.Name = "lacMain"
        Me.lacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(298, 371, 600, 600)
        Me.lacMain.Root = Me.LayoutControlGroup1
        Me.lacMain.Size = New System.Drawing.Size(314, 155)
        Me.lacMain.TabIndex = 1
        Me.lacMain.Text = "TLayoutControl1"
        '
        'PwdOld
        '
        Me.PwdOld.Location = New System.Drawing.Point(148, 37)
        Me.PwdOld.Name = "PwdOld"
        EditorButtonImageOptions1.Image = CType(resources.GetObject("EditorButtonImageOptions1.Image"), System.Drawing.Image)
        Me.PwdOld.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Kennwort zeigen", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", CType("PWDButtom", Object), Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.PwdOld.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.PwdOld.Properties.ValidateOnEnterKey = True
        Me.PwdOld.Size = New System.Drawing.Size(154, 22)
        Me.PwdOld.StyleController = Me.lacMain
        Me.PwdOld.TabIndex = 8
        '
        'btnOK
        '
        Me.btnOK.ImageOptions.Image = My.Resources.Resources.check_16
        Me.btnOK.Location = New System.Drawing.Point(148, 121)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(154, 22)
        Me.btnOK.StyleController = Me.lacMain
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "Übernehmen"
        '
        'LblUe
        '
        Me.LblUe.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LblUe.Appearance.Options.UseFont = True
        Me.LblUe.Appearance.Options.UseTextOptions = True
        Me.LblUe.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LblUe.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LblUe.Location = New System.Drawing.Point(12, 12)
        Me.LblUe.Name = "LblUe"
        Me.LblUe.Size = New System.Drawing.Size(290, 16)
        Me.LblUe.StyleController = Me.lacMain
        Me.LblUe.TabIndex = 7
        Me.LblUe.Text = "Kennwort ändern"
        '
        'PwdWiederholung
        '
        Me.PwdWiederholung.Location = New System.Drawing.Point(148, 91)
        Me.PwdWiederholung.Name = "PwdWiederholung"
        Me.PwdWiederholung.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PwdWiederholung.Size = New System.Drawing.Size(154, 20)
        Me.PwdWiederholung.StyleController = Me.lacMain
        Me.PwdWiederholung.TabIndex = 5
        '
        'PwdNew
        '
        Me.PwdNew.Location = New System.Drawing.Point(148, 65)
        Me.PwdNew.Name = "PwdNew"
        EditorButtonImageOptions2.Image = CType(resources.GetObject("EditorButtonImageOptions2.Image"), System.Drawing.Image)
        Me.PwdNew.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Kennwort zeigen", -1, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", CType("PWDButtom", Object), Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.PwdNew.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.PwdNew.Properties.ValidateOnEnterKey = True
        Me.PwdNew.Size = New System.Drawing.Size(154, 22)
        Me.PwdNew.StyleController = Me.lacMain
        Me.PwdNew.TabIndex = 4
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciPwdNeu, Me.LciPwdWiederholen, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.EmptySpaceItem2, Me.LcgPwdAlt})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(314, 155)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LciPwdNeu
        '
        Me.LciPwdNeu.Control = Me.PwdNew
        Me.LciPwdNeu.ImageOptions.Image = CType(resources.GetObject("LciPwdNeu.ImageOptions.Image"), System.Drawing.Image)
        Me.LciPwdNeu.Location = New System.Drawing.Point(0, 53)
        Me.LciPwdNeu.Name = "LciPwdNeu"
        Me.LciPwdNeu.Size = New System.Drawing.Size(294, 26)
        Me.LciPwdNeu.Text = "Kennwort:"
        Me.LciPwdNeu.TextSize = New System.Drawing.Size(132, 16)
        '
        'LciPwdWiederholen
        '
        Me.LciPwdWiederholen.Control = Me.PwdWiederholung
        Me.LciPwdWiederholen.ImageOptions.Image = CType(resources.GetObject("LciPwdWiederholen.ImageOptions.Image"), System.Drawing.Image)
        Me.LciPwdWiederholen.Location = New System.Drawing.Point(0, 79)
        Me.LciPwdWiederholen.Name = "LciPwdWiederholen"
        Me.LciPwdWiederholen.Size = New System.Drawing.Size(294, 24)
        Me.LciPwdWiederholen.Text = "Kennwort wiederholen:"
        Me.LciPwdWiederholen.TextSize = New System.Drawing.Size(132, 16)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.LblUe
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 7)
        Me.LayoutControlItem4.Size = New System.Drawing.Size(294, 25)
        Me.LayoutControlItem4.Text = "Titel"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.btnOK
        Me.LayoutControlItem5.CustomizationFormText = "übernehmen"
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 109)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(294, 26)
        Me.LayoutControlItem5.Text = " "
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(132, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 103)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(1, 1)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(294, 6)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LcgPwdAlt
        '
        Me.LcgPwdAlt.GroupBordersVisible = False
        Me.LcgPwdAlt.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciPwdAlt, Me.SimpleSeparator1})
        Me.LcgPwdAlt.Location = New System.Drawing.Point(0, 25)
        Me.LcgPwdAlt.Name = "LcgPwdAlt"
        Me.LcgPwdAlt.Size = New System.Drawing.Size(294, 28)
        '
        'LciPwdAlt
        '
        Me.LciPwdAlt.Control = Me.PwdOld
        Me.LciPwdAlt.ImageOptions.SvgImage = My.Resources.Resources.security_key
        Me.LciPwdAlt.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.LciPwdAlt.Location = New System.Drawing.Point(0, 0)
        Me.LciPwdAlt.Name = "LciPwdAlt"
        Me.LciPwdAlt.Size = New System.Drawing.Size(294, 26)
        Me.LciPwdAlt.Text = "Kennwort bisher:"
        Me.LciPwdAlt.TextSize = New System.Drawing.Size(132, 16)
        '
        'SimpleSeparator1
        '
        Me.SimpleSeparator1.AllowHotTrack = False
        Me.SimpleSeparator1.Location = New System.Drawing.Point(0, 26)
        Me.SimpleSeparator1.Name = "SimpleSeparator1"
        Me.SimpleSeparator1.Size = New System.Drawing.Size(294, 2)
        '
        'AutoLay
        '
        Me.AutoLay.ContainerControl = Me
        Me.AutoLay.Tag = Nothing
        Me.AutoLay.TagKennung = ""
        '
        '_FormInfos
        '
        Me._FormInfos.SchliessenBeiESC = True
        '
        'fPasswordEditForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoLay.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("fPasswordEditForm", True, CType(0, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum), "", True, False))
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(314, 155)
        Me.Controls.Add(Me.lacMain)
        Me.IconOptions.Icon = CType(resources.GetObject("fPasswordEditForm.IconOptions.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fPasswordEditForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Kennwort ändern"
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lacMain.ResumeLayout(False)
        CType(Me.PwdOld.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PwdWiederholung.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PwdNew.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciPwdNeu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciPwdWiederholen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LcgPwdAlt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciPwdAlt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoLay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lacMain As Controls.tLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents AutoLay As Components.AutoLayoutProviderDx
    Public WithEvents PwdWiederholung As DevExpress.XtraEditors.TextEdit
    Public WithEvents PwdNew As Controls.PasswordEdit
    Public WithEvents btnOK As DevExpress.XtraEditors.SimpleButton
    Public WithEvents PwdOld As Controls.PasswordEdit
    Public WithEvents LciPwdNeu As DevExpress.XtraLayout.LayoutControlItem
    Public WithEvents LciPwdWiederholen As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleSeparator1 As DevExpress.XtraLayout.SimpleSeparator
    Public WithEvents LciPwdAlt As DevExpress.XtraLayout.LayoutControlItem
    Public WithEvents LcgPwdAlt As DevExpress.XtraLayout.LayoutControlGroup
    Public WithEvents LblUe As DevExpress.XtraEditors.LabelControl
End Class

End Namespace
