' A list of DateVonBis ranges; Add_OB builds a range from two dates, appends it and returns it.
Imports DorraLor.Helpers.[Date]

Namespace Lists
<Serializable> _
Public Class DateVonBisList : Inherits List(Of DateVonBis)

  Sub New()
  End Sub

  Public Function Add_OB(ByVal Von As DateTime, ByVal Bis As DateTime) As DateVonBis
    Dim DVB = New DateVonBis(Von, Bis)

    Add(DVB)

    Return DVB
  End Function
End Class
End Namespace
