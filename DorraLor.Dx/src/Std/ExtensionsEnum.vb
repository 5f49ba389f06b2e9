Imports System.Runtime.CompilerServices

Namespace Std
    Public Module ExtensionsEnum
        ''' <summary>The enum value as text (its name).</summary>
        <Extension()>
        Public Function ToStringT(Value As [Enum]) As String
            Return Value.ToString()
        End Function
    End Module
End Namespace
