' A user control that shows an application's folder and file settings from AppInfo, plus a list of
' common paths from ReplacePaths. On the first runtime load it binds the layout's editors to
' AppInfo, shows or hides the INI item by ShowIni and fills the list. AppInfo, ShowIni and
' ReplacePaths are read only there, so they must be set before that load. Editor buttons and list
' double-clicks open the shown folder or file.
Imports System.ComponentModel
Imports DevExpress
Imports DorraLor.Helpers
Imports DorraLor.Interfaces
Imports DorraLor.Library
Imports DorraLor.WinForms
Imports DorraLor.Dx.Editors
Imports DorraLor.Std
Imports DorraLor.Ex
Imports DorraLor.DxFw

Namespace Dx.Controls
Public Class ucSettingsFolders
    Inherits DorraLor.Dx.Controls.Base.ucBaseDx

    Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub
    <Category("TrDx")>
    <Description("Ini-Field zeigen oder nicht")>
    <DefaultValue(False)>
    Public Property ShowIni() As Boolean = False

    ''' <summary>
    ''' Hidden from the designer, so it must be assigned in code.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>
    Public Property AppInfo() As IAppInfoShort

    <Browsable(False)>
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>
    Public Property ReplacePaths() As ReplaceValueList

    Private Sub Me_LoadFirstRuntime(Sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
        FktBaseEdits.BindBaseEditsInLayoutControlGroupToDataSource(
            Me.lac_Vars.Root,
            AppInfo,
            True)

        FktLayoutControl.Visiblen(ShowIni, Me.lciFN_INI)

        Me.LblCommonPaths.DataSource = ReplacePaths
    End Sub


    ''' <summary>
    ''' One handler serves the four folder editors; sender is cast to TextEdit and its current text
    ''' is opened as a folder.
    ''' </summary>
    Private Sub Eh_ButtonClick(sender As Object, e As XtraEditors.Controls.ButtonPressedEventArgs) _
        Handles DirAppData.ButtonClick, DirData.ButtonClick, DirSys.ButtonClick, DirBin.ButtonClick
        Dim Txt As XtraEditors.TextEdit = sender
        FktApi.OpenFolder(Txt.Text)
    End Sub


    Private Sub FN_Connections_ButtonClick(sender As Object, e As XtraEditors.Controls.ButtonPressedEventArgs) _
        Handles FilenameConnections.ButtonClick
        Dim Txt As XtraEditors.TextEdit = sender
        FktApi.OpenExplorerWithFile(Txt.Text)
    End Sub

    Private Sub txtFN_INI_ButtonClick(sender As Object, e As XtraEditors.Controls.ButtonPressedEventArgs) _
        Handles FilenameINI.ButtonClick
        Dim Txt As XtraEditors.TextEdit = sender
        ' Only the INI open is guarded; a failure is shown with details.
        Try
            FktApi.NotePad_Open_mit_Datei(Txt.Text, "notepad.exe")
        Catch ex As Exception
            MsgDxEx(Me, ex, ShowDetails.Yes)
        End Try

    End Sub

    Private Sub lbCommonPaths_DoubleClick(sender As Object, e As EventArgs) _
        Handles LblCommonPaths.DoubleClick

        ' DoubleClick carries no coordinates, so the screen mouse position is mapped to list
        ' client coordinates to find the clicked entry.
        Dim p As Point = Control.MousePosition
        Dim point As System.Drawing.Point =
                LblCommonPaths.PointToClient(p)

        Dim idx As Integer = LblCommonPaths.IndexFromPoint(point)

        Dim li As ReplaceValue = LblCommonPaths.GetItem(idx)
        ' Skips when no entry lies under the mouse.
        If Not li Is Nothing Then
            FktApi.OpenFolder(li.ValueReplace)
        End If
    End Sub

End Class
End Namespace
