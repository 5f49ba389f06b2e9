' Ties the DevExpress LayoutControl type to PropsToSaveLayoutControl, which stores its layout, and
' returns a new CUseComponentLayoutControl helper from each GetUseComponent call for the layout
' provider.
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.TypesToUse

Namespace Dx.Components.TypesToUse
  Public Class TypeToUseLayoutControl
    Inherits TypeToUse
    Public Sub New()
    End Sub
    Overrides Function GetUseComponent() As cUseComponent
      Return New Helpers.CUseComponentLayoutControl
    End Function
    Public Overrides ReadOnly Property TypeComponente As Type
      Get
        Return GetType(DevExpress.XtraLayout.LayoutControl)
      End Get
    End Property
    Public Overrides ReadOnly Property TypePropsToSave As Type
      Get
        Return GetType(Infos.PropsToSaveLayoutControl)
      End Get
    End Property

  End Class
End Namespace
