Imports System.Runtime.CompilerServices
Module ExtensionDouble
    <Extension>
    Function R8(ByVal Value As Double) As Double
        ' Rounds to eight decimals, and halfway values go to the even digit.
        Return Math.Round(Value, 8)
    End Function
    <Extension>
    Function F2(ByVal Value As Double) As String
        ' Gives two fixed decimals in the current culture, e.g. 2.5 gives "2.50".
        Return Value.ToString("f2")
    End Function
End Module
