' Formats dates as text with the fixed pattern dd.MM.yy HH:mm:ss, a two-digit year and a 24-hour
' clock. Parsing stays with DateTimeConverter.
Namespace TypeConverter

  Public Class DateTimeConverterMitFormat
    Inherits System.ComponentModel.DateTimeConverter

    Dim Format As String = "dd.MM.yy HH:mm:ss"

    ''' <summary>
    ''' A Nothing value becomes an empty string instead of being formatted.
    ''' </summary>
    Public Overrides Function ConvertTo(context As System.ComponentModel.ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As System.Type) As Object
      If destinationType Is GetType(String) Then
        If value Is Nothing Then
          Return ""
        Else
          Return CType(value, Date).ToString(Format)
        End If
      Else
        Return MyBase.ConvertTo(context, culture, value, destinationType)
      End If
    End Function

  End Class

End Namespace
