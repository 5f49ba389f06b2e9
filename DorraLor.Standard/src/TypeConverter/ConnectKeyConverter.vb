' Offers as suggestions the keys that handlers of GlobalEvents.OnNeedConnectionKeys supply.
' Exclusive is False, so other keys may be typed.
Namespace TypeConverter

  Public Class ConnectKeyConverter
    Inherits ConverterValueListOnly(Of String)

    Public Sub New()

    End Sub

    Public Overrides Function HoleWerte() As ICollection(Of String)
      Dim e As GlobalEvents.NeedConnectionKeysEventArgs = GlobalEvents.OnNeedConnectionKeys(Me)
      Return e.ConnectionKeys
    End Function

    Public Overrides Function GetStandardValuesExclusive(context As System.ComponentModel.ITypeDescriptorContext) As Boolean
      Return False
    End Function

  End Class

End Namespace
