Imports DorraLor.AutoLayoutProvider
Imports DorraLor.AutoLayoutProvider.En
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.Xpo.WinForms.Controls
Imports DorraLor.Controls
Imports DorraLor.AutoLayoutProvider.Controls

Namespace Xpo.WinForms.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fQueryDesigner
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
        Me.UcQueryDesigner1 = New DorraLor.Controls.UcQueryDesigner()
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UcQueryDesigner1
        '
        Me.UcQueryDesigner1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcQueryDesigner1.IsChanged = False
        Me.UcQueryDesigner1.Location = New System.Drawing.Point(0, 0)
        Me.UcQueryDesigner1.Name = "UcQueryDesigner1"
        Me.UcQueryDesigner1.Size = New System.Drawing.Size(800, 450)
        Me.UcQueryDesigner1.TabIndex = 0
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        Me.LayProv.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("QueryDesignerForm", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Standard, "", True, False))
        '
        'fQueryDesigner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.UcQueryDesigner1)
        Me.IconOptions.Image = Global.DorraLor.My.Resources.Resources.wizard_16x16
        Me.Name = "fQueryDesigner"
        Me.Text = "Abfrage erstellen"
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents UcQueryDesigner1 As DorraLor.Controls.UcQueryDesigner
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
End Class
End Namespace
