Imports System.ComponentModel
Imports System.Windows.Forms
Imports DorraLor.AutoLayoutProvider
Imports DorraLor.AutoLayoutProvider.En
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.Dx.Components
Imports DorraLor.Xpo.WinForms.Controls
Imports DorraLor.AutoLayoutProvider.Controls


Namespace Xpo.WinForms.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fEditConnectionsXpo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fEditConnectionsXpo))
        Me.UcEditConnectionsXpo1 = New DorraLor.Xpo.WinForms.Controls.UcEditConnectionsXpo()
        Me.AutoLayoutProviderDx1 = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.AutoLayoutProviderDx1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UcEditConnectionsXpo1
        '
        Me.UcEditConnectionsXpo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcEditConnectionsXpo1.Location = New System.Drawing.Point(0, 0)
        Me.UcEditConnectionsXpo1.Name = "UcEditConnectionsXpo1"
        Me.UcEditConnectionsXpo1.Size = New System.Drawing.Size(800, 450)
        Me.UcEditConnectionsXpo1.TabIndex = 0
        '
        'AutoLayoutProviderDx1
        '
        Me.AutoLayoutProviderDx1.ContainerControl = Me
        Me.AutoLayoutProviderDx1.Tag = Nothing
        Me.AutoLayoutProviderDx1.TagKennung = ""
        Me.AutoLayoutProviderDx1.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("fEditConnectionsXpo", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Standard, "Form-Verbindungen", True, False))
        '
        'fEditConnectionsXpo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.UcEditConnectionsXpo1)
        Me.IconOptions.Icon = CType(resources.GetObject("fEditConnectionsXpo.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "fEditConnectionsXpo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Verbindungen zu den Daten"
        CType(Me.AutoLayoutProviderDx1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents UcEditConnectionsXpo1 As DorraLor.Xpo.WinForms.Controls.UcEditConnectionsXpo
    Friend WithEvents AutoLayoutProviderDx1 As DorraLor.Dx.Components.AutoLayoutProviderDx
End Class
End Namespace
