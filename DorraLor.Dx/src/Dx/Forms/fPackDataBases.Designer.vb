Namespace Dx.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fPackDataBases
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(fPackDataBases))
        LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        UcPackDataBases1 = New DorraLor.Dx.Controls.UcPackDataBases()
        CType(LayProv, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' LayProv
        ' 
        LayProv.ContainerControl = Me
        LayProv.Tag = Nothing
        LayProv.TagKennung = ""
        ' 
        ' UcPackDataBases1
        ' 
        UcPackDataBases1.Dock = DockStyle.Fill
        UcPackDataBases1.Location = New Point(0, 0)
        UcPackDataBases1.Name = "UcPackDataBases1"
        UcPackDataBases1.Size = New Size(671, 416)
        UcPackDataBases1.TabIndex = 0
        LayProv.SetAutoLayout(Me, New AutoLayoutProvider.Helpers.AutoLayout("fPackDataBases", True, AutoLayoutProvider.En.ModeKeyRealEnum.SerialNo, "", True, False))
        ' 
        ' fPackDataBases
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(671, 416)
        Controls.Add(UcPackDataBases1)
        IconOptions.Image = CType(resources.GetObject("fPackDataBases.IconOptions.Image"), Image)
        MaximizeBox = False
        MinimizeBox = False
        Name = "fPackDataBases"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Datenbanken komprimieren"
        CType(LayProv, ComponentModel.ISupportInitialize).EndInit()
        CType(Me, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx

    Public WithEvents UcPackDataBases1 As DorraLor.Dx.Controls.UcPackDataBases
End Class
End Namespace
