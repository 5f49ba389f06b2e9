' Ties the DevExpress BarManager type to PropsToSaveBarManager, which holds its saved state, and
' returns a new CUseComponentBarManger helper from each GetUseComponent call for the layout
' provider to work with.
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.TypesToUse

Namespace Dx.Components.TypesToUse
  Public Class TypeToUseBarManager
    Inherits TypeToUse
    Public Sub New()
    End Sub
    Overrides Function GetUseComponent() As cUseComponent
      Return New Helpers.CUseComponentBarManger
    End Function
    Public Overrides ReadOnly Property TypeComponente As Type
      Get
        Return GetType(DevExpress.XtraBars.BarManager)
      End Get
    End Property
    Public Overrides ReadOnly Property TypePropsToSave As Type
      Get
        Return GetType(Infos.PropsToSaveBarManager)
      End Get
    End Property

  End Class
End Namespace
