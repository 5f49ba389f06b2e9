Imports System.Runtime.CompilerServices

Friend Module ExtensionsString

    ''' <summary>
    ''' Appends Dazu with the separator only between two non-empty parts: "a" and "b" give "a, b",
    ''' "" and "b" give "b"; an empty Dazu leaves Text unchanged.
    ''' </summary>
    <Extension> Public Sub ThRef(ByRef Text As String, Dazu As String, Optional Separator As String = ", ")
        If Dazu = "" Then Exit Sub
        If Text <> "" Then Text &= Separator
        Text &= Dazu
    End Sub

    ''' <summary>
    ''' Puts Value in place of the placeholder: "Material $$".RPL("M1", "$$") gives "Material M1".
    ''' </summary>
    <Extension> Public Function RPL(Text As String, Value As String, Optional Placeholder As String = "$$") As String
        Return Text.Replace(Placeholder, Value)
    End Function

    ''' <summary>
    ''' Nothing becomes "", any other text stays.
    ''' </summary>
    <Extension> Public Function Ok(Value As String) As String
        If Value Is Nothing Then Return ""
        Return Value
    End Function

    ''' <summary>
    ''' The text Count times: vbCrLf.Xn(2) gives two line breaks, a Count of 0 or less gives "".
    ''' </summary>
    <Extension> Public Function Xn(Value As String, Count As Integer) As String
        Dim tmp As String = ""
        For i = 1 To Count
            tmp &= Value
        Next
        Return tmp
    End Function

End Module
