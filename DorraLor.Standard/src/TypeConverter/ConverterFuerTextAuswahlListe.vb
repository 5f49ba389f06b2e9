' Base for string converters built on a text list. Subclasses supply HoleTexte, and
' GetStandardValues turns its result into an array on every request, passing the context through.
' The values are supported and exclusive by default; subclasses may override exclusivity to allow
' free text.
Namespace TypeConverter
  Public MustInherit Class ConverterFuerTextAuswahlListe
    Inherits System.ComponentModel.StringConverter

    Protected Sub New()
      MyBase.New()
    End Sub

    Public MustOverride Function HoleTexte(context As System.ComponentModel.ITypeDescriptorContext) As IEnumerable(Of String)

    Public Overrides Function GetStandardValuesSupported(context As System.ComponentModel.ITypeDescriptorContext) As Boolean
      Return True
    End Function

    ''' <summary>
    '''  In einem UITypeEditor kann man die Auswahl auf eine Liste beschränken (wie bei Enum)
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive(context As System.ComponentModel.ITypeDescriptorContext) As Boolean
      Return True
    End Function

    Public Overrides Function GetStandardValues(context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
      Return New System.ComponentModel.TypeConverter.StandardValuesCollection(Me.HoleTexte(context).ToArray())
    End Function

  End Class
End Namespace
