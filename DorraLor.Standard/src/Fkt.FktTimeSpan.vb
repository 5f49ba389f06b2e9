''' <summary>
''' Converts between a Double and a TimeSpan in a chosen unit of days, hours, minutes or seconds,
''' and the two methods undo each other. For example, 1.5 with Stunde gives 1 h 30 min, and
''' TimeSpan_To_DBL of that with Stunde gives 1.5 again. Any other unit value falls out of the
''' Select, so the methods return a zero TimeSpan or 0.
''' </summary>
Public Class FktTimeSpan

    Public Shared Function DBL_To_TimeSpan(ByVal DBL As Double, ByVal Einheit_Value As En.TimeSpanUnit) As TimeSpan

        Select Case Einheit_Value

            Case En.TimeSpanUnit.Tag
                Return TimeSpan.FromDays(DBL)

            Case En.TimeSpanUnit.Stunde
                Return TimeSpan.FromHours(DBL)

            Case En.TimeSpanUnit.Minute
                Return TimeSpan.FromMinutes(DBL)

            Case En.TimeSpanUnit.Sekunde
                Return TimeSpan.FromSeconds(DBL)

        End Select

    End Function

    Public Shared Function TimeSpan_To_DBL(ByVal TS As System.TimeSpan, ByVal Einheit_Value As En.TimeSpanUnit) As Double

        Select Case Einheit_Value

            Case En.TimeSpanUnit.Tag
                Return TS.TotalDays

            Case En.TimeSpanUnit.Stunde
                Return TS.TotalHours

            Case En.TimeSpanUnit.Minute
                Return TS.TotalMinutes

            Case En.TimeSpanUnit.Sekunde
                Return TS.TotalSeconds

        End Select

    End Function

End Class
