' Property-grid editor that opens EditHexKeyForm as a modal dialog to edit a HexKey value.
' EditValue gives the dialog either a new HexKey or the result of FktBlob.CloneObj on the current
' one. It returns that object only when the dialog reports resUebernommen; otherwise the incoming
' value comes back.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports DevExpress.XtraEditors
Imports DorraLor.Crypt
Imports DorraLor.Dx.Forms
Namespace TypeEditors
''' <summary>
''' UiHexKeyEditorDx
''' </summary>
''' <remarks></remarks>
Public Class UiHexKeyEditorDx
    Inherits System.Drawing.Design.UITypeEditor

    ''' <summary>
    ''' PropertyGrid GetEditStyle, EditorMode zuweisen
    ''' </summary>
    ''' <param name="context">ITypeDescriptorContext</param>
    ''' <returns>UITypeEditorEditStyle</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetEditStyle(context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    ''' <summary>
    ''' Den Wert mit Editor bearbeiten returns value als HexKey 
    ''' </summary>
    ''' <param name="context"></param>
    ''' <param name="provider"></param>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function EditValue(context As System.ComponentModel.ITypeDescriptorContext, provider As System.IServiceProvider, value As Object) As Object
        ' Without an editor service no dialog is shown and the value is returned unchanged.
        Dim EditorServicePtr As IWindowsFormsEditorService = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
        If EditorServicePtr IsNot Nothing Then
            Dim HexKey As HexKey = TryCast(value, HexKey)
            ' A null or non-HexKey value starts from a new HexKey, so accepting the dialog always
            ' yields a HexKey.
            If HexKey Is Nothing Then
                HexKey = New HexKey()
            Else
                HexKey = DirectCast(FktBlob.CloneObj(HexKey), HexKey)
            End If
            Using Editor As New EditHexKeyForm
            Editor.HexKey = HexKey
            EditorServicePtr.ShowDialog(Editor)
            ' The dialog works on the object it was given, and resUebernommen decides whether that
            ' object replaces the value.
            If Editor.resUebernommen Then
                value = HexKey
            End If
            End Using
        End If
        Return value
    End Function
End Class
End Namespace
