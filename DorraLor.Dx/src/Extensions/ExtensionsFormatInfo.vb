' Sets a DevExpress FormatInfo's format string and format type in one call, string first.
Imports DevExpress.Utils

Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace Extensions

Public Module ExtensionsFormatInfo
    <Extension()>
    Public Sub Assign(Value As FormatInfo, FormatString As String, FormatType As FormatType)
        Value.FormatString = FormatString
        Value.FormatType = FormatType
    End Sub
End Module
End Namespace
