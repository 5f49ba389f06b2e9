Imports System.Runtime.CompilerServices

Public Module ExtensionDouble

    ''' <summary>
    ''' Round at 8 digits after comma
    ''' </summary>
    <Extension()> Public Function R8(ByVal Value As Double) As Double
        ' Math.Round defaults to banker's rounding: a midpoint goes to the even digit, e.g.
        ' 0.125.R2 gives 0.12. R1 does the same, e.g. 0.25 gives 0.2.
        Return Math.Round(Value, 8)
    End Function

    ''' <summary>
    ''' Round at 2 digits after comma
    ''' </summary>
    <Extension()> Public Function R2(ByVal Value As Double) As Double
        Return Math.Round(Value, 2)
    End Function

End Module

Public Module ExtensionsDouble

    ''' <summary>
    ''' Round at 1 digits after comma
    ''' </summary>
    <Extension()> Public Function R1(ByVal Value As Double) As Double
        Return Math.Round(Value, 1)
    End Function


End Module
