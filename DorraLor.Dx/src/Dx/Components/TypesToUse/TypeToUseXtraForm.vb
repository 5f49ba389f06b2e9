' Ties XtraForm to the shared PropsToSaveForm from AutoLayoutProvider rather than to a saver in
' this namespace, and returns a new CUseComponentXtraForm helper from each GetUseComponent call.
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.TypesToUse

Namespace Dx.Components.TypesToUse
  Public Class TypeToUseXtraForm
    Inherits TypeToUse
    Public Sub New()
    End Sub
    Public Overrides Function GetUseComponent() As cUseComponent
      Return New Helpers.CUseComponentXtraForm
    End Function
    Public Overrides ReadOnly Property TypeComponente As Type
      Get
        Return GetType(DevExpress.XtraEditors.XtraForm)
      End Get
    End Property
    Public Overrides ReadOnly Property TypePropsToSave As Type
      Get
        Return GetType(AutoLayoutProvider.Infos.PropsToSaveForm)
      End Get
    End Property

    ''' <summary>
    ''' Returns 1 instead of inheriting the base value; none of the other TypeToUse classes in these
    ''' files override SortIndex.
    ''' </summary>
    Public Overrides ReadOnly Property SortIndex As Integer
      Get
        Return 1
      End Get
    End Property
  End Class

End Namespace
