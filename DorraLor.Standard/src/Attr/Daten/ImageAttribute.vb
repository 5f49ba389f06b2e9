' Attribute for any target that carries an arbitrary image object; GetImage returns the stored
' Image, or Nothing when none was set.
Namespace Attr.Daten
<AttributeUsage(AttributeTargets.All, Inherited:=True, AllowMultiple:=False)> _
Public Class ImageAttribute
    Inherits Attribute

    Sub New()
    End Sub

    Sub New(Image As Object)
        Me.Image = Image
    End Sub

    Public Property Image As Object

    Public Function GetImage() As Object
        Select Case True
            Case Image IsNot Nothing
                Return Image
            Case Else : Return Nothing
        End Select
    End Function

End Class
End Namespace
