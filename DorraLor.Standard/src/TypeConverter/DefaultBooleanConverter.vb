' Converts to and from the En.DefaultBoolean enum and also accepts a plain Boolean as input.
Namespace TypeConverter

  Public Class DefaultBooleanConverter
    Inherits System.ComponentModel.EnumConverter

    Public Sub New()
      MyBase.New(GetType(En.DefaultBoolean))
      ' NOP
    End Sub

    Public Overrides Function CanConvertFrom(context As System.ComponentModel.ITypeDescriptorContext, sourceType As Type) As Boolean
      If sourceType = GetType(Boolean) Then
        Return True
      End If
      Return MyBase.CanConvertFrom(context, sourceType)
    End Function

    ''' <summary>
    ''' True maps to En.DefaultBoolean.True and False to En.DefaultBoolean.False. Strings and other
    ''' inputs go to EnumConverter, which matches them by member name.
    ''' </summary>
    Public Overrides Function ConvertFrom(context As System.ComponentModel.ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object) As Object
      If TypeOf value Is Boolean Then
        Return If(CBool(value), En.DefaultBoolean.True, En.DefaultBoolean.False)
      End If
      Return MyBase.ConvertFrom(context, culture, value)
    End Function

  End Class

End Namespace
