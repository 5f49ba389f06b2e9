Namespace Dx.Forms
Partial Class fMessageBoxForm
    Inherits DevExpress.XtraEditors.XtraMessageBoxForm

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'fMessageBoxForm
        '
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "fMessageBoxForm"
        Me.ShowIcon = False
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
