Imports System.Runtime.CompilerServices
Imports DevExpress.XtraTreeList

Namespace Extensions

Public Module ExtensionsTreeList
  ''' <summary>
  ''' Like the GridView version: an open editor posts its value and is closed.
  ''' </summary>
  <Extension()>
  Public Sub CloseAndUpdate(ByVal TreeList As TreeList)
    If TreeList.ActiveEditor IsNot Nothing Then
      TreeList.PostEditor()
      TreeList.CloseEditor()
    End If
  End Sub
End Module
End Namespace
