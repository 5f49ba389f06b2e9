Namespace Dx.Controls.Base
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucBaseDx
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary> 
    ''' Erforderliche Designervariable. 
    ''' </summary> 
    Private components As System.ComponentModel.IContainer

    ''' <summary> 
    ''' Verwendete Ressourcen bereinigen. 
    ''' </summary> 
    ''' <param name="disposing">True, wenn verwaltete Ressourcen gelöscht werden sollen; andernfalls False.</param> 
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary> 
    ''' Für den Designer erforderliche Methode - Inhalt nicht mit dem Code-Editor ändern. 
    ''' </summary> 
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Me.AutoScaleMode = Windows.Forms.AutoScaleMode.Font
    End Sub

End Class
End Namespace
