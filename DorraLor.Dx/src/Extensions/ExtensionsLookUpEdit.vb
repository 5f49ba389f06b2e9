Imports System.Runtime.CompilerServices
Imports DevExpress.XtraEditors

Namespace Extensions
Public Module ExtensionsLookUpEdit
''*** Generic either with or without class constraints
  <Extension()>
  Public Function GetSelectedDataRow(Of T)(ByVal Editor As LookUpEdit) As T
    ' A selected row that cannot be converted to T throws an InvalidCastException.
    Return CType(Editor.GetSelectedDataRow, T)
  End Function

End Module
End Namespace
