' Pairs RepositoryItemGridLookUpEdit with PropsToSaveRepositoryItemGridLookUpEdit. The helper
' created here must stay a CUseComponentRepositoryItemGridLookUpEdit, because that saver converts
' its UseComponent to this type to reach the active editor.
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.TypesToUse

Namespace Dx.Components.TypesToUse
  Public Class TypeToUseRepositoryItemGridLookUpEdit
    Inherits TypeToUse
    Public Sub New()
    End Sub
    Overrides Function GetUseComponent() As cUseComponent
      Return New Helpers.CUseComponentRepositoryItemGridLookUpEdit
    End Function
    Public Overrides ReadOnly Property TypeComponente As Type
      Get
        Return GetType(DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit)
      End Get
    End Property
    Public Overrides ReadOnly Property TypePropsToSave As Type
      Get
        Return GetType(Infos.PropsToSaveRepositoryItemGridLookUpEdit)
      End Get
    End Property
  End Class
End Namespace
