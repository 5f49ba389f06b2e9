Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcBuildQuery
    Inherits DorraLor.Dx.Controls.Base.ucBaseDx

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcBuildQuery))
        Me.LacSqlSelectBuild = New DorraLor.Dx.Controls.tLayoutControl()
        Me.txtQueryStringClone = New DevExpress.XtraEditors.MemoEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LciQueryStringClone = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BtnBuild = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnEdit = New DevExpress.XtraBars.BarCheckItem()
        Me.BtnTest = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.BtnReset = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.LacSqlSelectBuild, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacSqlSelectBuild.SuspendLayout()
        CType(Me.txtQueryStringClone.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciQueryStringClone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LacSqlSelectBuild
        '
        Me.LacSqlSelectBuild.Controls.Add(Me.txtQueryStringClone)
        Me.LacSqlSelectBuild.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacSqlSelectBuild.Location = New System.Drawing.Point(0, 25)
        Me.LacSqlSelectBuild.Name = "LacSqlSelectBuild"
        Me.LacSqlSelectBuild.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(369, 284, 599, 549)
        Me.LacSqlSelectBuild.OptionsSerialization.RestoreLayoutItemCustomizationFormText = False
        Me.LacSqlSelectBuild.OptionsSerialization.RestoreLayoutItemText = False
        Me.LacSqlSelectBuild.Root = Me.LayoutControlGroup1
        Me.LacSqlSelectBuild.Size = New System.Drawing.Size(785, 429)
        Me.LacSqlSelectBuild.TabIndex = 6
        Me.LacSqlSelectBuild.Text = "LayoutControl1"
        '
        'txtQueryStringClone
        '
        Me.txtQueryStringClone.Location = New System.Drawing.Point(0, 0)
        Me.txtQueryStringClone.Name = "txtQueryStringClone"
        Me.txtQueryStringClone.Size = New System.Drawing.Size(785, 429)
        Me.txtQueryStringClone.StyleController = Me.LacSqlSelectBuild
        Me.txtQueryStringClone.TabIndex = 8
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciQueryStringClone})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(785, 429)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LciQueryStringClone
        '
        Me.LciQueryStringClone.Control = Me.txtQueryStringClone
        Me.LciQueryStringClone.Location = New System.Drawing.Point(0, 0)
        Me.LciQueryStringClone.Name = "LciQueryStringClone"
        Me.LciQueryStringClone.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LciQueryStringClone.Size = New System.Drawing.Size(785, 429)
        Me.LciQueryStringClone.Text = "QueryString"
        Me.LciQueryStringClone.TextSize = New System.Drawing.Size(0, 0)
        Me.LciQueryStringClone.TextVisible = False
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BtnBuild, Me.BtnTest, Me.BarStaticItem1, Me.BtnSave, Me.BtnReset, Me.BtnEdit})
        Me.BarManager1.MaxItemId = 12
        '
        'Bar1
        '
        Me.Bar1.BarItemVertIndent = 0
        Me.Bar1.BarName = "Befehle"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnBuild), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnTest, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnReset), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnSave)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawBorder = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Befehle"
        '
        'BtnBuild
        '
        Me.BtnBuild.Caption = "Bauen"
        Me.BtnBuild.Hint = "Abfrage per Dialog bearbeiten"
        Me.BtnBuild.Id = 0
        Me.BtnBuild.ImageOptions.Image = CType(resources.GetObject("BtnBuild.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnBuild.ImageOptions.LargeImage = CType(resources.GetObject("BtnBuild.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BtnBuild.Name = "BtnBuild"
        Me.BtnBuild.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BtnEdit
        '
        Me.BtnEdit.Caption = "Bearbeiten"
        Me.BtnEdit.Hint = "manuelles Bearbeiten ja/nein"
        Me.BtnEdit.Id = 11
        Me.BtnEdit.Name = "BtnEdit"
        Me.BtnEdit.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BtnTest
        '
        Me.BtnTest.Caption = "Ausführen"
        Me.BtnTest.Hint = "Abfrage ausführen und Ergebnis in Tabelle anzeigen"
        Me.BtnTest.Id = 1
        Me.BtnTest.ImageOptions.Image = CType(resources.GetObject("BtnTest.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnTest.Name = "BtnTest"
        Me.BtnTest.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.BarStaticItem1.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.BarStaticItem1.Caption = " "
        Me.BarStaticItem1.Id = 2
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'BtnReset
        '
        Me.BtnReset.Caption = "Reset"
        Me.BtnReset.Hint = "zuücksetzen"
        Me.BtnReset.Id = 10
        Me.BtnReset.ImageOptions.Image = CType(resources.GetObject("BtnReset.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnReset.ImageOptions.LargeImage = CType(resources.GetObject("BtnReset.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BtnReset.Name = "BtnReset"
        Me.BtnReset.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BtnSave
        '
        Me.BtnSave.Caption = "Speichern"
        Me.BtnSave.Id = 8
        Me.BtnSave.ImageOptions.Image = CType(resources.GetObject("BtnSave.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(785, 25)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 454)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(785, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 25)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 429)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(785, 25)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 429)
        '
        'UcBuildQuery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacSqlSelectBuild)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "UcBuildQuery"
        Me.Size = New System.Drawing.Size(785, 454)
        CType(Me.LacSqlSelectBuild, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacSqlSelectBuild.ResumeLayout(False)
        CType(Me.txtQueryStringClone.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciQueryStringClone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents LacSqlSelectBuild As DorraLor.Dx.Controls.tLayoutControl
    Public WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Public WithEvents Bar1 As DevExpress.XtraBars.Bar
    Public WithEvents BtnBuild As DevExpress.XtraBars.BarButtonItem
    Public WithEvents BtnTest As DevExpress.XtraBars.BarButtonItem
    Public WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Public WithEvents BtnSave As DevExpress.XtraBars.BarButtonItem
    Public WithEvents BtnReset As DevExpress.XtraBars.BarButtonItem
    Public WithEvents txtQueryStringClone As DevExpress.XtraEditors.MemoEdit
    Public WithEvents LciQueryStringClone As DevExpress.XtraLayout.LayoutControlItem
    Public WithEvents BtnEdit As DevExpress.XtraBars.BarCheckItem

End Class
End Namespace
