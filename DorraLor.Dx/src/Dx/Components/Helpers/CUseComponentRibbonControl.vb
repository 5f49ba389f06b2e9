' Registers a ribbon control with the layout base class but hooks no events, so no layout change
' is ever tracked here.
Imports DorraLor.AutoLayoutProvider.Helpers

Namespace Dx.Components.Helpers
Public Class CUseComponentRibbonControl
    Inherits DorraLor.AutoLayoutProvider.Helpers.cUseComponent

    Public Overrides Sub ComponentAdded()

    End Sub

End Class
End Namespace
