Namespace Extensions
Public Module ExtensionsDate


    ''' <Docu>
    ''' Gibt einen Text zurück, wie der aufrufende Zeitpunkt (DateTime) angezeigt werden kann.
    ''' </Docu>
    ''' <summary>
    ''' Kann zur Formatierung von Daten und Zeiten verwendet werden.
    ''' </summary>
    ''' <param name="Value">Zu formatierender Wert.</param>
    ''' <param name="Fmt">Formatierungsstring für den Zeitpunkt.</param>
    ''' <returns>Formatierter String.</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ToTrFmt(ByVal Value As Date, Optional ByVal Fmt As String = "dd.MM.yy HH:mm:ss") As String
        Return Value.ToString(Fmt)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function IsMin(ByVal Value As DateTime) As Boolean
        Return Value = DateTime.MinValue
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function IsMax(ByVal Value As DateTime) As Boolean
        Return Value = DateTime.MaxValue
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function IsNotMin(ByVal Value As DateTime) As Boolean
        ' The Not checks compare strictly, so they are the exact negations of IsMin and IsMax.
        Return Value > DateTime.MinValue
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function IsNotMax(ByVal Value As DateTime) As Boolean
        Return Value < DateTime.MaxValue
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function IsNotMinOrMax(ByVal Value As DateTime) As Boolean
        Return IsNotMin(Value) And IsNotMax(Value)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function IsMinOrMax(ByVal Value As DateTime) As Boolean
        Return IsMin(Value) OrElse IsMax(Value)
    End Function


    ''' <summary>
    ''' Rundet auf ein Vielfaches von <paramref name="d"/> auf
    ''' </summary>
    ''' <param name="dt">Zeitpunkt, der gerundet werden soll.</param>
    ''' <param name="d">Zeitraster, auf das gerundet wird.</param>
    ''' <returns>Aufgerundeter Zeitpunkt</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function RoundUp(ByVal dt As DateTime, ByVal d As TimeSpan) As DateTime
        ' A zero-length span throws DivideByZeroException. Kind is kept, but the ticks are rounded
        ' as stored, without time zone conversion.
        Dim DeltaTicks = dt.Ticks Mod d.Ticks
        Dim deltaFehlend As Long = 0
        ' A time already on the grid stays unchanged. Example: 10:07 with 15 minutes becomes
        ' 10:15, and 10:15 stays 10:15.
        If DeltaTicks > 0 Then deltaFehlend = d.Ticks - DeltaTicks
        Return New DateTime(dt.Ticks + deltaFehlend, dt.Kind)
    End Function

    ''' <summary>
    ''' Rundet auf ein Vielfaches von <paramref name="d"/> ab
    ''' </summary>
    ''' <param name="dt">Zeitpunkt, der gerundet werden soll.</param>
    ''' <param name="d">Zeitraster, auf das gerundet wird.</param>
    ''' <returns>Abgerundeter Zeitpunkt</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function RoundDown(ByVal dt As Date, ByVal d As TimeSpan) As DateTime
        Dim Delta = dt.Ticks Mod d.Ticks
        ' Example: 10:14:59 with 15 minutes becomes 10:00.
        Return New DateTime(dt.Ticks - Delta, dt.Kind)
    End Function


    <System.Runtime.CompilerServices.Extension()>
    Public Function RoundToNearest(ByVal dt As Date, ByVal d As TimeSpan) As DateTime
        Dim Delta = dt.Ticks Mod d.Ticks
        ' Strictly greater, so an exact half rounds down. Example: 10:07:30 with 15 minutes gives
        ' 10:00, and 10:08 gives 10:15.
        Dim halbe As Boolean = Delta > (d.Ticks / 2.0)
        Dim Plus_Wert As Long = 0
        If halbe Then Plus_Wert = d.Ticks
        Return New DateTime(dt.Ticks + (Plus_Wert - Delta), dt.Kind)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function GetQuartal(ByVal dt As DateTime) As Integer
        Return FktDate.Hole_Quartal_von_Monat(dt.Month)
    End Function


    <System.Runtime.CompilerServices.Extension()>
    Public Function GetEndOfDay(ByVal dt As Date) As Date
        ' The result is 23:59:59 on the same day; times later within that last second fall after
        ' it. Date.MaxValue overflows.
        Return dt.Date.AddDays(1).AddSeconds(-1)
    End Function


    <System.Runtime.CompilerServices.Extension()>
    Public Function IsVormittag(ByVal dt As Date) As Boolean
        ' Hours 0 to 11 are morning, and 12:00 itself already counts as afternoon.
        Return dt.TimeOfDay.Hours < 12
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function IsNachMittag(ByVal dt As Date) As Boolean
        Return dt.TimeOfDay.Hours >= 12
    End Function


    <System.Runtime.CompilerServices.Extension()>
    Public Function TimeOfDayTotalHours(dt As Date) As Double
        Return dt.TimeOfDay.TotalHours
    End Function

End Module
End Namespace
