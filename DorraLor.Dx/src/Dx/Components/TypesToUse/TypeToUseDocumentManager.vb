' Registers the Docking2010 DocumentManager type together with PropsToSaveDocumentManager, which
' stores its state, and hands out a new CUseComponentDocumentManager helper each time
' GetUseComponent is called.
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.TypesToUse

Namespace Dx.Components.TypesToUse
  Public Class TypeToUseDocumentManager
    Inherits TypeToUse
    Public Sub New()
    End Sub
    Overrides Function GetUseComponent() As cUseComponent
      Return New Helpers.CUseComponentDocumentManager
    End Function
    Public Overrides ReadOnly Property TypeComponente As Type
      Get
        Return GetType(DevExpress.XtraBars.Docking2010.DocumentManager)
      End Get
    End Property
    Public Overrides ReadOnly Property TypePropsToSave As Type
      Get
        Return GetType(Infos.PropsToSaveDocumentManager)
      End Get
    End Property

  End Class
End Namespace
