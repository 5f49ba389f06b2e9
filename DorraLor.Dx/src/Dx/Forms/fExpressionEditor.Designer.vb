Namespace Dx.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fExpressionEditor
    Inherits fBaseDx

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
        TExpressionEditor1 = New DorraLor.Dx.Controls.tExpressionEditor()
        LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(LayProv, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' TExpressionEditor1
        ' 
        TExpressionEditor1.Dock = DockStyle.Fill
        TExpressionEditor1.Location = New Point(0, 0)
        TExpressionEditor1.Name = "TExpressionEditor1"
        TExpressionEditor1.Size = New Size(800, 450)
        TExpressionEditor1.TabIndex = 0
        ' 
        ' LayProv
        ' 
        LayProv.ContainerControl = Me
        LayProv.Tag = Nothing
        LayProv.TagKennung = ""
        LayProv.SetAutoLayout(Me, New AutoLayoutProvider.Helpers.AutoLayout("fExpressionEditor", True, AutoLayoutProvider.En.ModeKeyRealEnum.Key, "", True, False))
        ' 
        ' fExpressionEditor
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(800, 450)
        Controls.Add(TExpressionEditor1)
        IconOptions.Image = My.Resources.Resources.insertequationcaption_16x16
        MinimizeBox = False
        Name = "fExpressionEditor"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "runtime"
        CType(LayProv, ComponentModel.ISupportInitialize).EndInit()
        CType(Me, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Public WithEvents TExpressionEditor1 As Controls.tExpressionEditor
    Public WithEvents LayProv As Components.AutoLayoutProviderDx
End Class
End Namespace
