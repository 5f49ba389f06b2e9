' Restores saved layouts for a lookup editor's popup and offers layout commands through a
' right-click menu. The first QueryPopUp records the editor and runs the restore, and Popup
' captures the popup form once. After that, a right mouse press on that form opens a DXPopupMenu
' filled by CUseComponentLookUpEdit. When headers are shown, the press must be on the header.
Imports System.Reflection
Imports System.Windows.Forms
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraEditors.Repository
Imports DorraLor.AutoLayoutProvider
Imports DorraLor.AutoLayoutProvider.En
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.Components
Imports DorraLor.Dx.Components.Helpers

Namespace Dx.Helpers
Public Class LayoutSaverRepositoryItemLookUpEdit
    Public WithEvents Rpi As RepositoryItemLookUpEdit
    Private WithEvents EditForm As PopupLookUpEditForm
    Private IsFirstPopup As Boolean = True
    Private Key As String
    Private Caption As String
    Private CurrentEditor As LookUpEdit
    Dim _ViewInfo As PopupLookUpEditFormViewInfo
    ''' <summary>
    ''' The form's non-public ViewInfo is read through reflection on first use and then cached. It
    ''' requires EditForm to have been captured in Rpi_Popup.
    ''' </summary>
    Private ReadOnly Property ViewInfo As PopupLookUpEditFormViewInfo
        Get
            If _ViewInfo Is Nothing Then
                Dim pi As PropertyInfo = GetType(PopupLookUpEditForm).GetProperty("ViewInfo", BindingFlags.DeclaredOnly Or BindingFlags.Instance Or BindingFlags.NonPublic)
                _ViewInfo = pi.GetValue(EditForm)
            End If
            Return _ViewInfo
        End Get
    End Property

    Public Sub New(Rpi As RepositoryItemLookUpEdit, Key As String, Caption As String)
        Me.Rpi = Rpi
        Me.Rpi.ShowHeader = True  'Damit die Kopfdatei da ist, wo wir auch die rechte Maustaste abfragen:
        Me.Key = Key
        Me.Caption = Caption
    End Sub

    Private Sub Rpi_QueryPopUp(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Rpi.QueryPopUp
        ' The editor is recorded on every query, but the restore runs only on the first popup of
        ' this instance.
        CurrentEditor = sender
        If IsFirstPopup Then
            IsFirstPopup = False
            DoLoadFromDb()
        End If
    End Sub

    Private Sub Rpi_Popup(sender As Object, e As EventArgs) Handles Rpi.Popup
        ' The popup form is fetched only once and kept, and later popups reuse the stored form.
        If EditForm Is Nothing Then
            EditForm = CurrentEditor.GetPopupEditForm()
        End If
    End Sub

    Private Sub DoLoadFromDb()
        Dim UseComponent As CUseComponentLookUpEdit = GetUseComponente()
        UseComponent.DoRestore()  'AllLayouts
    End Sub
    Private Sub DoShowMenu(e As MouseEventArgs)
        Dim pm As New DevExpress.Utils.Menu.DXPopupMenu()
        Dim UseComponent As CUseComponentLookUpEdit = GetUseComponente()
        UseComponent.AddMenue(pm.Items)
        pm.ShowPopup(EditForm, e.Location)
    End Sub

    ''' <summary>
    ''' A new component is built on each call. At the first restore, EditForm has not yet been
    ''' captured by Rpi_Popup.
    ''' </summary>
    Private Function GetUseComponente() As CUseComponentLookUpEdit
        Return New CUseComponentLookUpEdit With
            {
            .Provider = New AutoLayoutProvider.AutoLayoutProvider _
                            With {.ContainerControl = EditForm},
              .Component = CurrentEditor,
              .AutoLayout = New AutoLayout(Key, True, ModeKeyRealEnum.Suffix, Caption, True)
            }
    End Function
    Private Sub EditForm_MouseDown(sender As Object, e As MouseEventArgs) Handles EditForm.MouseDown
        ' Only the right button opens the menu. With headers shown, the press must fall inside the
        ' header rectangle; otherwise a press anywhere on the form counts.
        If e.Button <> MouseButtons.Right Then Exit Sub
        Dim DownOK As Boolean = True
        If Rpi.ShowHeader Then
            DownOK = ViewInfo.HeaderRect.Contains(e.Location)
        End If
        If DownOK Then
            DoShowMenu(e)
        End If
    End Sub


End Class
End Namespace
