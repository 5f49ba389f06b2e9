Imports System.Drawing.Design
Imports System.Windows.Forms.Design

Namespace TypeEditors
''' <summary>
''' Shows a modal dialog that edits a copy of a BinaryKey, so the property changes only when the
''' dialog is accepted.
''' </summary>
Public Class UiBinaryKeyEditor
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function EditValue(context As System.ComponentModel.ITypeDescriptorContext, provider As System.IServiceProvider, value As Object) As Object
        Dim frm As IWindowsFormsEditorService =
                    DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

        ' Without the editor service, no dialog is shown and the value comes back unchanged.
        If frm IsNot Nothing Then
            ' A value that is Nothing or not a BinaryKey starts as a new key. Otherwise the dialog
            ' works on a clone, so cancelling leaves the original untouched.
            Dim key As DorraLor.Crypt.BinaryKey = TryCast(value, DorraLor.Crypt.BinaryKey)
            If key Is Nothing Then
                key = New DorraLor.Crypt.BinaryKey
            Else
                key = key.CloneObj
            End If

            Using myFrm As New DorraLor.WinForms.Forms.EditBinaryKeyForm
            myFrm.BinaryKey = key

            frm.ShowDialog(myFrm)

            ' Otherwise the original object is returned, not the edited clone.
            If myFrm.resUebernommen Then
                value = key  'geclonter Wert übernehmen
            End If
            End Using

        End If

        Return value
    End Function

End Class
End Namespace
