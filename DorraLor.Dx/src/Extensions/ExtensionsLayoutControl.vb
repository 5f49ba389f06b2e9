' Saves and restores a LayoutControl's layout as a string via a memory stream and FktBlob
' conversions, and finds layout items by name through the root group's recursive search. A string
' from SaveLayoutToXmlString is meant to be fed back into RestoreLayoutFromXmlString.
Imports DevExpress.XtraLayout
Imports System.Runtime.CompilerServices
Imports System.IO
Imports System.Drawing.Printing
Imports DorraLor.Extensions.ExtensionsLayoutControlGroup

Namespace Extensions
Public Module ExtensionsLayoutControl


  <Extension()>
  Public Function SaveLayoutToXmlString(ByVal LayoutControl As LayoutControl) As String
    Using Str As New MemoryStream()
      LayoutControl.SaveLayoutToStream(Str)

      Return FktBlob.Stream_To_Text(Str)
    End Using
  End Function

  <Extension()>
  Public Sub RestoreLayoutFromXmlString(ByVal LayoutControl As LayoutControl, ByVal sXml As String)
    ' An empty string leaves the current layout unchanged.
    If sXml = "" Then Return

    Using Str As MemoryStream = FktBlob.Text_To_Stream(sXml)
      ' Rewound before reading so the restore starts at the beginning of the stream.
      Str.Position = 0
      LayoutControl.RestoreLayoutFromStream(Str)
    End Using

  End Sub

  <Extension()>
  Public Function GetItemByName(ByVal LayoutControl As LayoutControl, ByVal ItemName As String) As BaseLayoutItem
    Return LayoutControl.Root.GetItemByName(ItemName, True)
  End Function


End Module
End Namespace
