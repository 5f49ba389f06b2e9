' Restricts a string property to the names of the encodings the runtime reports, shown sorted.
Namespace TypeConverter
  Public Class ConverterEncodingInfo : Inherits System.ComponentModel.StringConverter


    Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
      Return True
    End Function

    Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
      Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
      Return New System.ComponentModel.TypeConverter.StandardValuesCollection(GetAllEncodingNames)
    End Function

    ''' <summary>
    ''' Collects each EncodingInfo name from Encoding.GetEncodings and sorts them with the default
    ''' comparer, so the order is the same on every call.
    ''' </summary>
    Public Shared Function GetAllEncodingNames() As String()
      Dim ret As New List(Of String)
      For Each ei As System.Text.EncodingInfo In System.Text.Encoding.GetEncodings
        ret.Add(ei.Name)
      Next
      ret.Sort()
      Return ret.ToArray
    End Function

    ''' <summary>
    ''' An empty or Nothing name, or one GetEncoding rejects, gives Encoding.Default. On success the
    ''' Try returns at once, so ret is only set on the fallback path.
    ''' </summary>
    Public Shared Function GetEncoding(EncodingName As String) As System.Text.Encoding
      Dim ret As System.Text.Encoding = Nothing
      If Not EncodingName = "" Then
        Try
          Return System.Text.Encoding.GetEncoding(EncodingName)
        Catch ex As Exception

        End Try
      End If
      If ret Is Nothing Then
        ret = System.Text.Encoding.Default
      End If

      Return ret

    End Function
  End Class
End Namespace
