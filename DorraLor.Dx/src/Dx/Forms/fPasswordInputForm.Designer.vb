Namespace Dx.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fPasswordInputForm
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
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fPasswordInputForm))
        Me.lacMain = New DorraLor.Dx.Controls.tLayoutControl()
        Me.btnOK = New DevExpress.XtraEditors.SimpleButton()
        Me.LblUe = New DevExpress.XtraEditors.LabelControl()
        Me.Pwd1 = New DorraLor.Dx.Controls.PasswordEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.AutoLay = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lacMain.SuspendLayout()
        CType(Me.Pwd1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoLay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lacMain
        '
        Me.AutoLay.SetAutoLayout(Me.lacMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lacMain", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.tKleinsteWerte, "", True, False))
        Me.lacMain.Controls.Add(Me.btnOK)
        Me.lacMain.Controls.Add(Me.LblUe)
        Me.lacMain.Controls.Add(Me.Pwd1)
        Me.lacMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lacMain.Location = New System.Drawing.Point(0, 0)
        Me.lacMain.Name = "lacMain"
        Me.lacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(558, 441, 600, 600)
        Me.lacMain.Root = Me.LayoutControlGroup1
        Me.lacMain.Size = New System.Drawing.Size(310, 103)
        Me.lacMain.TabIndex = 1
        Me.lacMain.Text = "TLayoutControl1"
        '
        'btnOK
        '
        Me.btnOK.ImageOptions.Image = My.Resources.Resources.check_16
        Me.btnOK.Location = New System.Drawing.Point(87, 69)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(211, 22)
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
        Me.LblUe.Size = New System.Drawing.Size(286, 16)
        Me.LblUe.StyleController = Me.lacMain
        Me.LblUe.TabIndex = 7
        Me.LblUe.Text = "Kennwort eingeben"
        '
        'Pwd1
        '
        Me.Pwd1.Location = New System.Drawing.Point(87, 37)
        Me.Pwd1.Name = "Pwd1"
        EditorButtonImageOptions1.Image = CType(resources.GetObject("EditorButtonImageOptions1.Image"), System.Drawing.Image)
        Me.Pwd1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Kennwort zeigen", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", "PWDButtom", Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.Pwd1.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.Pwd1.Properties.ValidateOnEnterKey = True
        Me.Pwd1.Size = New System.Drawing.Size(211, 22)
        Me.Pwd1.StyleController = Me.lacMain
        Me.Pwd1.TabIndex = 4
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.EmptySpaceItem2})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(310, 103)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.Pwd1
        Me.LayoutControlItem1.ImageOptions.Image = CType(resources.GetObject("LayoutControlItem1.ImageOptions.Image"), System.Drawing.Image)
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 25)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(290, 26)
        Me.LayoutControlItem1.Text = "Kennwort:"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(71, 16)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.LblUe
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 7)
        Me.LayoutControlItem4.Size = New System.Drawing.Size(290, 25)
        Me.LayoutControlItem4.Text = "Titel"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.btnOK
        Me.LayoutControlItem5.CustomizationFormText = "übernehmen"
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 57)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(290, 26)
        Me.LayoutControlItem5.Text = " "
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(71, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 51)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(1, 1)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(290, 6)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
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
        'fPasswordInputForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoLay.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("fPasswordInputForm", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.tNIX, "", True, False))
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(310, 103)
        Me.Controls.Add(Me.lacMain)
        Me.IconOptions.Icon = CType(resources.GetObject("fPasswordInputForm.IconOptions.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fPasswordInputForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Kennwort eingeben"
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lacMain.ResumeLayout(False)
        CType(Me.Pwd1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoLay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lacMain As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents AutoLay As DorraLor.Dx.Components.AutoLayoutProviderDx
    Public WithEvents LblUe As DevExpress.XtraEditors.LabelControl
    Public WithEvents Pwd1 As DorraLor.Dx.Controls.PasswordEdit
    Public WithEvents btnOK As DevExpress.XtraEditors.SimpleButton
End Class
End Namespace
