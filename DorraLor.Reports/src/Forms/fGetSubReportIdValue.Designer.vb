Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fGetSubReportIdValue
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
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lac_Main = New DorraLor.Dx.Controls.tLayoutControl()
        Me.btnUebernehmen = New DevExpress.XtraEditors.SimpleButton()
        Me.GrdSubReports = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.xpcReports = New DevExpress.Xpo.XPCollection(Me.components)
        Me.GvSubReports = New DorraLor.Dx.Controls.Grid.TView()
        Me.colId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colReportName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFlag1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFlag2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFlag3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.lac_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lac_Main.SuspendLayout()
        CType(Me.GrdSubReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xpcReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GvSubReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayProv
        '
        Me.LayProv.SetAutoLayout(Me.lac_Main, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("lac_Main", False, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Using, "", True, False))
        'lac_Main
        '
        Me.lac_Main.Controls.Add(Me.btnUebernehmen)
        Me.lac_Main.Controls.Add(Me.GrdSubReports)
        Me.lac_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lac_Main.Location = New System.Drawing.Point(0, 0)
        Me.lac_Main.Name = "lac_Main"
        Me.lac_Main.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(384, 445, 450, 400)
        Me.lac_Main.Root = Me.LayoutControlGroup1
        Me.lac_Main.Size = New System.Drawing.Size(393, 452)
        Me.lac_Main.TabIndex = 5
        Me.lac_Main.Text = "TLayoutControl1"
        '
        'btnUebernehmen
        '
        Me.btnUebernehmen.Appearance.Font = New System.Drawing.Font("Tahoma", 15.0!)
        Me.btnUebernehmen.Appearance.Options.UseFont = True
        Me.btnUebernehmen.ImageOptions.Image = My.Resources.Resources.arrow_right_blue_32x32_32
        Me.btnUebernehmen.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleRight
        Me.btnUebernehmen.Location = New System.Drawing.Point(7, 407)
        Me.btnUebernehmen.Name = "btnUebernehmen"
        Me.btnUebernehmen.Size = New System.Drawing.Size(379, 38)
        Me.btnUebernehmen.StyleController = Me.lac_Main
        Me.btnUebernehmen.TabIndex = 36
        Me.btnUebernehmen.Text = "übernehmen"
        '
        'LayProv
        '
        Me.LayProv.SetAutoLayout(Me.GrdSubReports, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdSubReports", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Using, "", True, False))
        'GrdSubReports
        '
        Me.GrdSubReports.DataSource = Me.xpcReports
        Me.GrdSubReports.Location = New System.Drawing.Point(7, 7)
        Me.GrdSubReports.MainView = Me.GvSubReports
        Me.GrdSubReports.Name = "GrdSubReports"
        Me.GrdSubReports.Size = New System.Drawing.Size(379, 396)
        Me.GrdSubReports.TabIndex = 34
        Me.GrdSubReports.UseEmbeddedNavigator = True
        Me.GrdSubReports.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvSubReports})
        '
        'xpcReports
        '
        Me.xpcReports.CriteriaString = "[CanBeSubReport] = True"
        Me.xpcReports.ObjectType = GetType(DorraLor.Xpo.Daten.tbReports)
        '
        'GvSubReports
        '
        Me.GvSubReports.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colId, Me.colReportName, Me.colFlag1, Me.colFlag2, Me.colFlag3, Me.GridColumn2})
        Me.GvSubReports.GridControl = Me.GrdSubReports
        Me.GvSubReports.Name = "GvSubReports"
        Me.GvSubReports.OptionsFind.AlwaysVisible = True
        Me.GvSubReports.OptionsLayout.StoreAllOptions = True
        Me.GvSubReports.OptionsLayout.StoreDataSettings = False
        Me.GvSubReports.OptionsView.ShowAutoFilterRow = True
        Me.GvSubReports.OptionsView.ShowGroupPanel = False
        '
        'colId
        '
        Me.colId.FieldName = "Id"
        Me.colId.Name = "colId"
        Me.colId.Visible = True
        Me.colId.VisibleIndex = 0
        Me.colId.Width = 44
        '
        'colReportName
        '
        Me.colReportName.FieldName = "ReportName"
        Me.colReportName.Name = "colReportName"
        Me.colReportName.Visible = True
        Me.colReportName.VisibleIndex = 1
        Me.colReportName.Width = 193
        '
        'colFlag1
        '
        Me.colFlag1.FieldName = "Flag1"
        Me.colFlag1.Name = "colFlag1"
        Me.colFlag1.Width = 63
        '
        'colFlag2
        '
        Me.colFlag2.FieldName = "Flag2"
        Me.colFlag2.Name = "colFlag2"
        Me.colFlag2.Width = 63
        '
        'colFlag3
        '
        Me.colFlag3.FieldName = "Flag3"
        Me.colFlag3.Name = "colFlag3"
        Me.colFlag3.Width = 63
        '
        'GridColumn2
        '
        Me.GridColumn2.Caption = "Gruppe"
        Me.GridColumn2.FieldName = "ReportGroup.GroupName"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 2
        Me.GridColumn2.Width = 124
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItem3})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(393, 452)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.GrdSubReports
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(383, 400)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.btnUebernehmen
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 400)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(383, 42)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = "TEST"
        '
        '_FormInfos
        '
        Me._FormInfos.SchliessenBeiESC = True
        '
        'LayProv
        '
        Me.LayProv.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("fGetSubReportIdValue", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Using, "", True, False))
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(393, 452)
        Me.Controls.Add(Me.lac_Main)
        Me.Icon = My.Resources.Resources.Report1
        Me.Name = "fGetSubReportIdValue"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Subreport wählen"
        CType(Me.lac_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lac_Main.ResumeLayout(False)
        CType(Me.GrdSubReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xpcReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GvSubReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lac_Main As DorraLor.Dx.Controls.tLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents btnUebernehmen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GrdSubReports As Dx.Controls.Grid.tGrid
    Friend WithEvents GvSubReports As Dx.Controls.Grid.TView
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents xpcReports As DevExpress.Xpo.XPCollection
    Friend WithEvents colId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colReportName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFlag1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFlag2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFlag3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
End Class
End Namespace
