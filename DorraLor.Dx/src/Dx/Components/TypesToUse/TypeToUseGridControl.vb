' Ties the DevExpress GridControl type to PropsToSaveGridControl, which holds its saved state, and
' returns a new CUseComponentGridControl helper from each GetUseComponent call for the layout
' provider.
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.TypesToUse

Namespace Dx.Components.TypesToUse
  Public Class TypeToUseGridControl
    Inherits TypeToUse
    Public Sub New()
    End Sub
    Overrides Function GetUseComponent() As cUseComponent
      Return New Helpers.CUseComponentGridControl
    End Function
    Public Overrides ReadOnly Property TypeComponente As Type
      Get
        Return GetType(DevExpress.XtraGrid.GridControl)
      End Get
    End Property
    Public Overrides ReadOnly Property TypePropsToSave As Type
      Get
        Return GetType(Infos.PropsToSaveGridControl)
      End Get
    End Property

  End Class
End Namespace
