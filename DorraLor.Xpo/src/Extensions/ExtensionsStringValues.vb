' Converts a Microsoft.Extensions.Primitives StringValues to a string, or to an Integer through
' ValueFromText called with the arguments 0 and True.
Imports Microsoft.Extensions.Primitives

Namespace Extensions
Public Module ExtensionsStringValues
    <Runtime.CompilerServices.Extension()>
    Public Function GetString(ByVal Value As StringValues) As String

        Return Value.ToString

    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function GetInt(ByVal Value As StringValues) As Integer

        Return ValueFromText(Of Integer)(CType(Value, String), 0, True)

    End Function
End Module
End Namespace
