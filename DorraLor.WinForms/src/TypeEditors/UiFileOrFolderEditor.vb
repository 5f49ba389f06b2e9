' Property-grid editor that picks a file or folder path, with the dialog settings taken from a new
' instance of the type argument T on each edit. The active window's handle is passed as the dialog
' owner and released after the dialog, and an empty result keeps the previous value.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports DorraLor.WinForms.FktDialogs
Imports System.Windows.Forms
Imports DorraLor.WinForms

Namespace TypeEditors
Public Class UiFileOrFolderEditor(Of T As {New, FileDialogInfo})
    Inherits UITypeEditor

    Public Overrides Function EditValue(context As System.ComponentModel.ITypeDescriptorContext,
                                        provider As System.IServiceProvider, value As Object) As Object

        Dim OldPath As String = If(value IsNot Nothing, Extensions.ExtensionsString.Ok(value.ToString()), Nothing)

        Dim ptr As IntPtr
        ptr = FktApi.GetActiveWindowHandle
        Dim formwin As New NativeWindow()
        formwin.AssignHandle(ptr)
        Dim Parent As IWin32Window = formwin

        ' The New constraint lets T supply a fresh FileDialogInfo for every edit.
        Dim tInfo As New T
        Dim Pfad As String = FktDialogs.GetFileOrFolder(ptr, tInfo)
        formwin.ReleaseHandle()
        If Pfad <> "" Then
            OldPath = Pfad
        End If

        Return OldPath

    End Function

    Public Overrides Function GetEditStyle(context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal

    End Function

End Class
End Namespace
