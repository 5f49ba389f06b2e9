Imports System.ComponentModel
Imports DevExpress.Utils.Frames
Imports DevExpress.Xpo
Imports DorraLor.Dx
Imports DorraLor.Dx.Extensions
Imports DevExpress.XtraTreeList
Imports DorraLor.Dx.Forms

Namespace DesignerDatabase
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class fReportDesignerDatabase
    Inherits fBaseDx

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
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(fReportDesignerDatabase))
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        Me.UcDesigner1 = New DorraLor.Reports.DesignerDatabase.UcDesigner()
        CType((Me.LayProv), ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.SetAutoLayout(Me.UcDesigner1, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("UcDesigner1", False, AutoLayoutProvider.En.ModeKeyRealEnum.Size, "", True, False))
        Me.LayProv.Tag = "TEST"
        '
        'UcDesigner1
        '
        Me.UcDesigner1.Dock = DockStyle.Fill
        Me.UcDesigner1.Location = New Point(0, 0)
        Me.UcDesigner1.Name = "UcDesigner1"
        Me.UcDesigner1.Size = New Size(953, 450)
        Me.UcDesigner1.TabIndex = 0
        Me.LayProv.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("fReportDesignerFile", True, AutoLayoutProvider.En.ModeKeyRealEnum.Size, "", True, False))
        '
        'fReportDesignerDatabase
        '
        Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.ClientSize = New Size(953, 450)
        Me.Controls.Add(Me.UcDesigner1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fReportDesignerDatabase"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Designer-DatabaseReports"
        CType((Me.LayProv), ComponentModel.ISupportInitialize).EndInit()
        CType(Me, ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
    Public WithEvents UcDesigner1 As UcDesigner
End Class
End Namespace
