' Holds one Double value of a row in Result.
Namespace Xpo.Helpers
Public Class RowWithResultDouble
  Public Property Result As Double
End Class
End Namespace
