Imports DorraLor.Dx.Controls
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout
Imports DevExpress.Utils
Namespace Xpo.WinForms.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class fSqlSelectXml
    Inherits DorraLor.Dx.Forms.fBaseDx

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fSqlSelectXml))
        Me.LacSqlSelectXml = New DorraLor.Dx.Controls.tLayoutControl()
        Me.MemoXml = New DevExpress.XtraEditors.MemoEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciDbQueryXml = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BtnTest = New DevExpress.XtraBars.BarButtonItem()
        Me.btnOk = New DevExpress.XtraBars.BarButtonItem()
        Me.lblUe = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.LacSqlSelectXml, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacSqlSelectXml.SuspendLayout()
        CType(Me.MemoXml.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDbQueryXml, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LacSqlSelectXml
        '
        Me.LacSqlSelectXml.Controls.Add(Me.MemoXml)
        Me.LacSqlSelectXml.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacSqlSelectXml.Location = New System.Drawing.Point(0, 39)
        Me.LacSqlSelectXml.Name = "LacSqlSelectXml"
        Me.LacSqlSelectXml.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(369, 284, 599, 549)
        Me.LacSqlSelectXml.OptionsSerialization.RestoreLayoutItemCustomizationFormText = False
        Me.LacSqlSelectXml.OptionsSerialization.RestoreLayoutItemText = False
        Me.LacSqlSelectXml.Root = Me.LayoutControlGroup1
        Me.LacSqlSelectXml.Size = New System.Drawing.Size(769, 377)
        Me.LacSqlSelectXml.TabIndex = 6
        Me.LacSqlSelectXml.Text = "LayoutControl1"
        '
        'MemoXml
        '
        Me.MemoXml.Location = New System.Drawing.Point(0, 0)
        Me.MemoXml.Name = "MemoXml"
        Me.MemoXml.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.MemoXml.Size = New System.Drawing.Size(769, 377)
        Me.MemoXml.StyleController = Me.LacSqlSelectXml
        Me.MemoXml.TabIndex = 7
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciDbQueryXml})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(769, 377)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'lciDbQueryXml
        '
        Me.lciDbQueryXml.AppearanceItemCaption.Options.UseTextOptions = True
        Me.lciDbQueryXml.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lciDbQueryXml.Control = Me.MemoXml
        Me.lciDbQueryXml.Location = New System.Drawing.Point(0, 0)
        Me.lciDbQueryXml.Name = "lciDbQueryXml"
        Me.lciDbQueryXml.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lciDbQueryXml.Size = New System.Drawing.Size(769, 377)
        Me.lciDbQueryXml.Text = "#DbQueryXml"
        Me.lciDbQueryXml.TextLocation = DevExpress.Utils.Locations.Right
        Me.lciDbQueryXml.TextSize = New System.Drawing.Size(0, 0)
        Me.lciDbQueryXml.TextVisible = False
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnOk, Me.BarStaticItem1, Me.lblUe, Me.BtnTest})
        Me.BarManager1.MaxItemId = 10
        '
        'Bar1
        '
        Me.Bar1.BarItemVertIndent = 0
        Me.Bar1.BarName = "Befehle"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnTest), New DevExpress.XtraBars.LinkPersistInfo(Me.btnOk), New DevExpress.XtraBars.LinkPersistInfo(Me.lblUe), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawBorder = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Befehle"
        '
        'BtnTest
        '
        Me.BtnTest.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.BtnTest.Caption = "Syntax-Test"
        Me.BtnTest.Hint = "überprüft gültigen xml-Text"
        Me.BtnTest.Id = 9
        Me.BtnTest.ImageOptions.Image = Global.DorraLor.Images.Bitmaps.spellcheck_16
        Me.BtnTest.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.BtnTest.ItemAppearance.Normal.Options.UseFont = True
        Me.BtnTest.Name = "BtnTest"
        Me.BtnTest.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnOk
        '
        Me.btnOk.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.btnOk.Caption = "übernehmen"
        Me.btnOk.Id = 0
        Me.btnOk.ImageOptions.Image = Global.DorraLor.Images.Bitmaps.check_16
        Me.btnOk.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.btnOk.ItemAppearance.Normal.Options.UseFont = True
        Me.btnOk.Name = "btnOk"
        Me.btnOk.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'lblUe
        '
        Me.lblUe.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Near
        Me.lblUe.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblUe.Caption = "Abfrage - xml"
        Me.lblUe.Id = 8
        Me.lblUe.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.lblUe.ItemAppearance.Normal.Options.UseFont = True
        Me.lblUe.Name = "lblUe"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.BarStaticItem1.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.BarStaticItem1.Id = 2
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(769, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 416)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(769, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 377)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(769, 39)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 377)
        '
        'fSqlSelectXml
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(769, 416)
        Me.Controls.Add(Me.LacSqlSelectXml)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "fSqlSelectXml"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Abfrage-Xml"
        CType(Me.LacSqlSelectXml, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacSqlSelectXml.ResumeLayout(False)
        CType(Me.MemoXml.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDbQueryXml, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LacSqlSelectXml As tLayoutControl
    Friend WithEvents LayoutControlGroup1 As LayoutControlGroup
    Friend WithEvents MemoXml As MemoEdit
    Friend WithEvents BarManager1 As BarManager
    Friend WithEvents Bar1 As Bar
    Friend WithEvents barDockControlTop As BarDockControl
    Friend WithEvents barDockControlBottom As BarDockControl
    Friend WithEvents barDockControlLeft As BarDockControl
    Friend WithEvents barDockControlRight As BarDockControl
    Friend WithEvents btnOk As BarButtonItem
    Friend WithEvents BarStaticItem1 As BarStaticItem
    Friend WithEvents lblUe As BarStaticItem
    Friend WithEvents lciDbQueryXml As LayoutControlItem
    Friend WithEvents BtnTest As BarButtonItem
End Class
End Namespace
