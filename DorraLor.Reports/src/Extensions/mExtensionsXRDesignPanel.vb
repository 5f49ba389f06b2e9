' Gives the file name of a report designer panel: Nothing yields an empty string, and a name
' beginning with "~" is passed to RplRef together with the root directory from the XtraReports
' storage settings before it is returned.
Imports DevExpress.XtraReports.Configuration
Imports DevExpress.XtraReports.UserDesigner
Imports DorraLor.Extensions

Namespace Extensions
Public Module mExtensionsXRDesignPanel

    <Runtime.CompilerServices.Extension>
    Public Function GetFullFilename(Panel As XRDesignPanel) As String
        If Panel Is Nothing Then Return ""
        Dim FullFileName = Panel.FileName
        If FullFileName.StartsWith("~") Then
            ' Dateiname relativ zum Root-Dir 
            Dim RootDirectory = Settings.Default.StorageOptions.RootDirectory
            FullFileName.RplRef("~", RootDirectory, StringComparison.OrdinalIgnoreCase)
        End If
        Return FullFileName
    End Function

End Module
End Namespace
