Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcQueryDesigner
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
        Me.LacQueryDesigner = New DorraLor.Dx.Controls.tLayoutControl()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.UcBuildQuery1 = New DorraLor.Controls.UcBuildQuery()
        Me.UcBuildConnection1 = New DorraLor.Controls.UcBuildConnection()
        Me.LciBuildConnection = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LciBuildQuery = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.LacQueryDesigner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LacQueryDesigner.SuspendLayout()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciBuildConnection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LciBuildQuery, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LacQueryDesigner
        '
        Me.LayProv.SetAutoLayout(Me.LacQueryDesigner, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("QueryDesignerControl", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.ModeDocPatternRecursive, "", True, False))
        Me.LacQueryDesigner.Controls.Add(Me.UcBuildQuery1)
        Me.LacQueryDesigner.Controls.Add(Me.UcBuildConnection1)
        Me.LacQueryDesigner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LacQueryDesigner.Location = New System.Drawing.Point(0, 0)
        Me.LacQueryDesigner.Name = "LacQueryDesigner"
        Me.LacQueryDesigner.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(1007, 99, 600, 600)
        Me.LacQueryDesigner.Root = Me.Root
        Me.LacQueryDesigner.Size = New System.Drawing.Size(785, 554)
        Me.LacQueryDesigner.TabIndex = 1
        Me.LacQueryDesigner.Text = "TLayoutControl1"
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LciBuildConnection, Me.LciBuildQuery, Me.SplitterItem1})
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Root.Size = New System.Drawing.Size(785, 554)
        Me.Root.TextVisible = False
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        Me.SplitterItem1.Location = New System.Drawing.Point(0, 273)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(785, 6)
        '
        'UcBuildQuery1
        '
        Me.UcBuildQuery1.IsChanged = False
        Me.UcBuildQuery1.Location = New System.Drawing.Point(0, 279)
        Me.UcBuildQuery1.Name = "UcBuildQuery1"
        Me.UcBuildQuery1.QueryStringClone = ""
        Me.UcBuildQuery1.Size = New System.Drawing.Size(785, 275)
        Me.UcBuildQuery1.TabIndex = 4
        '
        'UcBuildConnection1
        '
        Me.UcBuildConnection1.IsChanged = False
        Me.UcBuildConnection1.Location = New System.Drawing.Point(0, 0)
        Me.UcBuildConnection1.Name = "UcBuildConnection1"
        Me.UcBuildConnection1.Size = New System.Drawing.Size(785, 273)
        Me.UcBuildConnection1.TabIndex = 0
        '
        'LciBuildConnection
        '
        Me.LciBuildConnection.Control = Me.UcBuildConnection1
        Me.LciBuildConnection.Location = New System.Drawing.Point(0, 0)
        Me.LciBuildConnection.Name = "LciBuildConnection"
        Me.LciBuildConnection.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LciBuildConnection.Size = New System.Drawing.Size(785, 273)
        Me.LciBuildConnection.TextSize = New System.Drawing.Size(0, 0)
        Me.LciBuildConnection.TextVisible = False
        '
        'LciBuildQuery
        '
        Me.LciBuildQuery.Control = Me.UcBuildQuery1
        Me.LciBuildQuery.Location = New System.Drawing.Point(0, 279)
        Me.LciBuildQuery.Name = "LciBuildQuery"
        Me.LciBuildQuery.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LciBuildQuery.Size = New System.Drawing.Size(785, 275)
        Me.LciBuildQuery.TextSize = New System.Drawing.Size(0, 0)
        Me.LciBuildQuery.TextVisible = False
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        '
        'UcQueryDesigner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LacQueryDesigner)
        Me.Name = "UcQueryDesigner"
        Me.Size = New System.Drawing.Size(785, 554)
        CType(Me.LacQueryDesigner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LacQueryDesigner.ResumeLayout(False)
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciBuildConnection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LciBuildQuery, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LacQueryDesigner As Dx.Controls.tLayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LciBuildConnection As DevExpress.XtraLayout.LayoutControlItem
    Public WithEvents UcBuildConnection1 As UcBuildConnection
    Friend WithEvents UcBuildQuery1 As UcBuildQuery
    Friend WithEvents LciBuildQuery As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents LayProv As Dx.Components.AutoLayoutProviderDx
End Class
End Namespace
