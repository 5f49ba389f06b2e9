Option Strict On
Option Explicit On
Imports System.Runtime.CompilerServices

Namespace Extensions

    ''' <summary>
    ''' Wenn ein Byte einen Character darstellen soll,
    ''' kann man mittels Chr() auf den Character zugreifen.
    ''' </summary>
    Public Module ExtensionsByte

        <Extension()>
        Public Function Chr(ByRef Value As Byte) As Char

            ' The byte value becomes the character code directly, with no encoding involved: 65
            ' gives "A" and 228 gives "ä".
            Return Convert.ToChar(Value)

        End Function

    End Module

End Namespace
