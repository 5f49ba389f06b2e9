' Pairs the DevExpress DockManager type with PropsToSaveDockManager as the holder of its saved
' state, and gives the layout provider a fresh CUseComponentDockManager helper on every
' GetUseComponent call.
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.TypesToUse

Namespace Dx.Components.TypesToUse
  Public Class TypeToUseDockManager
    Inherits TypeToUse
    Public Sub New()
    End Sub
    Overrides Function GetUseComponent() As cUseComponent
      Return New Helpers.CUseComponentDockManager
    End Function
    Public Overrides ReadOnly Property TypeComponente As Type
      Get
        Return GetType(DevExpress.XtraBars.Docking.DockManager)
      End Get
    End Property
    Public Overrides ReadOnly Property TypePropsToSave As Type
      Get
        Return GetType(Infos.PropsToSaveDockManager)
      End Get
    End Property

  End Class
End Namespace
