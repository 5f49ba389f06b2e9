' Saves and restores a GridLookUpEdit's popup size along with the state of its dropdown grid View.
' DoComponentFrom reads the size from the editor's live popup form, got through
' FktBaseEdits.Hole_PopupForm, and hands the repository item's View to CPropsView. DoComponentTo
' writes the size back onto the repository item and passes the same View to CPropsView.
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraEditors.Repository
Imports DorraLor.AutoLayoutProvider
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.Infos

Namespace Dx.Components.Infos
  <Serializable>
  Public Class PropsToSaveGridLookUpEdit
    Inherits PropsToSave
    Private mPropsView As CPropsView
    Public Sub New()

    End Sub
    ''' <summary>
    ''' The getter never returns Nothing: it creates a CPropsView when the field is empty, even
    ''' after Nothing was assigned.
    ''' </summary>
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
      Dim GridLkpEdit As GridLookUpEdit = Component
      Dim RepoGridLkpEdit As RepositoryItemGridLookUpEdit = GridLkpEdit.Properties
      Dim PopUpForm As PopupGridLookUpEditForm = FktBaseEdits.Hole_PopupForm(GridLkpEdit)
      Me.PopupFormSize = PopUpForm.Size
      Me.PropsView.DoComponentFrom(UseComponent, RepoGridLkpEdit.View)
    End Sub
    Protected Overrides Sub DoComponentTo(UseComponent As cUseComponent, Component As System.ComponentModel.Component)
      Dim GridLkpEdit As GridLookUpEdit = Component
      Dim RepoGridLkpEdit As RepositoryItemGridLookUpEdit = GridLkpEdit.Properties
      ' Restore failures go to GlobalEvents.OnException instead of propagating, while the save
      ' path has no such guard.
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
