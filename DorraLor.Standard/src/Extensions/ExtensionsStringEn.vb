' Helpers over sequences of strings: joining with a delimiter, whole-string lookup that ignores
' case by default, and lowercasing lists in place.
Imports DorraLor.En

Namespace Extensions
Public Module ExtensionsStringEn

  ''' <summary>
  ''' Limiter goes only between items, so {"a","b"} with ", " gives "a, b", and an empty sequence
  ''' gives "".
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function ToText(TextLst As IEnumerable(Of String), Limiter As String) As String

    Dim Res = ""

    Dim empty = True
    For Each t In TextLst
      If Not empty Then Res &= Limiter
      Res &= t
      empty = False
    Next

    Return Res

  End Function

  ''' <summary>
  ''' This checks whole-string equality, not a substring search, and uses ordinal ignore-case unless
  ''' another comparison is passed.
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function Contains(TextLst As IEnumerable(Of String), Text As String, Optional StringComparison As StringComparison = StringComparison.OrdinalIgnoreCase) As Boolean

    For Each textTmp In TextLst
      If String.Equals(textTmp, Text, StringComparison) Then Return True
    Next

    Return False

  End Function

  <Runtime.CompilerServices.Extension>
  Public Sub ToLower(TextLst As IEnumerable(Of String))
    Dim lst = TryCast(TextLst, IList(Of String))
    If lst Is Nothing Then Return
    ' Arrays report IsReadOnly yet allow their elements to be assigned, so they are let through.
    ' Other read-only lists and sequences that are not an IList are left unchanged.
    If lst.IsReadOnly AndAlso Not TypeOf lst Is Array Then Return
    For i = 0 To lst.Count - 1
      lst(i) = lst(i).ToLower()
    Next
  End Sub

  ''' <summary>
  ''' Returns the list's own spelling of the first match, or "" when nothing matches.
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function FindTextIgnoreCase(TextLst As IEnumerable(Of String), Text As String) As String

    For Each textTmp In TextLst
      If String.Equals(textTmp, Text, StringComparison.OrdinalIgnoreCase) Then Return textTmp
    Next

    Return ""

  End Function

End Module
End Namespace
