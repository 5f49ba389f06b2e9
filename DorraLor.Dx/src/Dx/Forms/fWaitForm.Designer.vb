Namespace Dx.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fWaitForm
    Inherits DevExpress.XtraWaitForm.WaitForm
    ''' <summary>
    ''' Erforderliche Designervariable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary> 
    ''' Die verwendeten Ressourcen bereinigen.
    ''' </summary>
    ''' <param name="disposing">True, wenn verwaltete Ressourcen gelöscht werden sollen; andernfalls False.</param>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "Vom Windows Form-Designer generierter Code"

    ''' <summary>
    ''' Erforderliche Methode für die Designerunterstützung.
    ''' Der Inhalt der Methode darf nicht mit dem Code-Editor geändert werden.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fWaitForm))
        BtnCancel = New DevExpress.XtraEditors.SimpleButton()
        progressPanel1 = New DevExpress.XtraWaitForm.ProgressPanel()
        SuspendLayout()
        ' 
        ' BtnCancel
        ' 
        BtnCancel.Anchor = CType(((AnchorStyles.Bottom Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        BtnCancel.Appearance.FontSizeDelta = 2
        BtnCancel.Appearance.Options.UseFont = True
        BtnCancel.ImageOptions.Image = CType(resources.GetObject("BtnCancel.ImageOptions.Image"), Image)
        BtnCancel.ImageOptions.SvgImageSize = New Size(16, 16)
        BtnCancel.Location = New Point(51, 70)
        BtnCancel.Margin = New Padding(0)
        BtnCancel.Name = "BtnCancel"
        BtnCancel.Size = New Size(178, 29)
        BtnCancel.TabIndex = 3
        BtnCancel.Text = "Abbrechen"
        ' 
        ' progressPanel1
        ' 
        progressPanel1.Appearance.BackColor = Color.Transparent
        progressPanel1.Appearance.Options.UseBackColor = True
        progressPanel1.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 12.0F)
        progressPanel1.AppearanceCaption.Options.UseFont = True
        progressPanel1.AppearanceDescription.Font = New Font("Microsoft Sans Serif", 8.25F)
        progressPanel1.AppearanceDescription.Options.UseFont = True
        progressPanel1.Dock = DockStyle.Top
        progressPanel1.ImageHorzOffset = 20
        progressPanel1.Location = New Point(10, 10)
        progressPanel1.Margin = New Padding(0, 3, 0, 3)
        progressPanel1.Name = "progressPanel1"
        progressPanel1.Size = New Size(255, 58)
        progressPanel1.TabIndex = 2
        progressPanel1.Text = "progressPanel1"
        ' 
        ' fWaitForm
        ' 
        AutoScaleDimensions = New SizeF(6.0F, 13.0F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(275, 113)
        Controls.Add(BtnCancel)
        Controls.Add(progressPanel1)
        Name = "fWaitForm"
        Padding = New Padding(10)
        Text = "RsWaitForm"
        ResumeLayout(False)
    End Sub

    Private WithEvents BtnCancel As DevExpress.XtraEditors.SimpleButton
    Private WithEvents progressPanel1 As DevExpress.XtraWaitForm.ProgressPanel
#End Region

End Class
End Namespace
