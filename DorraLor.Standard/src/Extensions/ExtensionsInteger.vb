' Small Integer helpers: sign, negation, range and parity tests, and folding a value with others
' into a minimum or maximum. The single-value MinWith and MaxWith overloads wrap their argument in
' an array and reuse the sequence overload, which folds through ForEachOf from
' ExtensionsIEnumerableOfT.
Namespace Extensions
Public Module ExtensionsInteger

#Region "Add, Subtrahieren, Multiplizieren"

    Public Function SGN(Zahl As Integer) As Integer
        ' Returns 1, -1 or 0 by the sign of Zahl; for example, -7 gives -1.
        Select Case Zahl
            Case Is > 0 : Return 1
            Case Is < 0 : Return -1
            Case Else : Return 0
        End Select
    End Function

#End Region

#Region "Allgemein"

    <System.Runtime.CompilerServices.Extension()> _
    Public Function Invers(Value As Integer) As Integer
        ' Int32.MinValue has no positive counterpart, so negating it overflows; with VB's default
        ' overflow checking this throws.
        Return -Value
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function IsGT0(Value As Integer) As Boolean
        Return Value > 0
    End Function


    <System.Runtime.CompilerServices.Extension()> _
        Public Function IsDefined(Value As Integer) As Boolean
        ' Both bounds are exclusive, so only Int32.MinValue and Int32.MaxValue count as undefined;
        ' 0 and -5 are defined.
        Return Int32.MinValue < Value AndAlso Value < Int32.MaxValue
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToNullable(Value As Integer) As Nullable(Of Integer)
        Return New Nullable(Of Integer)(Value)
    End Function

#End Region

#Region "Gerade"

    <System.Runtime.CompilerServices.Extension()> _
    Public Function IsGerade(Value As Integer) As Boolean
        ' Parity is decided by FktZahlen.
        Return FktZahlen.IstGerade(Value)
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function IsUnGerade(Value As Integer) As Boolean
        Return FktZahlen.IstUnGerade(Value)
    End Function

#End Region

#Region "MinWith, MaxWith"

    ''' <summary>
    ''' Gibt den kleinsten Wert aus Value und ValuesToCheck zurück
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function MinWith(Value As Integer, ValueToCheck As Integer) As Integer
        Return MinWith(Value, {ValueToCheck})
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function MinWith(Value As Integer, ValuesToCheck As IEnumerable(Of Integer)) As Integer
        Dim ValReturn As Integer = Value
        ' The closure updates ValReturn for each value, and an empty sequence returns Value
        ' unchanged. Example: MinWith(5, {3, 8}) gives 3.
        ValuesToCheck.ForEachOf(Sub(x) ValReturn = Math.Min(ValReturn, x))
        Return ValReturn
    End Function

    ''' <summary>
    ''' Gibt den größten Wert aus Value und ValuesToCheck zurück
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function MaxWith(Value As Integer, ValueToCheck As Integer) As Integer
        Return MaxWith(Value, {ValueToCheck})
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function MaxWith(Value As Integer, ValuesToCheck As IEnumerable(Of Integer)) As Integer
        Dim ValReturn As Integer = Value
        ' Example: MaxWith(5, {3, 8}) gives 8, and with no values it gives 5.
        ValuesToCheck.ForEachOf(Sub(x) ValReturn = Math.Max(ValReturn, x))
        Return ValReturn
    End Function

#End Region

End Module
End Namespace
