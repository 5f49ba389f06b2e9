Namespace DxFw.Interfaces
    Public Interface ISkinCollection
        ''' <summary>
        ''' Get-only, so callers can read this flag but cannot set it through the interface.
        ''' </summary>
        ReadOnly Property AllowSkinMenuScaleFactor As Boolean
    End Interface
End Namespace
