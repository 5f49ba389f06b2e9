' Records a file path with its last access time; CompareTo reverses the usual order, so sorting
' puts the most recently accessed file first.
Imports System.Text.Json.Serialization


Namespace Helpers

<Serializable()>
Public Class LastFile : Implements IComparable(Of LastFile)

  Public Property FullFilename As String

  Public Property LastAccesTime As Date

  Public Function CompareTo(other As LastFile) As Integer Implements IComparable(Of LastFile).CompareTo
    CompareTo = other.LastAccesTime.CompareTo(Me.LastAccesTime)
  End Function
End Class

End Namespace
