' Lets a property hold a color as an ARGB Integer while the designer shows and edits it as a
' Color. ConvertTo accepts a Color or an Integer and formats it through ColorConverter.
' ConvertFrom parses through ColorConverter and returns the ARGB Integer.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows.Forms.ImageList
Imports System.Diagnostics.CodeAnalysis
Imports DorraLor.Extensions


Namespace TypeConverter

Public Class IntegerColorConverter
    Inherits ColorConverter

#Disable Warning CA1062 ' Validate arguments of public methods
    Public Overrides Function ConvertTo(context As ITypeDescriptorContext,
                                        culture As Globalization.CultureInfo,
                                        value As Object,
                                        destinationType As Type) As Object
#Enable Warning CA1062 ' Validate arguments of public methods
        Dim GrColor As Color = Color.Empty
        If TypeOf (value) Is Color Then
            GrColor = DirectCast(value, Color)
        ElseIf TypeOf (value) Is Integer Then
            ' For example, the Integer -65536 gives alpha 255, red 255, green 0, blue 0, which is
            ' opaque red. Any other value type falls back to Color.Empty.
            GrColor = Color.FromArgb(CInt(value))
        End If
        Return MyBase.ConvertTo(context, culture, GrColor, destinationType)
    End Function

#Disable Warning CA1062 ' Validate arguments of public methods
    Public Overrides Function ConvertFrom(context As ITypeDescriptorContext,
                                          culture As Globalization.CultureInfo,
                                          value As Object) As Object
#Enable Warning CA1062 ' Validate arguments of public methods
        Dim Result As Object = MyBase.ConvertFrom(context, culture, value)
        ' A parsed Color becomes its ARGB value, so red gives -65536. Other results are produced
        ' again by a second base call and returned unchanged.
        If Not Result.IsDbNullOrNothing Then
            Select Case True
                Case TypeOf (Result) Is Color
                    Return DirectCast(Result, Color).ToArgb()
                Case TypeOf (Result) Is Integer
                    Return Result
            End Select
        End If
        Return MyBase.ConvertFrom(context, culture, value)
    End Function
End Class

End Namespace
