' Collects UpdateInfo entries and joins their texts into one string.
Imports DorraLor.Extensions

Namespace Helpers
  Public Class UpdateInfoLst
    Inherits List(Of UpdateInfo)
    Public Overloads Function Add(Info As String) As UpdateInfo
      Dim Item As New UpdateInfo(Info)
      MyBase.Add(Item)
      ' Returns the new entry so the caller can keep working on it.
      Return Item
    End Function

    Public Overloads Function GetText(Optional NurNe0 As Boolean = True, Optional AuchKeeped As Boolean = True, Optional Separator As String = vbCrLf, Optional MitDetails As Boolean = True) As String
      Dim Result As String = ""
      For Each u In Me
        ' Separator and the other options go to each entry's own GetText, while vbCrLf is what
        ' this loop hands to ThRef with each entry's text.
        Result.ThRef(u.GetText(NurNe0, AuchKeeped, Separator, MitDetails), vbCrLf)
      Next
      Return Result
    End Function
  End Class
End Namespace
