' Property-grid editor for a password string that opens fPasswordEditForm modally. EditValue puts
' the current value into PasswordOld and PasswordNew. ClickedUebernehmenHandler handles the form's
' ClickedUebernehmen event and overwrites PasswordNew once an entry is accepted. EditValue then
' returns PasswordNew, which is still the old value if nothing was accepted.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports DorraLor.Dx.Forms
Namespace TypeEditors
''' <summary>
''' UiPasswordEditorDx
''' </summary>
''' <remarks></remarks>
Public Class UiPasswordEditorDx
    Inherits System.Drawing.Design.UITypeEditor

    ''' <summary>
    ''' State shared between EditValue and the handler during one edit.
    ''' </summary>
    Private PasswordOld As String = ""
    Private PasswordNew As String = ""

    Public Overrides Function GetEditStyle(context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function EditValue(context As System.ComponentModel.ITypeDescriptorContext, provider As System.IServiceProvider, value As Object) As Object
        PasswordOld = CStr(value)
        PasswordNew = PasswordOld
        Dim EditorServicePtr As IWindowsFormsEditorService = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
        If EditorServicePtr IsNot Nothing Then
            Using Editor As New fPasswordEditForm
                ' With the old-password field hidden, the handler accepts every entry without
                ' comparing it.
                Editor._ShowPwdOld = False
                AddHandler Editor.ClickedUebernehmen, AddressOf ClickedUebernehmenHandler
                Try
                    EditorServicePtr.ShowDialog(Editor)
                Finally
                    ' Detached in Finally so the handler is removed even if ShowDialog throws.
                    RemoveHandler Editor.ClickedUebernehmen, AddressOf ClickedUebernehmenHandler
                End Try
            End Using
        End If
        Return PasswordNew
    End Function

    Private Sub ClickedUebernehmenHandler(sender As Object, e As fPasswordEditForm.ClickedUebernehmenEventArgs)
        Dim Editor As fPasswordEditForm = DirectCast(sender, fPasswordEditForm)
        If Editor._ShowPwdOld Then
            e.IsValid = (PasswordOld = e.PasswordInfos.PwdOld)
        Else
            e.IsValid = True
        End If
        If Not e.IsValid Then mFktDirekt.MsgDxEx(Editor, "Das alte Kennwort ist nicht korrekt.")
        ' IsHandled is set for both outcomes, and only a valid entry replaces PasswordNew.
        e.IsHandled = True
        If e.IsValid Then PasswordNew = e.PasswordInfos.PwdNew
    End Sub
End Class
End Namespace
