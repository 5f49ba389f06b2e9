' Restores saved layouts for the grid in a grid lookup editor's popup and adds layout commands to
' that grid's row menu. On the first popup it captures the popup's view and grid control, restores
' the layout through a CUseComponentGridLookUpEdit, and copies the resulting view into a private
' GridView. Each later popup copies that stored view back onto the repository item's view. When
' the popup grid first becomes visible, the stored copy is assigned once more to the focused view.
Imports System.Windows.Forms
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.AutoLayoutProvider
Imports DorraLor.AutoLayoutProvider.En
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.Components
Imports DorraLor.Dx.Components.Helpers

Namespace Dx.Helpers
Public Class LayoutSaverRepositoryItemGridLookUpEdit
    Public WithEvents Rpi As RepositoryItemGridLookUpEdit
    Private WithEvents GridControl As GridControl
    Private Property GridView As GridView
    Private WithEvents GridViewCurrent As GridView
    ''' <summary>
    ''' IsFirstPopup and IsFirstGridVisible each limit a one-time step to a single run per instance.
    ''' </summary>
    Private IsFirstPopup As Boolean = True
    Private IsFirstGridVisible As Boolean = True
    Private Key As String
    Private Caption As String
    Private CurrentEditor As GridLookUpEdit

    Public Sub New(Rpi As RepositoryItemGridLookUpEdit, Key As String, Caption As String)
        Me.Rpi = Rpi
        Me.Key = Key
        Me.Caption = Caption
        GridView = New GridView()
    End Sub

    Private Sub Rpi_QueryPopUp(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Rpi.QueryPopUp
        ' sender is the editor that is opening its popup. It is kept so that components built by
        ' GetUseComponente refer to it.
        CurrentEditor = sender
        If IsFirstPopup Then
            IsFirstPopup = False
            GridViewCurrent = Rpi.View
            GridControl = Rpi.View.GridControl
            ' The restore runs before the copy, so the private GridView holds the restored layout.
            DoLoadFromDb()
            GridView.Assign(Rpi.View, False)
        Else
            Rpi.View.Assign(GridView, False)
        End If
    End Sub

    Private Sub GridControl_VisibleChanged(sender As Object, e As EventArgs) Handles GridControl.VisibleChanged
        'Zu Beginn kommt in der Gridcontrol im Popup-Fenser noch der Filter des Control-Grid zur Anwendung.
        'Es wird irgendwann die gridcontrol unsichtbar und dabei wird das View des Grid-Grid übergeben,
        'wobei der individuelle Filter nicht vorhanden ist, der wurde schon überschrieben.
        'Er kann aber durch umkopieren gerettet werden.
        If IsFirstGridVisible AndAlso GridControl.Visible Then
            IsFirstGridVisible = False
            GridControl.FocusedView.Assign(GridView, False)
        End If
    End Sub

    ''' <summary>
    ''' Only the row menu gets the extra layout entries. Other menu types pass through unchanged.
    ''' </summary>
    Private Sub GridView_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridViewCurrent.PopupMenuShowing
        Select Case e.MenuType
            Case GridMenuType.Row
                Dim UseComponent As CUseComponentGridLookUpEdit = GetUseComponente()
                UseComponent.AddMenue(e)
        End Select

    End Sub

    Private Sub DoLoadFromDb()
        Dim UseComponent As CUseComponentGridLookUpEdit = GetUseComponente()
        UseComponent.DoRestore() 'AllLayouts
    End Sub

    ''' <summary>
    ''' A new component is built on every call from the current grid control, editor, key and
    ''' caption, so it refers to whichever editor last opened the popup.
    ''' </summary>
    Private Function GetUseComponente() As CUseComponentGridLookUpEdit
        Return New CUseComponentGridLookUpEdit With
            {
            .Provider = New AutoLayoutProvider.AutoLayoutProvider _
                            With {.ContainerControl = GridControl},
              .Component = CurrentEditor,
              .AutoLayout = New AutoLayout(Key, True, ModeKeyRealEnum.Suffix, Caption, True)
            }
    End Function

End Class
End Namespace
