Imports System.ComponentModel
Imports DevExpress.Utils.Extensions
Imports DorraLor
Imports DorraLor.Dx
Imports DorraLor.Dx.Extensions
Imports DorraLor.Xpo
Imports DorraLor.Xpo.Daten
Imports DorraLor.Reports.DesignerDatabase

Namespace DesignerDatabase
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucReportGroups
    Inherits Dx.Controls.Base.ucBaseDx

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <DebuggerNonUserCode()> _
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
    Private components As Global.System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LacReportGroupsUc = New DorraLor.Dx.Controls.tLayoutControl()
        Me.tlGroups = New DorraLor.Dx.Controls.TreeList.RsTreeList()
        Me.colId = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colGroupName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.NavReportGroups = New DorraLor.Dx.Controls.NavBar.TNavBar()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciTree = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.LacReportGroupsUc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacReportGroupsUc.SuspendLayout()
        CType(Me.tlGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavReportGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTree, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LacReportGroupsUc
        '
        Me.LayProv.SetAutoLayout(Me.LacReportGroupsUc, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("LacReportGroupsUc", True, AutoLayoutProvider.En.ModeKeyRealEnum.All, "", True, False))
        Me.LacReportGroupsUc.Controls.Add(Me.tlGroups)
        Me.LacReportGroupsUc.Controls.Add(Me.NavReportGroups)
        Me.LacReportGroupsUc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacReportGroupsUc.Location = New System.Drawing.Point(0, 0)
        Me.LacReportGroupsUc.Name = "LacReportGroupsUc"
        Me.LacReportGroupsUc.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(377, 53, 599, 549)
        Me.LacReportGroupsUc.OptionsSerialization.RestoreLayoutItemCustomizationFormText = False
        Me.LacReportGroupsUc.OptionsSerialization.RestoreLayoutItemText = False

        Me.LacReportGroupsUc.Root = Me.LayoutControlGroup1
        Me.LacReportGroupsUc.Size = New System.Drawing.Size(785, 585)
        Me.LacReportGroupsUc.TabIndex = 6
        Me.LacReportGroupsUc.Text = "LayoutControl1"
        '
        'tlGroups
        '
        Me.tlGroups.AllowDrop = True
        Me.LayProv.SetAutoLayout(Me.tlGroups, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("tlGroups", True, AutoLayoutProvider.En.ModeKeyRealEnum.Size, "", True, False))
        Me.tlGroups.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.colId, Me.colGroupName})
        Me.tlGroups.KeyFieldName = "Id"
        Me.tlGroups.Location = New System.Drawing.Point(0, 17)
        Me.tlGroups.Name = "tlGroups"
        Me.tlGroups.OptionsDragAndDrop.AcceptOuterNodes = True
        Me.tlGroups.OptionsDragAndDrop.CanCloneNodesOnDrop = True
        Me.tlGroups.OptionsDragAndDrop.DragNodesMode = DevExpress.XtraTreeList.DragNodesMode.Multiple
        Me.tlGroups.OptionsDragAndDrop.DropNodesMode = DevExpress.XtraTreeList.DropNodesMode.Advanced
        Me.tlGroups.OptionsSelection.MultiSelect = True
        Me.tlGroups.ParentFieldName = "IdParentGroup"
        Me.tlGroups.Size = New System.Drawing.Size(785, 568)
        Me.tlGroups.TabIndex = 14
        '
        'colId
        '
        Me.colId.FieldName = "Id"
        Me.colId.Name = "colId"
        Me.colId.Width = 192
        '
        'colGroupName
        '
        Me.colGroupName.FieldName = "GroupName"
        Me.colGroupName.Name = "colGroupName"
        Me.colGroupName.Visible = True
        Me.colGroupName.VisibleIndex = 0
        Me.colGroupName.Width = 191
        '
        'NavReportGroups
        '
        Me.NavReportGroups.Location = New System.Drawing.Point(0, 0)
        Me.NavReportGroups.Margin = New System.Windows.Forms.Padding(0)
        Me.NavReportGroups.Name = "NavReportGroups"
        Me.NavReportGroups.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.NavReportGroups.Size = New System.Drawing.Size(785, 17)
        Me.NavReportGroups.TabIndex = 12
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem4, Me.lciTree})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(785, 585)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.NavReportGroups
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem4.Size = New System.Drawing.Size(785, 17)
        Me.LayoutControlItem4.Text = "NavBar"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'lciTree
        '
        Me.lciTree.Control = Me.tlGroups
        Me.lciTree.Location = New System.Drawing.Point(0, 17)
        Me.lciTree.Name = "lciTree"
        Me.lciTree.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lciTree.Size = New System.Drawing.Size(785, 568)
        Me.lciTree.Text = "Treelist"
        Me.lciTree.TextSize = New System.Drawing.Size(0, 0)
        Me.lciTree.TextVisible = False
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        '
        'ucReportGroups
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacReportGroupsUc)
        Me.Name = "ucReportGroups"
        Me.Size = New System.Drawing.Size(785, 585)
        CType(Me.LacReportGroupsUc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacReportGroupsUc.ResumeLayout(False)
        CType(Me.tlGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavReportGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTree, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LacReportGroupsUc As Dx.Controls.tLayoutControl
    Friend WithEvents NavReportGroups As Dx.Controls.NavBar.TNavBar
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayProv As Dx.Components.AutoLayoutProviderDx
    Friend WithEvents tlGroups As Dx.Controls.TreeList.RsTreeList
    Friend WithEvents colId As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colGroupName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents lciTree As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
