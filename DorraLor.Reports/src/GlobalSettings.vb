''' <summary>
''' Holds report settings: a per-instance layout format that defaults to Xml, and shared state made
''' of the DLL collection filled by InitDlls and a custom SQL switch.
''' </summary>
Public Class GlobalSettings

    Public Sub New()
        ModeLoadSave = En.ModeLoadSave.Xml
    End Sub

    Public Property ModeLoadSave As En.ModeLoadSave

#Region "Dll"

    Friend Shared Property Dlls As Helpers.cDlls = New Helpers.cDlls

    ''' <summary>
    ''' Each call appends its batch to the shared Dlls and returns only that batch, so repeated
    ''' calls accumulate.
    ''' </summary>
    Public Shared Function InitDlls(ByVal FullFilenames As IEnumerable(Of String)) As Helpers.cDlls
        Dim ret = Fkt.Assemblies.mFktAssemblies.DoCheckAndLoadDlls(FullFilenames)
        Dlls.AddRange(ret)

        Return ret
    End Function


#End Region

#Region "Scripting"

    Public Shared Property EnableCustomSql As Boolean = True

#End Region

End Class
