Imports System.Runtime.CompilerServices
Namespace Extensions
Public Module ExtensionsNew

    ''' <summary>
    ''' Falls die Value = Nothing, wird ein neues Objekt ohne Parameter generiert
    ''' </summary>
    <Extension()>
    Public Sub SetNew(Of T As New)(ByRef Value As T)
        ' ByRef lets the caller's variable receive the new instance. An existing instance is kept
        ' unchanged.
        If Value Is Nothing Then
            Value = Activator.CreateInstance(Of T)()
        End If
    End Sub

End Module
End Namespace
