' MonatZahlConverter limits an Integer to 1 through 12 and QuartalZahlConverter to 1 through 4.
' Both rely on the exclusive value list of ConverterValueListOnly.
Namespace TypeConverter

  Public Class MonatZahlConverter
    Inherits ConverterValueListOnly(Of Integer)

    Public Sub New()

    End Sub

    Public Overrides Function HoleWerte() As ICollection(Of Integer)
      Return {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
    End Function

  End Class


  Public Class QuartalZahlConverter
    Inherits ConverterValueListOnly(Of Integer)

    Public Sub New()

    End Sub

    Public Overrides Function HoleWerte() As ICollection(Of Integer)
      Return {1, 2, 3, 4}
    End Function

  End Class

End Namespace
