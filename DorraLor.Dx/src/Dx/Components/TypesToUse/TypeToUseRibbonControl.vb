' Ties the DevExpress RibbonControl type to PropsToSaveRibbonControl, which stores its layout
' bytes, and returns a new CUseComponentRibbonControl helper from each GetUseComponent call for
' the layout provider.
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.TypesToUse

Namespace Dx.Components.TypesToUse
  Public Class TypeToUseRibbonControl
    Inherits TypeToUse
    Public Sub New()
    End Sub
    Overrides Function GetUseComponent() As cUseComponent
      Return New Helpers.CUseComponentRibbonControl
    End Function
    Public Overrides ReadOnly Property TypeComponente As Type
      Get
        Return GetType(DevExpress.XtraBars.Ribbon.RibbonControl)
      End Get
    End Property
    Public Overrides ReadOnly Property TypePropsToSave As Type
      Get
        Return GetType(Infos.PropsToSaveRibbonControl)
      End Get
    End Property

  End Class
End Namespace
