Imports System.Security.Permissions
Imports System.Drawing.Design, System.Windows.Forms.Design, System.ComponentModel
Imports System.Drawing

Namespace TypeEditors
<SecurityPermission(SecurityAction.Demand, Flags:=SecurityPermissionFlag.UnmanagedCode)>
Public Class IntegerColorEditor
    Inherits ColorEditor

    ''' <summary>
    ''' Always returns an Integer ARGB, even when value was a Color. For example, opaque red gives
    ''' &amp;HFFFF0000 (-65536).
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
        Dim color As Color = GetColorFromObject(value)
        'System.Drawing.ColorEditor klasse auf color  value  setzen... und auf EditValue aufrufen.
        'Dann bekommt man einen System.Drawing Color zurückgeliefert, der dann wieder in ein Integer umgewandelt wird, um dann als integerColor zurückzugeben
        Dim result As Color = DirectCast(MyBase.EditValue(context, provider, color), Color)
        Return result.ToArgb() 'in integer umwandeln
    End Function

    Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)
        ' The base editor paints only Color values, so the Integer is converted first.
        Dim myE = New PaintValueEventArgs(e.Context, GetColorFromObject(e.Value), e.Graphics, e.Bounds)

        MyBase.PaintValue(myE) 'deletage Methode base klasse aufrufen => Id ueberschreiben, da unbedingt Color benötigt wird.
    End Sub

    ''' <summary>
    ''' Accepts an Integer or a Color. Any other value, Nothing included, gives Color.Empty, whose
    ''' ARGB is 0.
    ''' </summary>
    Private Function GetColorFromObject(ByVal value As Object) As Color
        Try
            Select Case True
                Case TypeOf value Is Integer
                    Return Color.FromArgb(CInt(value))
                Case TypeOf value Is Color
                    Return CType(value, Color)
                Case Else
                    Return Color.Empty
            End Select

        Catch ex As Exception
            Return Color.Empty
        End Try
    End Function

End Class
End Namespace
