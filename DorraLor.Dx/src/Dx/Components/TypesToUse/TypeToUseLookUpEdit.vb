' Registers the DevExpress LookUpEdit type together with PropsToSaveLookUpEdit as its state
' holder, and hands out a new CUseComponentLookUpEdit helper each time GetUseComponent is called.
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.TypesToUse

Namespace Dx.Components.TypesToUse
  Public Class TypeToUseLookUpEdit
    Inherits TypeToUse
    Public Sub New()
    End Sub
    Overrides Function GetUseComponent() As cUseComponent
      Return New Helpers.CUseComponentLookUpEdit
    End Function
    Public Overrides ReadOnly Property TypeComponente As Type
      Get
        Return GetType(DevExpress.XtraEditors.LookUpEdit)
      End Get
    End Property
    Public Overrides ReadOnly Property TypePropsToSave As Type
      Get
        Return GetType(Infos.PropsToSaveLookUpEdit)
      End Get
    End Property

  End Class
End Namespace
