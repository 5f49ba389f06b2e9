''' <summary>
''' Scans a sequence of IIdInteger items for the highest or lowest Id and returns DefaultIfEmpty
''' when the sequence is empty.
''' </summary>
Public Class FktIdInteger
  Public Shared Function GetMaxIdValue(ByRef TheList As IEnumerable(Of Interfaces.IIdInteger), DefaultIfEmpty As Integer) As Integer
    Dim MaxValue = Integer.MinValue
    For Each Item In TheList
      If (MaxValue < Item.Id) Then MaxValue = Item.Id
    Next
    ' Integer.MinValue is the "nothing found" mark, so a list whose highest Id is exactly that
    ' value also yields DefaultIfEmpty.
    If (MaxValue = Integer.MinValue) Then MaxValue = DefaultIfEmpty
    Return MaxValue
  End Function

  Public Shared Function GetMinIdValue(ByRef TheList As IEnumerable(Of Interfaces.IIdInteger), DefaultIfEmpty As Integer) As Integer
    Dim MinValue = Integer.MaxValue
    For Each Item In TheList
      If (MinValue > Item.Id) Then MinValue = Item.Id
    Next
    If (MinValue = Integer.MaxValue) Then MinValue = DefaultIfEmpty
    Return MinValue
  End Function
End Class
