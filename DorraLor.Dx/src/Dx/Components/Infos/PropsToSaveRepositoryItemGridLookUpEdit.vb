' Does the same job as the GridLookUpEdit saver, but here the component is the
' RepositoryItemGridLookUpEdit itself. A repository item has no popup form of its own, so the size
' is read from the editor that is active in the use component. The View state goes through
' CPropsView in both directions.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraEditors.Repository
Imports DorraLor.AutoLayoutProvider
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.Infos
Namespace Dx.Components.Infos
  <Serializable>
  Public Class PropsToSaveRepositoryItemGridLookUpEdit
    Inherits PropsToSave
    Private mPropsView As CPropsView
    Public Sub New()

    End Sub
    Public Property PropsView As CPropsView
      Get
        If mPropsView Is Nothing Then mPropsView = New CPropsView
        Return mPropsView
      End Get
      Set(value As CPropsView)
        mPropsView = value
      End Set
    End Property
    Public Property PopupFormSize As Size
    Protected Overrides Sub DoComponentFrom(UseComponent As cUseComponent, Component As System.ComponentModel.Component)
      ' UseComponent must be the CUseComponentRepositoryItemGridLookUpEdit that
      ' TypeToUseRepositoryItemGridLookUpEdit creates; with any other type this conversion fails.
      Dim UseComponentRpi As Components.Helpers.CUseComponentRepositoryItemGridLookUpEdit = UseComponent
      Dim RepoGridLkpEdit As RepositoryItemGridLookUpEdit = Component
      ' The saved popup size is the size of whichever editor is active at save time.
      Dim GridLkpEdit As GridLookUpEdit = UseComponentRpi.ActiveEditor
      Dim PopUpForm As PopupGridLookUpEditForm = FktBaseEdits.Hole_PopupForm(GridLkpEdit)
      Me.PopupFormSize = PopUpForm.Size
      Me.PropsView.DoComponentFrom(UseComponent, RepoGridLkpEdit.View)
    End Sub
    Protected Overrides Sub DoComponentTo(UseComponent As cUseComponent, Component As System.ComponentModel.Component)
      Dim RepoGridLkpEdit As RepositoryItemGridLookUpEdit = Component
      Try
        RepoGridLkpEdit.PopupFormSize = Me.PopupFormSize
        Me.PropsView.DoComponentTo(UseComponent, RepoGridLkpEdit.View)
      Catch ex As Exception
        Global.DorraLor.GlobalEvents.OnException(Component, ex)
      Finally
      End Try
    End Sub
  End Class
End Namespace
