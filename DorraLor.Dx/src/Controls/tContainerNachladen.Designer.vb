Namespace Controls
Partial Class tContainerNachladen
    Inherits System.Windows.Forms.UserControl

    Private Sub InitializeComponent()

        Me.SuspendLayout()
        '
        'tContainerNachladen
        '
        Me.Name = "tContainerNachladen"
        Me.Size = New System.Drawing.Size(421, 207)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
