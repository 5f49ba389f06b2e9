' Lets the standard FontEditor edit a SerializableFont by converting it to a Font before the
' dialog and back to a SerializableFont afterward.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Drawing
Imports DorraLor.Helpers

Namespace TypeEditors
Public Class SerializableFontEditor
	Inherits FontEditor
    Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As System.IServiceProvider, value As Object) As Object
        Dim serializableFont As DorraLor.Helpers.SerializableFont = TryCast(value, DorraLor.Helpers.SerializableFont)
        Dim font1 As Font = Nothing
        If serializableFont IsNot Nothing Then
            font1 = serializableFont.ToFont()
        End If
        ' A value that is not a SerializableFont gives the dialog Nothing, and if the dialog
        ' yields no Font the property becomes Nothing.
        Dim font2 As Font = TryCast(MyBase.EditValue(context, provider, font1), Font)
        If font2 Is Nothing Then
            Return Nothing
        End If

        Return New DorraLor.Helpers.SerializableFont(font2)
    End Function 'EditValue
End Class
End Namespace
