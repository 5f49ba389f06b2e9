''' <summary>
''' Extension Doublecarry
''' </summary>
Module ExtensionsDouble


    ''' <summary>
    ''' Math.Round rounds halves to even, so R2(2.125) gives 2.12, not 2.13.
    ''' </summary>
    Public Function R2(Value As Double) As Double 'ROUND 2
        'sauber runden für eine stabile Vergleichbarkeit
        Return Math.Round(Value, 2)
    End Function

    Public Function Round_Std(Value As Double) As Double
        'sauber runden für eine stabile Vergleichbarkeit
        Return Math.Round(Value, 6)
    End Function

    Public Function Si(Value As Double) As Single
        Return CSng(Value)
    End Function

    ''' <summary>
    ''' Abmessung in x10000 (4 Stellen hinter dem Komma)
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function Rint4(Value As Double) As Integer
        ' CInt also rounds halves to even, so 1.23456 gives 12346; values beyond ±214748.3647
        ' throw OverflowException.
        Return CInt(Value * 10000)
    End Function


End Module
