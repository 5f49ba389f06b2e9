' Turns a raw byte array into an Icon by reading it through a memory stream, and builds a new Icon
' of a requested size from a multi-image icon, with a single number meaning a square.
Imports System.IO

Public Class FktIcons
  Public Shared Function GetIconFromByteArray(Blob() As Byte) As Drawing.Icon
    Using stream = New MemoryStream(Blob)
      Return New Drawing.Icon(stream)
    End Using
  End Function
  Public Shared Function GetIconWithSize(MultiImageIcon As Drawing.Icon, Size As Integer) As Drawing.Icon
    Return GetIconWithSize(MultiImageIcon, New Drawing.Size(Size, Size))
  End Function

  Public Shared Function GetIconWithSize(MultiImageIcon As Drawing.Icon, Size As Drawing.Size) As Drawing.Icon
    Return New Drawing.Icon(MultiImageIcon, Size)
  End Function

End Class
