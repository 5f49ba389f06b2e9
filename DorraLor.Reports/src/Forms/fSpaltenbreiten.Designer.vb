Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSpaltenbreiten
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fSpaltenbreiten))
        Me.lac_Main = New DorraLor.Dx.Controls.tLayoutControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.ModeColumnAnpassen = New DevExpress.XtraEditors.RadioGroup()
        Me.GesamtBreite = New DevExpress.XtraEditors.SpinEdit()
        Me.btnUebernehmen = New DevExpress.XtraEditors.SimpleButton()
        Me.GrdCells = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.GvCells = New DorraLor.Dx.Controls.Grid.TView()
        Me.NavCells = New DorraLor.Dx.Controls.NavBar.TNavBar()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgZeile = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AuLay = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.lac_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lac_Main.SuspendLayout()
        CType(Me.ModeColumnAnpassen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GesamtBreite.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdCells, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GvCells, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavCells, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgZeile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AuLay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lac_Main
        '
        Me.AuLay.SetAutoLayout(Me.lac_Main, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lac_Main", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Pixel, "", True, False))
        Me.lac_Main.Controls.Add(Me.LabelControl1)
        Me.lac_Main.Controls.Add(Me.ModeColumnAnpassen)
        Me.lac_Main.Controls.Add(Me.GesamtBreite)
        Me.lac_Main.Controls.Add(Me.btnUebernehmen)
        Me.lac_Main.Controls.Add(Me.GrdCells)
        Me.lac_Main.Controls.Add(Me.NavCells)
        Me.lac_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lac_Main.Location = New System.Drawing.Point(0, 0)
        Me.lac_Main.Name = "lac_Main"
        Me.lac_Main.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(384, 445, 450, 400)
        Me.lac_Main.Root = Me.LayoutControlGroup1
        Me.lac_Main.Size = New System.Drawing.Size(398, 518)
        Me.lac_Main.TabIndex = 5
        Me.lac_Main.Text = "TLayoutControl1"
        '
        'LabelControl1
        '
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl1.Location = New System.Drawing.Point(7, 135)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(384, 26)
        Me.LabelControl1.StyleController = Me.lac_Main
        Me.LabelControl1.TabIndex = 40
        Me.LabelControl1.Text = "In der Darstellung werden die Spalten evtl. erweitert um den Text einzupassen (bei" &
    " 'KannWachsen'=True)."
        '
        'ModeColumnAnpassen
        '
        Me.ModeColumnAnpassen.Location = New System.Drawing.Point(141, 62)
        Me.ModeColumnAnpassen.Name = "ModeColumnAnpassen"
        Me.ModeColumnAnpassen.Properties.Columns = 1
        Me.ModeColumnAnpassen.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(1, Byte), "alle gleiche Breite"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(2, Byte), "neue Breite relativ zur alten Breite")})
        Me.ModeColumnAnpassen.Size = New System.Drawing.Size(238, 57)
        Me.ModeColumnAnpassen.StyleController = Me.lac_Main
        Me.ModeColumnAnpassen.TabIndex = 39
        '
        'GesamtBreite
        '
        Me.GesamtBreite.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.GesamtBreite.Location = New System.Drawing.Point(141, 38)
        Me.GesamtBreite.Name = "GesamtBreite"
        Me.GesamtBreite.Properties.IsFloatValue = False
        Me.GesamtBreite.Properties.Mask.EditMask = "N00"
        Me.GesamtBreite.Size = New System.Drawing.Size(76, 20)
        Me.GesamtBreite.StyleController = Me.lac_Main
        Me.GesamtBreite.TabIndex = 37
        '
        'btnUebernehmen
        '
        Me.btnUebernehmen.Appearance.Font = New System.Drawing.Font("Tahoma", 15.0!)
        Me.btnUebernehmen.Appearance.Options.UseFont = True
        Me.btnUebernehmen.ImageOptions.Image = My.Resources.Resources.arrow_right_blue_32x32_32
        Me.btnUebernehmen.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btnUebernehmen.Location = New System.Drawing.Point(7, 473)
        Me.btnUebernehmen.Name = "btnUebernehmen"
        Me.btnUebernehmen.Size = New System.Drawing.Size(384, 38)
        Me.btnUebernehmen.StyleController = Me.lac_Main
        Me.btnUebernehmen.TabIndex = 36
        Me.btnUebernehmen.Text = "übernehmen"
        '
        'GrdCells
        '
        Me.AuLay.SetAutoLayout(Me.GrdCells, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdCells", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Pixel, "", True, False))
        Me.GrdCells.Location = New System.Drawing.Point(5, 182)
        Me.GrdCells.MainView = Me.GvCells
        Me.GrdCells.Name = "GrdCells"
        Me.GrdCells.Size = New System.Drawing.Size(388, 289)
        Me.GrdCells.TabIndex = 34
        Me.GrdCells.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvCells})
        '
        'GvCells
        '
        Me.GvCells.GridControl = Me.GrdCells
        Me.GvCells.Name = "GvCells"
        Me.GvCells.OptionsLayout.StoreAllOptions = True
        Me.GvCells.OptionsLayout.StoreDataSettings = False
        Me.GvCells.OptionsView.ShowGroupPanel = False
        '
        'NavCells
        '
        Me.NavCells.Location = New System.Drawing.Point(7, 165)
        Me.NavCells.Margin = New System.Windows.Forms.Padding(0)
        Me.NavCells.Name = "NavCells"
        Me.NavCells.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.NavCells.Size = New System.Drawing.Size(384, 17)
        Me.NavCells.TabIndex = 35
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem5, Me.lcgZeile})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(398, 518)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.NavCells
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 158)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 0)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(388, 19)
        Me.LayoutControlItem1.Text = "Nav"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.GrdCells
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 177)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem2.Size = New System.Drawing.Size(388, 289)
        Me.LayoutControlItem2.Text = "View"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.btnUebernehmen
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 466)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(388, 42)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.LabelControl1
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 128)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(388, 30)
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'lcgZeile
        '
        Me.lcgZeile.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem4, Me.EmptySpaceItem2, Me.LayoutControlItem6})
        Me.lcgZeile.Location = New System.Drawing.Point(0, 0)
        Me.lcgZeile.Name = "lcgZeile"
        Me.lcgZeile.Size = New System.Drawing.Size(388, 128)
        Me.lcgZeile.Text = "Zeile"
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.GesamtBreite
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(202, 24)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(202, 24)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(202, 24)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.Text = "Gesamtbreite (in Pixel):"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(118, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(202, 0)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(162, 24)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.ModeColumnAnpassen
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(364, 61)
        Me.LayoutControlItem6.Text = "Mode Spalten anpassen:"
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(118, 13)
        '
        'AuLay
        '
        Me.AuLay.ContainerControl = Me
        Me.AuLay.Tag = Nothing
        Me.AuLay.TagKennung = ""
        Me.AuLay.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("fSpaltenbreiten", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Pixel, "", True, False))
        '
        'fSpaltenbreiten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(398, 518)
        Me.Controls.Add(Me.lac_Main)
        Me.IconOptions.Icon = My.Resources.Resources.ChartDesigner
        Me.IconOptions.SvgImage = CType(resources.GetObject("fSpaltenbreiten.IconOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Name = "fSpaltenbreiten"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Spaltenbreiten"
        CType(Me.lac_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lac_Main.ResumeLayout(False)
        CType(Me.ModeColumnAnpassen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GesamtBreite.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdCells, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GvCells, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavCells, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgZeile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AuLay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lac_Main As Dx.Controls.tLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents btnUebernehmen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GrdCells As Dx.Controls.Grid.tGrid
    Friend WithEvents GvCells As Dx.Controls.Grid.TView
    Friend WithEvents NavCells As Dx.Controls.NavBar.TNavBar
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GesamtBreite As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents AuLay As Dx.Components.AutoLayoutProviderDx
    Friend WithEvents ModeColumnAnpassen As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgZeile As DevExpress.XtraLayout.LayoutControlGroup
End Class
End Namespace
