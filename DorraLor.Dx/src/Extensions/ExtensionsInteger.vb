Imports System.Runtime.CompilerServices

Namespace Extensions

Public Module ExtensionsInteger
  ''' <summary>
  ''' The value itself (what XtraInputBox.Show(Of Integer) gives back: the entered value, or the
  ''' default response when cancelled).
  ''' </summary>
  <Extension()>
  Public Function GetValue(ByVal Value As Integer) As Integer
    Return Value
  End Function
End Module
End Namespace
