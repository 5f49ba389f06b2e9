Imports System.Runtime.CompilerServices
Namespace Extensions
Public Module ExtensionsSingle

    ''' <summary>Signum, 1 oder 0</summary>
    <Extension> Public Function [SGN](Zahl As Double) As Single
        ' Zero and negative numbers both give 0, and only values above zero give 1. For example,
        ' -3 gives 0 and 2.5 gives 1. NaN fails the test and gives 0.
        Select Case Zahl
            Case Is > 0
                SGN = 1
            Case Else
                SGN = 0
        End Select
    End Function

    ''' <summary>
    ''' Floor and Ceiling return Double, which is narrowed back to Single.
    ''' </summary>
    <Extension> Public Function Round(Value As Single, Optional ModeRound As En.ModeRoundToNextInt = En.ModeRoundToNextInt.Standard) As Single
        Select Case ModeRound
            Case En.ModeRoundToNextInt.Abrunden
                Return Math.Floor(Value)
            Case En.ModeRoundToNextInt.Aufrunden
                Return Math.Ceiling(Value)
        End Select
        ' Any other mode falls through to standard rounding. The Single is widened to Double, and
        ' Math.Round rounds midpoints to even, so 2.5 gives 2 and 3.5 gives 4.
        Return Math.Round(Value)
    End Function

    ''' <summary>
    ''' Gibt die Zahl Value als Text zurück
    ''' </summary>
    ''' <param name="NumberDecimalSeparator">Dezimaltrennzeichen</param>
    ''' <param name="NumberGroupSeparator">Gruppentrennzeichen</param>
    ''' <param name="Format">Standard ist: "n" </param>
    ''' <remarks>Bei "n" wird immer auf 2 Stellen gerundet. Weitere Möglichkeit von Format siehe: https://docs.microsoft.com/de-de/dotnet/standard/base-types/standard-numeric-format-strings </remarks>
    <Extension()> Public Function ToText(Value As Single, NumberDecimalSeparator As String, Optional Format As String = "", Optional NumberGroupSeparator As String = "") As String
        ' This is a fresh copy of the invariant culture, because InvariantCulture itself is
        ' read-only and its separators cannot be set.
        Dim MyCultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo(System.Globalization.CultureInfo.InvariantCulture.Name)
        MyCultureInfo.NumberFormat.NumberDecimalSeparator = NumberDecimalSeparator
        MyCultureInfo.NumberFormat.NumberGroupSeparator = NumberGroupSeparator
        ' An empty Format behaves like "G", so no rounding is applied.
        Return Value.ToString(Format, MyCultureInfo)
    End Function

    ''' <summary>
    ''' Konvertiert in Nullable
    ''' </summary>
    <Extension()> Public Function ToNullable(Value As Single) As Single?
        Return Value
    End Function

    ''' <summary>
    ''' Rundungsfunktion
    ''' </summary>
    <Extension()> Public Function Rx(Value As Single, x As Int32) As Single
        ' Midpoints round to even. x must lie between 0 and 15, or Math.Round throws. The result
        ' is narrowed back to Single, which holds only about 7 significant digits.
        Return Math.Round(Value, x)
    End Function

    ''' <summary>
    ''' Rundungsfunktion auf 2 Stellen
    ''' </summary>
    <Extension()> Public Function R2(Value As Single) As Single
        Return Rx(Value, 2)
    End Function

    ''' <summary>
    ''' Rundungsfunktion auf 3 Stellen
    ''' </summary>
    <Extension()> Public Function R3(Value As Single) As Single
        Return Rx(Value, 3)
    End Function

    ''' <summary>
    ''' Rundungsfunktion auf 6 Stellen
    ''' </summary>
    <Extension()> Public Function R6(Value As Single) As Single
        Return Rx(Value, 6)
    End Function

    ''' <summary>
    ''' Checks if Value=EqualTo for Using Rx(10)   
    ''' </summary>
    ''' <remarks>Checks if Value=EqualTo for Using Rx(10)   </remarks>
    <Extension()>
    Public Function EquualTo(Value As Single, EqualTo As Single) As Boolean
        ' Both sides are rounded to 10 decimals before Single.Equals. With Single.Equals, NaN
        ' counts as equal to NaN.
        Return Value.Rx(10).Equals(EqualTo.Rx(10))
    End Function

    ''' <summary>
    ''' Rundet die Zahl Value auf x Stellen und gibt die Ergebnis als String zurück
    ''' </summary>
    <Extension()> Public Function Fx(Value As Single, x As Int32) As String
        ' Formatting uses the current culture. "n" adds group separators, so 1234.567 with x = 2
        ' gives "1,234.57" under en-US.
        Value = Value.Rx(x)
        Dim Format As String = "n" & x
        Return Value.ToString(Format)
    End Function


    <Extension()>
    Public Function ToSingle(Value As Single) As Single
        Return Value
    End Function

    <Extension()>
    Public Function ToInt(Value As Single) As Int32
        ' The conversion rounds to the nearest integer with midpoints to even, so 2.5 gives 2. NaN
        ' or values beyond Int32 throw OverflowException.
        Return CType(Value, Int32)
    End Function

    ''' <summary>
    '''   Vergleicht Value und ValueToCheck und gibt den kleinsten Wert zurück
    ''' </summary>
    ''' <remarks>
    '''   Vergleicht Value und ValueToCheck und gibt den kleinsten Wert zurück
    ''' </remarks>
    <Extension()> Public Function MinWith(Value As Single, ValueToCheck As Single) As Single
        Return Value.MinWith(New Single() {ValueToCheck})
    End Function

    ''' <summary>
    '''   Vergleicht Value und ValuesToCheck und gibt den kleinsten Wert zurück
    ''' </summary>
    <Extension()> Public Function MinWith(Value As Single, ValuesToCheck As IEnumerable(Of Single)) As Single
        ' The lambda assigns to the parameter Value, which carries the running minimum. Math.Min
        ' returns NaN if either side is NaN.
        ValuesToCheck.ForEachOf(Sub(x) Value = Math.Min(Value, x))
        Return Value
    End Function


    ''' <summary>
    ''' Vergleicht Value und ValueToCheck und gibt den größten Wert zurück
    ''' </summary>
    ''' <remarks>
    ''' Vergleicht Value und ValueToCheck und gibt den größten Wert zurück
    ''' </remarks>
    <Extension()> Public Function MaxWith(Value As Single, ValueToCheck As Single) As Single
        Return Value.MaxWith(New Single() {ValueToCheck})
    End Function

    ''' <summary>
    ''' Vergleicht Value und ValuesToCheck und gibt den größten Wert zurück
    ''' </summary>
    <Extension()> Public Function MaxWith(Value As Single, ValuesToCheck As IEnumerable(Of Single)) As Single
        ' The same running-value pattern as MinWith, but with Math.Max.
        ValuesToCheck.ForEachOf(Sub(x) Value = Math.Max(Value, x))
        Return Value
    End Function


End Module
End Namespace
