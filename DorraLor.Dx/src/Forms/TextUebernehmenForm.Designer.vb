Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextUebernehmenForm
    Inherits DorraLor.Dx.Forms.fBaseDx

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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TextUebernehmenForm))
        Me.lacMain = New DorraLor.Dx.Controls.tLayoutControl()
        Me.BtnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.MemoEdit1 = New DevExpress.XtraEditors.MemoEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LciText = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciBtnOk = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lacMain.SuspendLayout()
        CType(Me.MemoEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciBtnOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayProv
        '
        Me.LayProv.SetAutoLayout(Me.lacMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lacMain", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Key, "", True, False))
        '
        'lacMain
        '
        Me.lacMain.Controls.Add(Me.BtnOk)
        Me.lacMain.Controls.Add(Me.MemoEdit1)
        Me.lacMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lacMain.Location = New System.Drawing.Point(0, 0)
        Me.lacMain.Name = "lacMain"
        Me.lacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(90, 687, 600, 600)
        Me.lacMain.Root = Me.LayoutControlGroup1
        Me.lacMain.Size = New System.Drawing.Size(712, 486)
        Me.lacMain.TabIndex = 0
        Me.lacMain.Text = "TLayoutControl1"
        '
        'BtnOk
        '
        Me.BtnOk.AutoWidthInLayoutControl = True
        Me.BtnOk.ImageOptions.SvgImage = CType(resources.GetObject("BtnOk.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BtnOk.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.BtnOk.Location = New System.Drawing.Point(617, 457)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(88, 22)
        Me.BtnOk.StyleController = Me.lacMain
        Me.BtnOk.TabIndex = 5
        Me.BtnOk.Text = "übernehmen"
        '
        'MemoEdit1
        '
        Me.MemoEdit1.Location = New System.Drawing.Point(7, 7)
        Me.MemoEdit1.Name = "MemoEdit1"
        Me.MemoEdit1.Size = New System.Drawing.Size(698, 446)
        Me.MemoEdit1.StyleController = Me.lacMain
        Me.MemoEdit1.TabIndex = 4
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciText, Me.LciBtnOk, Me.EmptySpaceItem1})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(712, 486)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LciText
        '
        Me.LciText.Control = Me.MemoEdit1
        Me.LciText.Location = New System.Drawing.Point(0, 0)
        Me.LciText.Name = "LciText"
        Me.LciText.Size = New System.Drawing.Size(702, 450)
        Me.LciText.TextSize = New System.Drawing.Size(0, 0)
        Me.LciText.TextVisible = False
        '
        'LciBtnOk
        '
        Me.LciBtnOk.Control = Me.BtnOk
        Me.LciBtnOk.Location = New System.Drawing.Point(610, 450)
        Me.LciBtnOk.Name = "LciBtnOk"
        Me.LciBtnOk.Size = New System.Drawing.Size(92, 26)
        Me.LciBtnOk.TextSize = New System.Drawing.Size(0, 0)
        Me.LciBtnOk.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 450)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(610, 26)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        Me.LayProv.ZusatzAll = Nothing
        '
        '_FormInfos
        '
        Me._FormInfos.SchliessenBeiESC = True
        '
        'TextUebernehmenForm
        '
        Me.LayProv.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("fTextUebernehmen", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Empty, "", True, False))
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(712, 486)
        Me.Controls.Add(Me.lacMain)
        Me.IconOptions.SvgImage = CType(resources.GetObject("TextUebernehmenForm.IconOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Name = "TextUebernehmenForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TextUebernehmen"
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lacMain.ResumeLayout(False)
        CType(Me.MemoEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciBtnOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lacMain As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
    Friend WithEvents BtnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents MemoEdit1 As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LciText As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LciBtnOk As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
End Class
End Namespace
