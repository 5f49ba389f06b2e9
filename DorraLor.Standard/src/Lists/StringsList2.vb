Imports DorraLor.En
Imports DorraLor.Extensions


Namespace Lists
<Serializable>
Public Class StringsList2

#Region "Props"

  Public Property List1 As New StringList
  Public Property List2 As New StringList

#End Region

#Region "New"

  Public Sub New()
  End Sub

  Public Sub New(List1 As IEnumerable(Of String), List2 As IEnumerable(Of String))
    ' Nothing is taken as an empty list.
    If List1 Is Nothing Then List1 = {}
    If List2 Is Nothing Then List2 = {}
    Me.List1.AddRange(List1)
    Me.List2.AddRange(List2)
  End Sub


  ''' <summary>
  ''' <para>Gibt True zurück, wenn Text in List1 gefunden wurde, aber nicht in List2</para>
  ''' </summary>
  ''' <param name="Text">Der Suchtext</param>
  ''' <param name="ModeStringCompare">Die Art des Vergleichs</param>
  ''' <param name="StringComparison">Die Art des internen Vergleichs</param>
  Public Function Check1Ja2Nein(Text As String, ModeStringCompare As ModeStringCompare, StringComparison As StringComparison) As Boolean
    ' List2 works as an exclusion list: True needs a match in List1 and none in List2. AndAlso
    ' skips the List2 scan when List1 has no match.
    If List1.CompareTextInList(Text, ModeStringCompare, StringComparison) > -1 _
    AndAlso List2.CompareTextInList(Text, ModeStringCompare, StringComparison) = -1 Then
      Return True
    End If
    Return False
  End Function

#End Region


End Class
End Namespace
