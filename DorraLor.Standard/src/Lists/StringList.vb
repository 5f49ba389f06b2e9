Imports DorraLor.En
Imports DorraLor.Extensions


Namespace Lists
<Serializable>
Public Class StringList
  Inherits List(Of String)

  Public Sub New()
    MyBase.New()
  End Sub

  ''' <summary>
  ''' Sucht im <see cref="StringList"></see> nach dem Text
  ''' </summary>
  ''' <param name="Text">Der Suchtext</param>
  ''' <param name="ModeStringCompare">Die Art des Vergleichs</param>
  ''' <returns>Index, oder -1 wenn Text nicht gefunden</returns>
  Public Function CompareTextInList(Text As String, ModeStringCompare As ModeStringCompare, StringComparison As StringComparison) As Integer
    ' Returns the first index whose entry CompareRank accepts, with Text as the instance side; an
    ' empty list gives -1.
    For i As Integer = 0 To Count - 1
      Dim X As String = Me.Item(i)
      If Text.CompareRank(X, ModeStringCompare, StringComparison) Then
        Return i
      End If
    Next
    Return -1
  End Function

End Class
End Namespace
