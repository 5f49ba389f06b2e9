Imports System.Drawing
Imports DevExpress.Xpo.Metadata

Namespace Xpo.Converter
    Public Class ColorValueConverter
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
            ' Anything that is not a Color, including Nothing, is stored as Nothing.
            If Not TypeOf value Is Color Then
                Return Nothing
            End If

            Dim eingabe As Color = DirectCast(value, Color)

            ' Color.Empty is stored as NULL, so -1 stays free for opaque white.
            Return If(eingabe.IsEmpty, Nothing, CType(eingabe.ToArgb(), Integer?))
        End Function

        Public Overrides Function ConvertFromStorageType(ByVal value As Object) As Object
            ' Only a boxed Integer is converted; anything else, a NULL column too, gives Nothing,
            ' which the Color property takes as Color.Empty.
            If Not TypeOf value Is Integer Then
                Return Nothing
            End If

            Dim eingabe As Integer = Convert.ToInt32(value)

            Return Color.FromArgb(eingabe)
        End Function
    End Class
End Namespace
