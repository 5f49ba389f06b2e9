' Property-grid editor that picks a text file path through a modal open-file dialog owned by the
' currently active window.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports DorraLor.WinForms.FktDialogs
Imports DorraLor.WinForms
Imports System.Windows.Forms

Namespace TypeEditors
Public Class UiFileEditor
    Inherits UITypeEditor

    Public Overrides Function EditValue(context As System.ComponentModel.ITypeDescriptorContext,
                                        provider As System.IServiceProvider, value As Object) As Object

        Dim OldPath As String = If(value IsNot Nothing, Extensions.ExtensionsString.Ok(value.ToString()), Nothing)

        Dim ptr As IntPtr
        ptr = FktApi.GetActiveWindowHandle

        ' The raw handle is wrapped in a NativeWindow only to act as the dialog's IWin32Window
        ' owner, and the Finally releases it even if the dialog throws, so the wrapper does not
        ' stay attached to that window.
        Dim formwin As New NativeWindow()
        formwin.AssignHandle(ptr)
        Dim Parent As IWin32Window = formwin

        Dim Res As String
        Try
            Res = FktDialogs.Hole_Dateiname_Open("Textfiles|*.txt", 0, "txt", "", True, Parent)
        Finally
            formwin.ReleaseHandle()
        End Try

        ' An empty result, as from a cancelled dialog, keeps the previous path.
        If Res = "" Then Res = OldPath
        Return Res


    End Function

    Public Overrides Function GetEditStyle(context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal

    End Function

End Class
End Namespace
