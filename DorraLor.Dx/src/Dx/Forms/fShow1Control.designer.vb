Imports DevExpress.XtraEditors
Imports DorraLor.AutoLayoutProvider.En

Namespace Dx.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fShow1Control
    Inherits fBaseDx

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fShow1Control))
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Me.LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = CType(Nothing, String)
        Me.LayProv.TagKennung = ""
        Me.LayProv.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("fShow1Control", CType(True, Boolean), CType(EnumFüllen.NichtsFüllen, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum), "", CType(True, Boolean), CType(False, Boolean)))
        '
        'fShow1Control
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.IconOptions.SvgImage = CType(resources.GetObject("fShow1Control.IconOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.MinimizeBox = False
        Me.Name = "fShow1Control"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "runtime"
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
End Class
End Namespace
