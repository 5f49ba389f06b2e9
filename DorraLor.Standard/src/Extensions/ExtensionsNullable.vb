' Unwraps nullable Int16, Integer, Double, Guid, DateTime and Boolean values. Each returns the
' held value, or a fixed fallback for its type when empty, so callers need no HasValue check.
Imports System.Runtime.CompilerServices
Namespace Extensions
Public Module ExtensionsNullable

    <Extension>
    Public Function GetValue(Value As Int16?) As Int16
        If (Value.HasValue) Then
            Return Value.Value
        End If
        Return 0
    End Function

    <Extension>
    Public Function GetValue(Value As Integer?) As Integer
        If (Value.HasValue) Then
            Return Value.Value
        End If
        Return 0
    End Function

    <Extension>
    Public Function GetValue(Value As Double?) As Double
        If (Value.HasValue) Then
            Return Value.Value
        End If
        Return 0
    End Function

    <Extension>
    Public Function GetValue(Value As Guid?) As Guid
        If (Value.HasValue) Then
            Return Value.Value
        End If
        ' An empty Guid? and a stored Guid.Empty both give Guid.Empty, and DateTime.MinValue below
        ' works the same way, so the result cannot tell them apart.
        Return System.Guid.Empty
    End Function

    <Extension>
    Public Function GetValue(Value As DateTime?) As DateTime
        If (Value.HasValue) Then
            Return Value.Value
        End If
        Return System.DateTime.MinValue
    End Function


    <Extension>
    Public Function GetValue(Value As Boolean?) As Boolean
        If (Value.HasValue) Then
            Return Value.Value
        End If
        Return False
    End Function

End Module
End Namespace
