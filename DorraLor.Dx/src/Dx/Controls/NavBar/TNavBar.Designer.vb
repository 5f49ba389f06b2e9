Namespace Dx.Controls.NavBar
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TNavBar
  Inherits DorraLor.Dx.Controls.Base.ucBaseDx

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
    Me.Bm_NavBar2 = New DorraLor.Dx.Controls.BarManager.tBarManager(Me.components)
    Me.bar_TOP = New DevExpress.XtraBars.Bar()
    Me.TxtHeader = New DevExpress.XtraBars.BarStaticItem()
    Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
    CType(Me.Bm_NavBar2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'Bm_NavBar2
    '
    Me.Bm_NavBar2.AllowCustomization = False
    Me.Bm_NavBar2.AllowMoveBarOnToolbar = False
    Me.Bm_NavBar2.AllowQuickCustomization = False
    Me.Bm_NavBar2.AllowShowToolbarsPopup = False
    Me.Bm_NavBar2.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.bar_TOP})
    Me.Bm_NavBar2.CloseButtonAffectAllTabs = False
    Me.Bm_NavBar2.DockControls.Add(Me.barDockControlTop)
    Me.Bm_NavBar2.DockControls.Add(Me.barDockControlBottom)
    Me.Bm_NavBar2.DockControls.Add(Me.barDockControlLeft)
    Me.Bm_NavBar2.DockControls.Add(Me.barDockControlRight)
    Me.Bm_NavBar2.Form = Me
    Me.Bm_NavBar2.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.TxtHeader})
    Me.Bm_NavBar2.MaxItemId = 11
    Me.Bm_NavBar2.OptionsLayout.AllowAddNewItems = False
    Me.Bm_NavBar2.StatusBar = Me.bar_TOP
    '
    'bar_TOP
    '
    Me.bar_TOP.BarItemVertIndent = 0
    Me.bar_TOP.BarName = "Hauptmenü"
    Me.bar_TOP.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Top
    Me.bar_TOP.DockCol = 0
    Me.bar_TOP.DockRow = 0
    Me.bar_TOP.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
    Me.bar_TOP.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TxtHeader)})
    Me.bar_TOP.OptionsBar.AllowQuickCustomization = False
    Me.bar_TOP.OptionsBar.DrawBorder = False
    Me.bar_TOP.OptionsBar.DrawDragBorder = False
    Me.bar_TOP.OptionsBar.UseWholeRow = True
    Me.bar_TOP.Text = "Hauptmenü"
    '
    'TxtHeader
    '
    Me.TxtHeader.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
    Me.TxtHeader.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
    Me.TxtHeader.Caption = "Headertextg"
    Me.TxtHeader.Id = 7
    Me.TxtHeader.Name = "TxtHeader"
    Me.TxtHeader.Size = New System.Drawing.Size(32, 0)
    Me.TxtHeader.TextAlignment = System.Drawing.StringAlignment.Center
    Me.TxtHeader.Width = 32
    '
    'barDockControlTop
    '
    Me.barDockControlTop.CausesValidation = False
    Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
    Me.barDockControlTop.Location = New System.Drawing.Point(50, 0)
    Me.barDockControlTop.Manager = Me.Bm_NavBar2
    Me.barDockControlTop.Size = New System.Drawing.Size(563, 21)
    '
    'barDockControlBottom
    '
    Me.barDockControlBottom.CausesValidation = False
    Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.barDockControlBottom.Location = New System.Drawing.Point(50, 39)
    Me.barDockControlBottom.Manager = Me.Bm_NavBar2
    Me.barDockControlBottom.Size = New System.Drawing.Size(563, 0)
    '
    'barDockControlLeft
    '
    Me.barDockControlLeft.CausesValidation = False
    Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
    Me.barDockControlLeft.Location = New System.Drawing.Point(50, 21)
    Me.barDockControlLeft.Manager = Me.Bm_NavBar2
    Me.barDockControlLeft.Size = New System.Drawing.Size(0, 18)
    '
    'barDockControlRight
    '
    Me.barDockControlRight.CausesValidation = False
    Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
    Me.barDockControlRight.Location = New System.Drawing.Point(613, 21)
    Me.barDockControlRight.Manager = Me.Bm_NavBar2
    Me.barDockControlRight.Size = New System.Drawing.Size(0, 18)
    '
    'TNavBar
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.barDockControlLeft)
    Me.Controls.Add(Me.barDockControlRight)
    Me.Controls.Add(Me.barDockControlBottom)
    Me.Controls.Add(Me.barDockControlTop)
    Me.Margin = New System.Windows.Forms.Padding(0)
    Me.Name = "TNavBar"
    Me.Padding = New System.Windows.Forms.Padding(50, 0, 0, 0)
    Me.Size = New System.Drawing.Size(613, 39)
    CType(Me.Bm_NavBar2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Public WithEvents TxtHeader As DevExpress.XtraBars.BarStaticItem
  Public WithEvents Bm_NavBar2 As Dx.Controls.BarManager.tBarManager
  Public WithEvents bar_TOP As DevExpress.XtraBars.Bar
  Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
  Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
  Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
  Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl

End Class
End Namespace
