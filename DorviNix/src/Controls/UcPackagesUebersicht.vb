' Reuses all UcPackagesDetail behaviour and only overrides the reported layout value.
Namespace Controls
Public Class UcPackagesUebersicht
    Inherits UcPackagesDetail

    Public Overrides ReadOnly Property Ansicht_Layout() As galdaTix.EN.Layout
        Get
            ' Constant, so every instance reports the same layout.
            Return galdaTix.EN.Layout.Teilesilhoutten_Klein
        End Get
    End Property

End Class
End Namespace
