Imports System.Globalization
Imports DorraLor.En

Namespace Extensions
Public Module ExtensionsDouble


    ''' <summary>
    ''' Gibt das Vorzeichen zurück
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function SGN(ByVal Zahl As Double) As Double
        Select Case Zahl
            Case Is > 0
                Return 1
            Case Is < 0
                Return -1
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Rundet eine Zahl auf ganze Zahlen.
    ''' </summary>
    ''' <param name="Value">Der zu rundende Wert.</param>
    ''' <param name="ModeRound">Recht-Rundung, Auf- oder Abrunden</param>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Round(ByVal Value As Double, Optional ByVal ModeRound As ModeRoundToNextInt = ModeRoundToNextInt.Standard) As Double
        Select Case ModeRound
            Case ModeRoundToNextInt.Abrunden
                Return System.Math.Floor(Value)
            Case ModeRoundToNextInt.Aufrunden
                Return System.Math.Ceiling(Value)
        End Select
        ' Standard rounding is half to even. Example: 2.5 gives 2 and 3.5 gives 4.
        Return System.Math.Round(Value)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ToText(Value As Double, NumberDecimalSeparator As String, Optional ByVal Format As String = "", Optional ByVal NumberGroupSeparator As String = "") As String
        ' A new culture object is built because InvariantCulture itself is read-only and its
        ' NumberFormat cannot be changed.
        Dim CI As New CultureInfo(CultureInfo.InvariantCulture.Name)
        CI.NumberFormat.NumberDecimalSeparator = NumberDecimalSeparator
        ' An empty group separator prints groups without a separator character. Example: 1234.5
        ' with ",", "n2" and "." gives "1.234,50".
        CI.NumberFormat.NumberGroupSeparator = NumberGroupSeparator
        Return Value.ToString(Format, CI)
    End Function

    ''' <summary>
    ''' Rundet den Wert auf eine ganze Zahl und gibt ihn als <see cref="Nullable"/> zurück.
    ''' </summary>
    ''' <param name="Value">Wert, der gerundet wird.</param>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ToNullable(ByVal Value As Double) As Double?
        ' CInt rounds half to even and throws OverflowException outside the Int32 range. Example:
        ' 2.5 gives 2.0.
        Return New Double?(CInt(Value))
    End Function
    ''' <summary>
    ''' Rundung auf <paramref name="x"/> Nachkommstellen.
    ''' </summary>
    ''' <param name="Value">Zahl, die gerundet werden soll.</param>
    ''' <param name="x">Anzahl der Nachkommastellen, auf die gerundet werden soll.</param>
    ''' <returns>Gerundeter Wert auf <paramref name="x"/> Nachkommastellen</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Rx(ByVal Value As Double, ByVal x As Integer) As Double
        ' Midpoints round half to even; x must lie between 0 and 15 or Math.Round throws.
        Return System.Math.Round(Value, x)
    End Function

    ''' <summary>
    ''' Rundet auf die zweite Nachkommastelle. siehe <seealso cref="Rx"/>
    ''' </summary>
    ''' <param name="Value">Zahl, die gerundet werden soll.</param>
    ''' <returns>Gerundeter Wert auf zwei Nachkommastellen</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function R2(ByVal Value As Double) As Double
        Return System.Math.Round(Value, 2)
    End Function

    ''' <summary>
    ''' Rundet auf die dritte Nachkommastelle. siehe <seealso cref="Rx"/>
    ''' </summary>
    ''' <param name="Value">Zahl, die gerundet werden soll.</param>
    ''' <returns>Gerundeter Wert auf drei Nachkommastellen</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function R3(ByVal Value As Double) As Double
        Return System.Math.Round(Value, 3)
    End Function

    ''' <summary>
    ''' Rundet auf zum Vergleich auf die sechste Nachkommastelle. siehe <seealso cref="Rx"/>
    ''' </summary>
    ''' <param name="Value">Zahl, die gerundet werden soll.</param>
    ''' <returns>Gerundeter Wert auf sechs Nachkommastellen</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function R6(ByVal Value As Double) As Double
        Return System.Math.Round(Value, 6)
    End Function

    ''' <summary>
    ''' Vergleicht zwei double-werte unter Berücksichtigung der 11. Nachkommastelle
    ''' </summary>
    ''' <param name="Value">Wert, der geprüft werden soll</param>
    ''' <param name="EqualTo">Wert mit dem verglichen wird.</param>
    ''' <returns>True, wenn gleich, sonst False</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function EquualTo(ByVal Value As Double, EqualTo As Double) As Boolean
        ' Both values are rounded to 10 decimals before comparing. Example: 0.1 + 0.2 equals 0.3
        ' here, although plain Double equality says False.
        Return System.Math.Round(Value, 10).Equals(System.Math.Round(EqualTo, 10))
    End Function


    ''' <summary>
    ''' Formatiert einen Dezimalwert mit <paramref name="x"/> Nachkommastellen.
    ''' </summary>
    ''' <param name="Value">Wert, der formatiert werden soll</param>
    ''' <param name="x">Anzahl der Nachkommastellen</param>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Fx(ByVal Value As Double, ByVal x As Integer) As String
        ' Rounding first makes the value half-to-even before "n" formatting, which uses the
        ' current culture.
        Value = System.Math.Round(Value, x)
        Dim fmt As String = "n" & x
        Return Value.ToString(fmt)
    End Function

    ''' <summary>
    ''' Wandelt in einen Single (ohne Rundung).
    ''' </summary>
    ''' <param name="Value">Wert, der gewandelt wird.</param>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ToSingle(Value As Double) As Single
        Return CSng(Value)
    End Function

    ''' <summary>
    ''' Wandelt in einen Int32 (gerundet).
    ''' </summary>
    ''' <param name="Value">Wert, der gewandelt wird.</param>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ToInt(Value As Double) As Integer
        ' CInt rounds half to even, so 2.5 gives 2. Values outside the Int32 range throw
        ' OverflowException.
        Return CInt(Value)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function MinWith(Value As Double, ValueToCheck As Double) As Double
        Return MinWith(Value, {ValueToCheck})
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function MinWith(Value As Double, ValuesToCheck As IEnumerable(Of Double)) As Double
        ' The lambda writes to the captured parameter Value, which holds the result afterwards. An
        ' empty set returns Value unchanged.
        ValuesToCheck.ForEachOf(Sub(x) Value = System.Math.Min(Value, x))
        Return Value
    End Function


    <System.Runtime.CompilerServices.Extension()>
    Public Function MaxWith(Value As Double, ValueToCheck As Double) As Double
        Return MaxWith(Value, {ValueToCheck})
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function MaxWith(Value As Double, ValuesToCheck As IEnumerable(Of Double)) As Double
        ValuesToCheck.ForEachOf(Sub(x) Value = System.Math.Max(Value, x))
        Return Value
    End Function

End Module
End Namespace
