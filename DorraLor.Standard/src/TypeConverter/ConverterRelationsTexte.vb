' Offers the texts of Co.mCo.RelationsTexte as a list limited to those values.
Namespace TypeConverter

  Public Class ConverterRelationsTexte
    Inherits ConverterFuerTextAuswahlListe

    Public Sub New()

    End Sub


    Public Overrides Function HoleTexte(context As System.ComponentModel.ITypeDescriptorContext) As IEnumerable(Of String)
      Return Co.mCo.RelationsTexte.ToArray
    End Function

  End Class

End Namespace
