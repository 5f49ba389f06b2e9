' Disposes a value held in a variable and optionally clears that variable through ByRef.
#Region " Imports "

#End Region 'Imports

Namespace Extensions

    Public Module ExtensionsIDisposable

#Region " DoDispose "

        <System.Runtime.CompilerServices.Extension()> _
        Public Sub DoDispose(Of T As IDisposable)(ByRef Value As T, Optional AuchNothing As Boolean = True)
            If Value Is Nothing Then Exit Sub
            Value.Dispose()
            If AuchNothing Then
                ' Because Value is ByRef, the caller's variable itself becomes Nothing, so a
                ' repeated call exits early.
                Value = Nothing
            End If
        End Sub

#End Region 'DoDispose

    End Module

End Namespace
