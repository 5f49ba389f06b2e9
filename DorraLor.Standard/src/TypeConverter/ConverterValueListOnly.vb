' Base for converters whose property takes one of the fixed T values from HoleWerte. The standard
' values are supported, exclusive and fetched anew on each GetStandardValues call. Input of type
' String or T is accepted and cast directly. Conversion to other types is left to the base
' TypeConverter.
Imports System.Globalization

Namespace TypeConverter

  Public MustInherit Class ConverterValueListOnly(Of T)
    Inherits System.ComponentModel.TypeConverter

    Public MustOverride Function HoleWerte() As ICollection(Of T)

    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' In der Konvertierung sollte nur der Typ enthalten sein, nicht andere Methoden anprüfen
    ''' </summary>
    Public Overrides Function CanConvertFrom(context As System.ComponentModel.ITypeDescriptorContext, sourceType As Type) As Boolean
      If sourceType = GetType(String) OrElse sourceType = GetType(T) Then
        Return True
      End If
      Return MyBase.CanConvertFrom(context, sourceType)
    End Function

    ''' <summary>
    ''' A value that is neither T nor String, including Nothing, matches no Case and returns the
    ''' default of T, for example 0 for Integer.
    ''' </summary>
    Public Overrides Function ConvertFrom(context As System.ComponentModel.ITypeDescriptorContext, culture As CultureInfo, value As Object) As Object
      Dim ret As T

      Try
        Select Case True
          Case TypeOf (value) Is T : ret = CType(value, T)
          ' A String is cast with CType just as a T is. Any exception from the cast is wrapped in
          ' a FormatException naming T.
          Case TypeOf (value) Is String : ret = CType(value, T)
        End Select

      Catch ex As Exception
        Throw New FormatException($"Umwandlung nicht möglich in {GetType(T).Name}", ex)
      End Try

      Return ret
    End Function


    Public Overrides Function CanConvertTo(context As System.ComponentModel.ITypeDescriptorContext, destinationType As System.Type) As Boolean
      Try
        Return MyBase.CanConvertTo(context, destinationType)
      Catch ex As Exception
        Throw
      End Try
    End Function

    ''' <summary>
    ''' Defers to the base converter. The Catch rethrows unchanged, which keeps the original stack
    ''' trace.
    ''' </summary>
    Public Overrides Function ConvertTo(context As System.ComponentModel.ITypeDescriptorContext, culture As CultureInfo, value As [Object], destinationType As System.Type) As Object
      Try
        Return MyBase.ConvertTo(context, culture, value, destinationType)
      Catch ex As Exception
        Throw
      End Try
    End Function


    Public Overrides Function GetStandardValuesSupported(context As System.ComponentModel.ITypeDescriptorContext) As Boolean
      Return True
    End Function

    Public Overrides Function GetStandardValuesExclusive(context As System.ComponentModel.ITypeDescriptorContext) As Boolean
      Return True
    End Function

    Public Overrides Function GetStandardValues(context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
      Return New System.ComponentModel.TypeConverter.StandardValuesCollection(Me.HoleWerte())
    End Function

  End Class

End Namespace
