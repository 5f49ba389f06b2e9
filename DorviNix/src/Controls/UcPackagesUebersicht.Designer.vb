Imports DevExpress.Utils

Namespace Controls
Partial Class UcPackagesUebersicht
    Inherits UcPackagesDetail

#Region " Component Designer generated code "

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcPackagesUebersicht))
        Me.SuspendLayout()
        '
        'BsiSortierfolge
        '
        Me.BsiSortierfolge.ImageOptions.Image = CType(resources.GetObject("BsiSortierfolge.ImageOptions.Image"), System.Drawing.Image)
        '
        'UcPackagesUebersicht
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "UcPackagesUebersicht"
        Me.SizescrollControl = New System.Drawing.Size(754, 331)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
End Namespace
