' Edits a HexKey property in a modal EditHexKeyForm shown through the property grid's editor
' service.
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

Namespace TypeEditors
Public Class UiHexKeyEditor
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function EditValue(context As System.ComponentModel.ITypeDescriptorContext, provider As System.IServiceProvider, value As Object) As Object
        Dim frm As IWindowsFormsEditorService =
                    DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

        ' Without the editor service the value comes back unchanged.
        If frm IsNot Nothing Then
            Dim HexKey As DorraLor.Crypt.HexKey = TryCast(value, DorraLor.Crypt.HexKey)
            ' The form works on a clone or a new key, so cancelling leaves the original HexKey
            ' untouched; only when resUebernommen is set does the edited copy replace the value.
            If HexKey Is Nothing Then
                HexKey = New DorraLor.Crypt.HexKey
            Else
                HexKey = HexKey.CloneObj
            End If

            ' Using disposes the form once the dialog closes.
            Using myFrm As New DorraLor.WinForms.Forms.EditHexKeyForm
            myFrm.HexKey = HexKey

            frm.ShowDialog(myFrm)

            If myFrm.resUebernommen Then
                value = HexKey  'geclonter Wert übernehmen
            End If
            End Using

        End If

        Return value
    End Function

End Class
End Namespace
