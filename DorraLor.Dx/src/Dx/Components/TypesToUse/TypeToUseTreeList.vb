' Pairs the DevExpress TreeList type with PropsToSaveTreeList, which keeps its serialized layout,
' and gives the layout provider a fresh CUseComponenRsTreeList helper on every GetUseComponent
' call.
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.TypesToUse

Namespace Dx.Components.TypesToUse
  Public Class TypeToUseTreeList
    Inherits TypeToUse
    Public Sub New()
    End Sub
    Overrides Function GetUseComponent() As cUseComponent
      Return New Helpers.CUseComponenRsTreeList
    End Function
    Public Overrides ReadOnly Property TypeComponente As Type
      Get
        Return GetType(DevExpress.XtraTreeList.TreeList)
      End Get
    End Property
    Public Overrides ReadOnly Property TypePropsToSave As Type
      Get
        Return GetType(Infos.PropsToSaveTreeList)
      End Get
    End Property
  End Class
End Namespace
