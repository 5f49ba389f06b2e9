Namespace Dx.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucBasisDataTree
    Inherits DorraLor.Dx.Controls.Base.ucBaseDx

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.AccordionControl1 = New DevExpress.XtraBars.Navigation.AccordionControl()
        Me.AccordionControlElement1 = New DevExpress.XtraBars.Navigation.AccordionControlElement()
        Me.LacBasisDataTree = New DorraLor.Dx.Controls.tLayoutControl()
        Me.ControlContainer = New System.Windows.Forms.Panel()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LgcHeader = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LciPanel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        Me.DummiElement0 = New System.Windows.Forms.Panel()
        CType(Me.AccordionControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LacBasisDataTree, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacBasisDataTree.SuspendLayout()
        Me.ControlContainer.SuspendLayout()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LgcHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AccordionControl1
        '
        Me.AccordionControl1.AllowItemSelection = True
        Me.AccordionControl1.Elements.AddRange(New DevExpress.XtraBars.Navigation.AccordionControlElement() {Me.AccordionControlElement1})
        Me.AccordionControl1.Location = New System.Drawing.Point(2, 2)
        Me.AccordionControl1.Name = "AccordionControl1"
        Me.AccordionControl1.Size = New System.Drawing.Size(240, 312)
        Me.AccordionControl1.StyleController = Me.LacBasisDataTree
        Me.AccordionControl1.TabIndex = 0
        '
        'AccordionControlElement1
        '
        Me.AccordionControlElement1.Name = "AccordionControlElement1"
        Me.AccordionControlElement1.Text = "Element1"
        '
        'LacBasisDataTree
        '
        Me.LayProv.SetAutoLayout(Me.LacBasisDataTree, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("LacBasisDataTree", True, 1, "", True, False))
        Me.LacBasisDataTree.Controls.Add(Me.ControlContainer)
        Me.LacBasisDataTree.Controls.Add(Me.AccordionControl1)
        Me.LacBasisDataTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacBasisDataTree.Location = New System.Drawing.Point(0, 0)
        Me.LacBasisDataTree.Name = "LacBasisDataTree"
        Me.LacBasisDataTree.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(405, 564, 650, 400)
        Me.LacBasisDataTree.Root = Me.Root
        Me.LacBasisDataTree.Size = New System.Drawing.Size(650, 316)
        Me.LacBasisDataTree.TabIndex = 2
        Me.LacBasisDataTree.Text = "LayoutControl1"
        '
        'ControlContainer
        '
        Me.ControlContainer.Controls.Add(Me.DummiElement0)
        Me.ControlContainer.Location = New System.Drawing.Point(251, 20)
        Me.ControlContainer.Name = "ControlContainer"
        Me.ControlContainer.Size = New System.Drawing.Size(398, 295)
        Me.ControlContainer.TabIndex = 4
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.SplitterItem1, Me.LayoutControlItem1, Me.LgcHeader})
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Root.Size = New System.Drawing.Size(650, 316)
        Me.Root.TextVisible = False
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        Me.SplitterItem1.FixedStyle = DevExpress.XtraLayout.SplitterItemFixedStyles.LeftTop
        Me.SplitterItem1.Location = New System.Drawing.Point(244, 0)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(6, 316)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.AccordionControl1
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(244, 316)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LgcHeader
        '
        Me.LgcHeader.AppearanceGroup.Options.UseTextOptions = True
        Me.LgcHeader.AppearanceGroup.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LgcHeader.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciPanel})
        Me.LgcHeader.Location = New System.Drawing.Point(250, 0)
        Me.LgcHeader.Name = "LgcHeader"
        Me.LgcHeader.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LgcHeader.Size = New System.Drawing.Size(400, 316)
        Me.LgcHeader.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        '
        'LciPanel
        '
        Me.LciPanel.Control = Me.ControlContainer
        Me.LciPanel.Location = New System.Drawing.Point(0, 0)
        Me.LciPanel.Name = "LciPanel"
        Me.LciPanel.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LciPanel.Size = New System.Drawing.Size(398, 295)
        Me.LciPanel.TextSize = New System.Drawing.Size(0, 0)
        Me.LciPanel.TextVisible = False
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        Me.LayProv.ZusatzAll = Nothing
        '
        'DummiElement0
        '
        Me.DummiElement0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DummiElement0.Location = New System.Drawing.Point(0, 0)
        Me.DummiElement0.Name = "DummiElement0"
        Me.DummiElement0.Size = New System.Drawing.Size(398, 295)
        Me.DummiElement0.TabIndex = 0
        '
        'ucBasisDataTree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacBasisDataTree)
        Me.Name = "ucBasisDataTree"
        Me.Size = New System.Drawing.Size(650, 316)
        CType(Me.AccordionControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LacBasisDataTree, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacBasisDataTree.ResumeLayout(False)
        Me.ControlContainer.ResumeLayout(False)
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LgcHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciPanel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents AccordionControlElement1 As DevExpress.XtraBars.Navigation.AccordionControlElement
    Friend WithEvents LacBasisDataTree As tLayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ControlContainer As System.Windows.Forms.Panel
    Friend WithEvents LciPanel As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LgcHeader As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
    Public WithEvents AccordionControl1 As DevExpress.XtraBars.Navigation.AccordionControl
    Friend WithEvents DummiElement0 As Panel
End Class
End Namespace
