' Suggests the separators in Co.mCo.Std_SeparatorCsv as a drop-down list.
' GetStandardValuesExclusive is set back to False, so a separator not in the list may still be
' typed.
Namespace TypeConverter
  Public Class ConverterColumnSeparator
    Inherits ConverterFuerTextAuswahlListe

    Public Sub New()
      MyBase.New()
    End Sub

    Public Overrides Function HoleTexte(context As System.ComponentModel.ITypeDescriptorContext) As IEnumerable(Of String)
      Return Co.mCo.Std_SeparatorCsv
    End Function

    Public Overrides Function GetStandardValuesSupported(context As System.ComponentModel.ITypeDescriptorContext) As Boolean
      Return True
    End Function

    Public Overrides Function GetStandardValuesExclusive(context As System.ComponentModel.ITypeDescriptorContext) As Boolean
      Return False
    End Function

  End Class
End Namespace
