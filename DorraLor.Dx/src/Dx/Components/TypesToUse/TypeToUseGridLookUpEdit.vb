' Pairs the GridLookUpEdit type with PropsToSaveGridLookUpEdit, which saves its popup size and
' View state, and gives the layout provider a fresh CUseComponentGridLookUpEdit helper on every
' GetUseComponent call.
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.TypesToUse

Namespace Dx.Components.TypesToUse
  Public Class TypeToUseGridLookUpEdit
    Inherits TypeToUse
    Public Sub New()
    End Sub
    Overrides Function GetUseComponent() As cUseComponent
      Return New Helpers.CUseComponentGridLookUpEdit
    End Function
    Public Overrides ReadOnly Property TypeComponente As Type
      Get
        Return GetType(DevExpress.XtraEditors.GridLookUpEdit)
      End Get
    End Property
    Public Overrides ReadOnly Property TypePropsToSave As Type
      Get
        Return GetType(Infos.PropsToSaveGridLookUpEdit)
      End Get
    End Property

  End Class
End Namespace
