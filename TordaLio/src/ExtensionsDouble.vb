Imports System.Globalization
Imports System.Runtime.CompilerServices

Friend Module ExtensionsDouble

    ''' <summary>
    ''' Digits after the decimal point, trailing zeros not counted: 12.25 gives 2, 3.0 gives 0. The
    ''' value goes through Decimal (15 significant digits), so binary noise such as 0.1 + 0.2 counts
    ''' as 1 place.
    ''' </summary>
    <Extension> Public Function GetDecimalPlaces(Value As Double) As Integer
        Dim s As String = CDec(Value).ToString(CultureInfo.InvariantCulture)
        Dim i As Integer = s.IndexOf("."c)
        If i < 0 Then Return 0
        Return s.TrimEnd("0"c).Length - i - 1
    End Function

End Module
