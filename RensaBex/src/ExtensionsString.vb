''' <summary>
''' Appends Dazu to Text, inserting limiter only when Text is non-empty and doing nothing when Dazu
''' is empty: "a".Th("b") gives "a, b"; ThRef writes the result back.
''' </summary>
Friend Module ExtensionsString
    <System.Runtime.CompilerServices.Extension()>
    Public Function Th(Text As String, Dazu As String, Optional limiter As String = ", ") As String
        If Dazu <> "" Then
            If Text <> "" Then
                Text &= limiter
            End If
            Text &= Dazu
        End If
        Return Text
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Sub ThRef(ByRef Text As String, Dazu As String, Optional limiter As String = ", ")
        Text = Text.Th(Dazu, limiter)
    End Sub
End Module
