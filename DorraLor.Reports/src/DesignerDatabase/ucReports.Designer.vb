Namespace DesignerDatabase
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucReports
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
        Me.LacReportsUc = New DorraLor.Dx.Controls.tLayoutControl()
        Me.NavReports = New DorraLor.Dx.Controls.NavBar.TNavBar()
        Me.GrdReports = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.GvReports = New DorraLor.Dx.Controls.Grid.TView()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgDetails = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.LacReportsUc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacReportsUc.SuspendLayout()
        CType(Me.NavReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GvReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LacReportsUc
        '
        Me.LayProv.SetAutoLayout(Me.LacReportsUc, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("LacReportsUc", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.everytime, "", True, False))
        Me.LacReportsUc.Controls.Add(Me.NavReports)
        Me.LacReportsUc.Controls.Add(Me.GrdReports)
        Me.LacReportsUc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacReportsUc.Location = New System.Drawing.Point(0, 0)
        Me.LacReportsUc.Name = "LacReportsUc"
        Me.LacReportsUc.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(377, 53, 599, 549)
        Me.LacReportsUc.OptionsSerialization.RestoreLayoutItemCustomizationFormText = False
        Me.LacReportsUc.OptionsSerialization.RestoreLayoutItemText = False
        Me.LacReportsUc.Root = Me.LayoutControlGroup1
        Me.LacReportsUc.Size = New System.Drawing.Size(785, 585)
        Me.LacReportsUc.TabIndex = 6
        Me.LacReportsUc.Text = "LayoutControl1"
        '
        'NavReports
        '
        Me.LayProv.SetAutoLayout(Me.NavReports, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("NavReports", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.allay, "", True, False))
        Me.NavReports.Location = New System.Drawing.Point(0, 0)
        Me.NavReports.Margin = New System.Windows.Forms.Padding(0)
        Me.NavReports.Name = "NavReports"
        Me.NavReports.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.NavReports.Size = New System.Drawing.Size(785, 17)
        Me.NavReports.TabIndex = 12
        '
        'GrdReports
        '
        Me.LayProv.SetAutoLayout(Me.GrdReports, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdReports", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.allay, "", True, False))
        Me.GrdReports.Location = New System.Drawing.Point(0, 17)
        Me.GrdReports.MainView = Me.GvReports
        Me.GrdReports.Name = "GrdReports"
        Me.GrdReports.Size = New System.Drawing.Size(785, 381)
        Me.GrdReports.TabIndex = 0
        Me.GrdReports.UseEmbeddedNavigator = True
        Me.GrdReports.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvReports})
        '
        'GvReports
        '
        Me.GvReports.GridControl = Me.GrdReports
        Me.GvReports.Name = "GvReports"
        Me.GvReports.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GvReports.OptionsView.ShowDetailButtons = False
        Me.GvReports.OptionsView.ShowGroupPanel = False
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem4, Me.lcgDetails, Me.SplitterItem1})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(785, 585)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.GrdReports
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 17)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(785, 381)
        Me.LayoutControlItem1.Text = "Grid"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.NavReports
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem4.Size = New System.Drawing.Size(785, 17)
        Me.LayoutControlItem4.Text = "NavBar"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'lcgDetails
        '
        Me.lcgDetails.ExpandButtonVisible = True
        Me.lcgDetails.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem1})
        Me.lcgDetails.Location = New System.Drawing.Point(0, 404)
        Me.lcgDetails.Name = "lcgDetails"
        Me.lcgDetails.Size = New System.Drawing.Size(785, 181)
        Me.lcgDetails.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lcgDetails.Text = "Report"
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(765, 142)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        Me.SplitterItem1.FixedStyle = DevExpress.XtraLayout.SplitterItemFixedStyles.RightBottom
        Me.SplitterItem1.Inverted = True
        Me.SplitterItem1.IsCollapsible = DevExpress.Utils.DefaultBoolean.[True]
        Me.SplitterItem1.Location = New System.Drawing.Point(0, 398)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(785, 6)
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        '
        'ucReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacReportsUc)
        Me.Name = "ucReports"
        Me.Size = New System.Drawing.Size(785, 585)
        CType(Me.LacReportsUc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacReportsUc.ResumeLayout(False)
        CType(Me.NavReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GvReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LacReportsUc As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents NavReports As DorraLor.Dx.Controls.NavBar.TNavBar
    Friend WithEvents GrdReports As DorraLor.Dx.Controls.Grid.tGrid
    Friend WithEvents GvReports As DorraLor.Dx.Controls.Grid.TView
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
    Friend WithEvents lcgDetails As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
End Class
End Namespace
