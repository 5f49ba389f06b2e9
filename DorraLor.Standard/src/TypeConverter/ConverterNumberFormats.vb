' Offers numeric format strings for a range of decimal counts, alternating the "n" and "f" forms.
Namespace TypeConverter

  Public Class ConverterNumberFormats
    Inherits ConverterFuerTextAuswahlListe

    Public Sub New()
      DezimalConzVon = 0
      DezimalConzBis = 3
    End Sub

    Public Sub New(DezimalConzVon As Integer, DezimalConzBis As Integer)

      Me.DezimalConzVon = DezimalConzVon
      Me.DezimalConzBis = DezimalConzBis
    End Sub

    Public Property DezimalConzVon As Integer
    Public Property DezimalConzBis As Integer


    Public Overrides Function HoleTexte(context As System.ComponentModel.ITypeDescriptorContext) As IEnumerable(Of String)
      ' With the defaults 0 and 3, cAnzahl is 4 and the array holds 8 entries: n0, f0, n1, f1, n2,
      ' f2, n3, f3.
      Dim cAnzahl As Integer = DezimalConzBis - DezimalConzVon + 1
      Dim Items(2 * cAnzahl - 1) As String
      For i As Integer = 0 To cAnzahl - 1
        Dim ItemIndex = 2 * i
        Dim Dezimalen = DezimalConzVon + i
        Items(ItemIndex) = "n" & Dezimalen
        Items(ItemIndex + 1) = "f" & Dezimalen
      Next

      Return Items
    End Function

  End Class

End Namespace
