Namespace Dx.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditSizeForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditSizeForm))
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        Me.lacMain = New DorraLor.Dx.Controls.tLayoutControl()
        Me.BtnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.SpinHeight = New DevExpress.XtraEditors.SpinEdit()
        Me.SpinWidth = New DevExpress.XtraEditors.SpinEdit()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LciHeight = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciWidth = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lacMain.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinHeight.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinWidth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        Me.LayProv.SetAutoLayout(Me.lacMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("EditSizeLayout", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.KEY, "", True, False))
        '
        'lacMain
        '
        Me.lacMain.Controls.Add(Me.SpinWidth)
        Me.lacMain.Controls.Add(Me.SpinHeight)
        Me.lacMain.Controls.Add(Me.BtnOk)
        Me.lacMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lacMain.Location = New System.Drawing.Point(0, 0)
        Me.lacMain.Name = "lacMain"
        Me.lacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(239, 233, 600, 600)
        Me.lacMain.Root = Me.LayoutControlGroup1
        Me.lacMain.Size = New System.Drawing.Size(226, 115)
        Me.lacMain.TabIndex = 0
        Me.lacMain.Text = "DataLayoutControl1"
        '
        'BtnOk
        '
        Me.BtnOk.AutoWidthInLayoutControl = True
        Me.BtnOk.ImageOptions.SvgImage = CType(resources.GetObject("BtnOk.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BtnOk.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.BtnOk.Location = New System.Drawing.Point(126, 81)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(88, 22)
        Me.BtnOk.StyleController = Me.lacMain
        Me.BtnOk.TabIndex = 7
        Me.BtnOk.Text = "übernehmen"
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(226, 115)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.EmptySpaceItem1, Me.EmptySpaceItem2, Me.LciHeight, Me.LciWidth})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(206, 95)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.BtnOk
        Me.LayoutControlItem1.CustomizationFormText = "Ok"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(114, 69)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(92, 26)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 69)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(114, 26)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'SpinHeight
        '
        Me.SpinHeight.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SpinHeight.Location = New System.Drawing.Point(78, 12)
        Me.SpinHeight.Name = "SpinHeight"
        Me.SpinHeight.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SpinHeight.Size = New System.Drawing.Size(136, 20)
        Me.SpinHeight.StyleController = Me.lacMain
        Me.SpinHeight.TabIndex = 8
        '
        'SpinWidth
        '
        Me.SpinWidth.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SpinWidth.Location = New System.Drawing.Point(78, 36)
        Me.SpinWidth.Name = "SpinWidth"
        Me.SpinWidth.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SpinWidth.Size = New System.Drawing.Size(136, 20)
        Me.SpinWidth.StyleController = Me.lacMain
        Me.SpinWidth.TabIndex = 9
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 48)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(206, 21)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LciHeight
        '
        Me.LciHeight.Control = Me.SpinHeight
        Me.LciHeight.Location = New System.Drawing.Point(0, 0)
        Me.LciHeight.Name = "LciHeight"
        Me.LciHeight.Size = New System.Drawing.Size(206, 24)
        Me.LciHeight.Text = "Länge/Höhe:"
        Me.LciHeight.TextSize = New System.Drawing.Size(62, 13)
        '
        'LciWidth
        '
        Me.LciWidth.Control = Me.SpinWidth
        Me.LciWidth.Location = New System.Drawing.Point(0, 24)
        Me.LciWidth.Name = "LciWidth"
        Me.LciWidth.Size = New System.Drawing.Size(206, 24)
        Me.LciWidth.Text = "Breite:"
        Me.LciWidth.TextSize = New System.Drawing.Size(62, 13)
        '
        '_FormInfos
        '
        Me._FormInfos.SchliessenBeiESC = True
        '
        'LayProv
        '
        Me.LayProv.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("EditSizeForm", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.NONE, "", True, False))
        '
        'EditSizeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(226, 115)
        Me.Controls.Add(Me.lacMain)
        Me.IconOptions.Image = CType(resources.GetObject("EditSizeForm.IconOptions.Image"), System.Drawing.Image)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditSizeForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Kopieren-Auswahl"
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lacMain.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinHeight.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinWidth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
    Friend WithEvents lacMain As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BtnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents SpinWidth As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents SpinHeight As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LciHeight As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciWidth As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
