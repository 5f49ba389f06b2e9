Namespace Dx.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditHexKeyForm
    Inherits fBaseDx

    'Überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditHexKeyForm))
        Me.btn_OK = New DevExpress.XtraEditors.SimpleButton()
        Me.TLayoutControl1 = New DorraLor.Dx.Controls.tLayoutControl()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnCreteNew = New DevExpress.XtraEditors.SimpleButton()
        Me.HexKeyString = New DevExpress.XtraEditors.MemoEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciCreate = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciKeySize = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LciCancel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciOk = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.KeySize = New DevExpress.XtraEditors.SpinEdit()
        CType(Me.TLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TLayoutControl1.SuspendLayout()
        CType(Me.HexKeyString.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciCreate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciKeySize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KeySize.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_OK
        '
        Me.btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_OK.AutoWidthInLayoutControl = True
        Me.btn_OK.ImageOptions.SvgImage = CType(resources.GetObject("btn_OK.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.btn_OK.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.btn_OK.Location = New System.Drawing.Point(278, 179)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(89, 22)
        Me.btn_OK.StyleController = Me.TLayoutControl1
        Me.btn_OK.TabIndex = 0
        Me.btn_OK.Text = "Übernehmen"
        '
        'TLayoutControl1
        '
        Me.TLayoutControl1.Controls.Add(Me.btnCancel)
        Me.TLayoutControl1.Controls.Add(Me.btn_OK)
        Me.TLayoutControl1.Controls.Add(Me.BtnCreteNew)
        Me.TLayoutControl1.Controls.Add(Me.HexKeyString)
        Me.TLayoutControl1.Controls.Add(Me.KeySize)
        Me.TLayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.TLayoutControl1.Name = "TLayoutControl1"
        Me.TLayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(573, 0, 600, 600)
        Me.TLayoutControl1.Root = Me.Root
        Me.TLayoutControl1.Size = New System.Drawing.Size(463, 213)
        Me.TLayoutControl1.TabIndex = 5
        Me.TLayoutControl1.Text = "TLayoutControl1"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AutoWidthInLayoutControl = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ImageOptions.SvgImage = CType(resources.GetObject("btnCancel.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.btnCancel.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.btnCancel.Location = New System.Drawing.Point(371, 179)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 22)
        Me.btnCancel.StyleController = Me.TLayoutControl1
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Abbrechen"
        '
        'BtnCreteNew
        '
        Me.BtnCreteNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCreteNew.AutoWidthInLayoutControl = True
        Me.BtnCreteNew.ImageOptions.SvgImage = CType(resources.GetObject("BtnCreteNew.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BtnCreteNew.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.BtnCreteNew.Location = New System.Drawing.Point(201, 179)
        Me.BtnCreteNew.Name = "BtnCreteNew"
        Me.BtnCreteNew.Size = New System.Drawing.Size(73, 22)
        Me.BtnCreteNew.StyleController = Me.TLayoutControl1
        Me.BtnCreteNew.TabIndex = 5
        Me.BtnCreteNew.Text = "Erzeugen"
        '
        'HexKeyString
        '
        Me.HexKeyString.Location = New System.Drawing.Point(12, 28)
        Me.HexKeyString.Name = "HexKeyString"
        Me.HexKeyString.Size = New System.Drawing.Size(439, 137)
        Me.HexKeyString.StyleController = Me.TLayoutControl1
        Me.HexKeyString.TabIndex = 3
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LciCreate, Me.LciKeySize, Me.EmptySpaceItem1, Me.LciCancel, Me.LciOk, Me.EmptySpaceItem2})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(463, 213)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.HexKeyString
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(443, 157)
        Me.LayoutControlItem1.Text = "Hex-Key"
        Me.LayoutControlItem1.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(41, 13)
        '
        'LciCreate
        '
        Me.LciCreate.Control = Me.BtnCreteNew
        Me.LciCreate.Location = New System.Drawing.Point(189, 167)
        Me.LciCreate.Name = "LciCreate"
        Me.LciCreate.Size = New System.Drawing.Size(77, 26)
        Me.LciCreate.Text = "Erzeugen"
        Me.LciCreate.TextSize = New System.Drawing.Size(0, 0)
        Me.LciCreate.TextVisible = False
        '
        'LciKeySize
        '
        Me.LciKeySize.Control = Me.KeySize
        Me.LciKeySize.Location = New System.Drawing.Point(0, 167)
        Me.LciKeySize.MinSize = New System.Drawing.Size(50, 25)
        Me.LciKeySize.Name = "LciKeySize"
        Me.LciKeySize.Size = New System.Drawing.Size(81, 26)
        Me.LciKeySize.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LciKeySize.Text = "Keysize:"
        Me.LciKeySize.TextSize = New System.Drawing.Size(41, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(81, 167)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(108, 26)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LciCancel
        '
        Me.LciCancel.Control = Me.btnCancel
        Me.LciCancel.Location = New System.Drawing.Point(359, 167)
        Me.LciCancel.Name = "LciCancel"
        Me.LciCancel.Size = New System.Drawing.Size(84, 26)
        Me.LciCancel.TextSize = New System.Drawing.Size(0, 0)
        Me.LciCancel.TextVisible = False
        '
        'LciOk
        '
        Me.LciOk.Control = Me.btn_OK
        Me.LciOk.Location = New System.Drawing.Point(266, 167)
        Me.LciOk.Name = "LciOk"
        Me.LciOk.Size = New System.Drawing.Size(93, 26)
        Me.LciOk.TextSize = New System.Drawing.Size(0, 0)
        Me.LciOk.TextVisible = False
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 157)
        Me.EmptySpaceItem2.MaxSize = New System.Drawing.Size(0, 10)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(10, 10)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(443, 10)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'KeySize
        '
        Me.KeySize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.KeySize.Location = New System.Drawing.Point(57, 179)
        Me.KeySize.Name = "KeySize"
        Me.KeySize.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.KeySize.Properties.IsFloatValue = False
        Me.KeySize.Properties.MaskSettings.Set("mask", "N00")
        Me.KeySize.Properties.ReadOnly = True
        Me.KeySize.Size = New System.Drawing.Size(32, 20)
        Me.KeySize.StyleController = Me.TLayoutControl1
        Me.KeySize.TabIndex = 5
        '
        'EditHexKeyForm
        '
        Me._FormInfos.SchliessenBeiESC = True
        Me.AcceptButton = Me.btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(463, 213)
        Me.Controls.Add(Me.TLayoutControl1)
        Me.IconOptions.SvgImage = CType(resources.GetObject("EditHexKeyForm.IconOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Name = "EditHexKeyForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Hexadecimaler Key"
        CType(Me.TLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TLayoutControl1.ResumeLayout(False)
        CType(Me.HexKeyString.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciCreate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciKeySize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KeySize.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_OK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents HexKeyString As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents BtnCreteNew As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TLayoutControl1 As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciKeySize As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciCreate As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciCancel As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciOk As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents KeySize As DevExpress.XtraEditors.SpinEdit
End Class
End Namespace
