Namespace Extensions
Public Module mExtensionsString

    ''' <summary>
    ''' Appends Dazu to Text (with the separator, like ThRef) unless Text already contains Dazu.
    ''' </summary>
    Public Sub ThRefContains(ByRef Text As String, Dazu As String, Optional Separator As String = ", ")
        If Dazu <> "" AndAlso Text IsNot Nothing AndAlso Text.Contains(Dazu) Then Return
        Global.DorraLor.Extensions.ExtensionsString.ThRef(Text, Dazu, Separator)
    End Sub

End Module
End Namespace
