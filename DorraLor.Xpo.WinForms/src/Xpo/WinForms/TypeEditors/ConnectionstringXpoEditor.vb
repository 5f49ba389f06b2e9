' Provides the property-grid editor for a connection string as a modal dialog. It raises the
' connection-string event in load mode, shows the dialog owned by the active window and, when a
' new string is chosen, raises the event again in save mode. It returns the string from that save,
' or the original value.
Imports System
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DorraLor.Extensions
Imports DorraLor.WinForms
Imports DorraLor.GlobalEvents
Imports DorraLor.Dx

Namespace Xpo.WinForms.TypeEditors
    Public Class ConnectionstringXpoEditor
        Inherits UITypeEditor

        Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
            Dim Alt As String = value?.ToString().Ok()

            ' Wrapping the active window's handle in a NativeWindow lets it act as the dialog's
            ' owner.
            Dim handle As IntPtr = FktApi.GetActiveWindowHandle
            Dim formwin As NativeWindow = New NativeWindow()
            formwin.AssignHandle(handle)

            'Event aufrufen
            Dim e = OnUsingConnectionString(Nothing, Alt, En.ModeReadSave.LoadData, context)

            Dim Neu = FktDxUi.GetConnectionStringFromDialog(formwin, e.ConnectionString, False)
            ' An empty result returns the original value, not the one from the load event.
            ' Example: original "A", load handler gives "B", dialog cancelled → "A" is returned.
            If Neu <> "" Then
                Dim f = OnUsingConnectionString(Nothing, Neu, En.ModeReadSave.SaveData, context)
                ' The save handler may change the string again; its result is what the property
                ' receives.
                Alt = f.ConnectionString
            End If

            Return Alt
        End Function

        Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            ' Modal makes the property grid show a button that opens EditValue.
            Return UITypeEditorEditStyle.Modal
        End Function

    End Class
End Namespace
