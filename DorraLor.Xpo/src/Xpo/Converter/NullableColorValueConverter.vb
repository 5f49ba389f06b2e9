' Stores a Color as a nullable Integer ARGB value and Color.Empty as NULL; opaque red, for
' example, is written as -65536 and read back with FromArgb.
Imports System.Drawing
Imports DevExpress.Xpo.Metadata

Namespace Xpo.Converter
    Public Class NullableColorValueConverter
        Inherits ValueConverter

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overrides ReadOnly Property StorageType As Type
            Get
                Return GetType(Integer?)
            End Get
        End Property

        Public Overrides Function ConvertToStorageType(ByVal value As Object) As Object
            If Not TypeOf value Is Color Then
                Return Nothing
            End If

            Dim eingabe As Color = DirectCast(value, Color)

            Return If(eingabe.IsEmpty, Nothing, CType(eingabe.ToArgb(), Integer?))
        End Function

        Public Overrides Function ConvertFromStorageType(ByVal value As Object) As Object
            ' A NULL column arrives as Nothing, fails this test and comes back as Nothing, while a
            ' boxed Integer passes.
            If Not TypeOf value Is Integer? Then
                Return Nothing
            End If

            Dim eingabe As Integer? = value

            Return If(eingabe.HasValue, Color.FromArgb(eingabe.Value), Color.Empty)
        End Function
    End Class
End Namespace
