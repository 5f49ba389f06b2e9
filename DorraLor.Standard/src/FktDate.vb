' Static helpers for calendar arithmetic: snapping a date to the first or last day of its year,
' quarter, month, week or day, stepping dates by such intervals, rounding times to a grid,
' counting days, weeks and Monday–Friday days, Easter-based holidays, week numbers, and reading
' the time from an NTP server. Most interval methods go through the Sub Erster_Letzter_Tag_Datum,
' which first passes the date through Setze_Datum_OK and then builds the bounds with DateSerial;
' DateSerial lets months and days overflow, so month 13 becomes January of the next year.
' DateSerial, DateDiff, DatePart and WeekDay all read the current thread culture and calendar on
' every call, so results can differ between threads with different cultures. The class keeps no
' fields.
Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets
Imports DorraLor.Extensions
Public Class FktDate 'Datetime GOOGELbar !!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!
    'Filez Datum Berechnungen siehe: DEV - VB -  Fkt_FileZ_General_KALENDER  !!!!!!!!!!!!!!!
    Public Enum TimeSpanUnit
        Sekunde
        Minute
        Stunde
        Tag
    End Enum

    ''' <summary>
    ''' Zurueck and Vor are 0 and 1; the two aliases share those values, so a Select Case on Vor
    ''' also catches was_ist_nachher.
    ''' </summary>
    Public Enum Richtung
        Zurueck
        Vor
        was_ist_vorher = Zurueck
        was_ist_nachher = Vor
    End Enum

    ''' <summary>
    ''' Ohne and _nicht_definiert are both -1. Most Select Case blocks below handle only Jahr,
    ''' Quartal, Monat, Tag and Woche, so any other value falls through to their default return.
    ''' </summary>
    Public Enum DateIntervall
        Ohne = -1
        Jahr = 0
        Quartal = 1
        Monat = 2
        Tag = 4
        Woche = 10
        _nicht_definiert = Ohne
    End Enum

    Public Enum ModeRunden
        None
        Before
        After
        Nearest
    End Enum

    ''' <summary>
    ''' Numbered from 1 upward in declaration order; Hole_FaktorZuTag turns each member into a grid
    ''' size in days.
    ''' </summary>
    Public Enum ZeitRunden
        Sek_1 = 1
        Sek_5
        Sek_10
        Sek_15
        Sek_20
        Sek_30
        Min_1
        Min_5
        Min_10
        Min_15
        Min_20
        Min_30
        Std_1
        Std_2
        Std_3
        Std_4
        Std_5
        Std_6
        Std_10
        Std_12
        Tag_1
        Woche_1
    End Enum

    ''' <summary>
    ''' Add_DateUnit maps each member to the matching DateTime.Add method.
    ''' </summary>
    Public Enum DateAddUnit
        Ticks = 0
        Milliseconds = 1
        Seconds = 2
        Minutes = 3
        Hours = 4
        Days = 5
        Months = 6
        Years = 7
    End Enum

    Public Enum DateInterval
        Year = 0
        Quarter = 1
        Month = 2
        DayOfYear = 3
        Day = 4
        WeekOfYear = 5
        Weekday = 6
        Hour = 7
        Minute = 8
        Second = 9
    End Enum

    ''' <summary>
    ''' Sunday is 1 here while System.DayOfWeek.Sunday is 0, so a member minus 1 gives the DayOfWeek
    ''' value; DatePart and WeekDay depend on this offset.
    ''' </summary>
    Public Enum FirstDayOfWeek
        System = 0
        Sunday = 1
        Monday = 2
        Tuesday = 3
        Wednesday = 4
        Thursday = 5
        Friday = 6
        Saturday = 7
    End Enum

    ''' <summary>
    ''' DatePart maps Jan1, FirstFourDays and FirstFullWeek to the CalendarWeekRule values FirstDay,
    ''' FirstFourDayWeek and FirstFullWeek; System uses the culture's rule.
    ''' </summary>
    Public Enum FirstWeekOfYear
        System = 0
        Jan1 = 1
        FirstFourDays = 2
        FirstFullWeek = 3
    End Enum

    Public Shared Function GetDateIsNotInLimits(Datum As Date, dMin As Date, dMax As Date) As Boolean
        Return Not GetDateIsInLimits(Datum, dMin, dMax)
    End Function
    ''' <summary>
    ''' Both bounds are inclusive. A bound for which IsMinOrMax is true is not checked, so the range
    ''' is open on that side.
    ''' </summary>
    Public Shared Function GetDateIsInLimits(Datum As Date, dMin As Date, dMax As Date) As Boolean
        Dim bStart As Boolean = (dMin.IsMinOrMax) OrElse (Not (dMin > Datum))
        Dim bEnd As Boolean = (dMax.IsMinOrMax) OrElse (Not (dMax < Datum))
        ' By De Morgan this equals bStart And bEnd.
        Return Not ((Not bStart) Or (Not bEnd))
    End Function

    ''' <summary>
    ''' Turns a range with times of day into whole days where dBis acts as an exclusive end: dBis 3
    ''' Mar 10:00 becomes 4 Mar 00:00, while 3 Mar 00:00 stays as it is.
    ''' </summary>
    Public Shared Sub Datum_VonBis_Anpassen_auf_GanzeTage(ByRef dVon As Date, ByRef dBis As Date)
        dVon = dVon.Date
        If dBis.TimeOfDay.Ticks > 0 Then
            dBis = dBis.AddDays(1)
        End If
        dBis = dBis.Date
    End Sub

    ''' <summary>
    ''' Keeps only the single component of that unit and not the total: for 1 day 2 h 30 min and
    ''' Stunde the result is 2 hours, not 26.
    ''' </summary>
    Public Shared Function Hole_TimespanValue_Fuer_Einheit(TS As TimeSpan, Einheit_Value As TimeSpanUnit) As TimeSpan
        Dim retval As TimeSpan
        Select Case Einheit_Value
            Case TimeSpanUnit.Tag
                retval = New TimeSpan(TS.Days, 0, 0, 0, 0)
            Case TimeSpanUnit.Stunde
                retval = New TimeSpan(0, TS.Hours, 0, 0, 0)
            Case TimeSpanUnit.Minute
                retval = New TimeSpan(0, 0, TS.Minutes, 0, 0)
            Case TimeSpanUnit.Sekunde
                retval = New TimeSpan(0, 0, 0, TS.Seconds, 0)
        End Select
        Return retval
    End Function

    ''' <summary>
    ''' Same component-only reading as Hole_TimespanValue_Fuer_Einheit, returned as a number;
    ''' TimeSpan_To_DBL is the variant that gives totals.
    ''' </summary>
    Public Shared Function Hole_DoubleValue_Fuer_Einheit(TS As TimeSpan, Einheit_Value As TimeSpanUnit) As Double
        Dim retval As Double
        Select Case Einheit_Value
            Case TimeSpanUnit.Tag
                retval = TS.Days
            Case TimeSpanUnit.Stunde
                retval = TS.Hours
            Case TimeSpanUnit.Minute
                retval = TS.Minutes
            Case TimeSpanUnit.Sekunde
                retval = TS.Seconds
        End Select
        Return retval
    End Function

    ''' <summary>
    ''' Fractions are allowed: 1.5 with Stunde gives 1 h 30 min.
    ''' </summary>
    Public Shared Function DBL_To_TimeSpan(DBL As Double, Einheit_Value As TimeSpanUnit) As TimeSpan
        Dim retval As TimeSpan
        Select Case Einheit_Value
            Case TimeSpanUnit.Tag
                retval = TimeSpan.FromDays(DBL)
            Case TimeSpanUnit.Stunde
                retval = TimeSpan.FromHours(DBL)
            Case TimeSpanUnit.Minute
                retval = TimeSpan.FromMinutes(DBL)
            Case TimeSpanUnit.Sekunde
                retval = TimeSpan.FromSeconds(DBL)
        End Select
        Return retval
    End Function

    ''' <summary>
    ''' Uses the Total properties: 1 day 2 h 30 min with Stunde gives 26.5.
    ''' </summary>
    Public Shared Function TimeSpan_To_DBL(TS As TimeSpan, Einheit_Value As TimeSpanUnit) As Double
        Dim retval As Double
        Select Case Einheit_Value
            Case TimeSpanUnit.Tag
                retval = TS.TotalDays
            Case TimeSpanUnit.Stunde
                retval = TS.TotalHours
            Case TimeSpanUnit.Minute
                retval = TS.TotalMinutes
            Case TimeSpanUnit.Sekunde
                retval = TS.TotalSeconds
        End Select
        Return retval
    End Function

    ''' <summary>
    ''' Only the date parts are compared and both ends are inclusive; when dVon_Incl lies after
    ''' dBisIncl the result is always False.
    ''' </summary>
    Public Shared Function Datum_Ist_Zwischen(Datum As Date, dVon_Incl As Date, dBisIncl As Date) As Boolean
        If Not (Datum.Date < dVon_Incl.Date) Then
            If Not (Datum.Date > dBisIncl.Date) Then Return True
        End If
        Return False
    End Function

    Public Shared Function Hole_Stunden_von_Timespan(TS As TimeSpan) As Double
        ' A tick is 100 ns, so Ticks × 1e-7 is seconds and /3600 gives hours: 90 minutes =
        ' 54,000,000,000 ticks, /3600 = 15,000,000, × 1e-7 = 1.5.
        Return ((TS.Ticks / 3600) * ((0.0000001)))
    End Function

    Public Shared Function DateTimeRound(TimeSpan_Value As TimeSpan, ZeitRunden As ZeitRunden) As TimeSpan
        ' Only Hours, Minutes and Seconds are passed on, so whole days and milliseconds of the
        ' span are dropped. Because TimeSerial adds 86400 to a negative total once, a span of -1 h
        ' is treated as 23:00.
        Dim d1 As Date = FktDate.TimeSerial(TimeSpan_Value.Hours, TimeSpan_Value.Minutes, TimeSpan_Value.Seconds)
        Dim res As Date = FktDate.DateTimeRound(d1, ZeitRunden)
        ' Only the time of the rounded value is used, so 23:50 rounded to Std_1 gives 00:00 and
        ' not 24:00.
        Return New TimeSpan(res.Hour, res.Minute, res.Second)
    End Function

    Public Shared Function DateTimeRound(DateTime_Value As Date, ZeitRunden As ZeitRunden) As Date
        'Von http://stackoverflow.com/questions/394697/how-do-i-round-a-datetime-to-the-nearest-5minutes
        Return FktDate.DateTimeRoundFak(DateTime_Value, FktDate.Hole_FaktorZuTag(ZeitRunden), FktDate.ModeRunden.Nearest)
    End Function

    ''' <summary>
    ''' OLE Automation dates count one day as 1.0, so the grid is expressed as a fraction of a day:
    ''' Min_15 gives 15/1440 ≈ 0.0104. A value matching no case keeps the default of one whole day.
    ''' </summary>
    Public Shared Function Hole_FaktorZuTag(ZeitRunden As ZeitRunden) As Double
        Dim faktor As Double = 1
        Select Case ZeitRunden
            Case ZeitRunden.Sek_1 : faktor = 1.0 / 24.0 / 60.0 / 60.0
            Case ZeitRunden.Sek_5 : faktor = 5.0 / 24.0 / 60.0 / 60.0
            Case ZeitRunden.Sek_10 : faktor = 10.0 / 24.0 / 60.0 / 60.0
            Case ZeitRunden.Sek_15 : faktor = 15.0 / 24.0 / 60.0 / 60.0
            Case ZeitRunden.Sek_20 : faktor = 20.0 / 24.0 / 60.0 / 60.0
            Case ZeitRunden.Sek_30 : faktor = 30.0 / 24.0 / 60.0 / 60.0
            Case ZeitRunden.Min_1 : faktor = 1.0 / 24.0 / 60.0
            Case ZeitRunden.Min_5 : faktor = 5.0 / 24.0 / 60.0
            Case ZeitRunden.Min_10 : faktor = 10.0 / 24.0 / 60.0
            Case ZeitRunden.Min_15 : faktor = 15.0 / 24.0 / 60.0
            Case ZeitRunden.Min_20 : faktor = 20.0 / 24.0 / 60.0
            Case ZeitRunden.Min_30 : faktor = 30.0 / 24.0 / 60.0
            Case ZeitRunden.Std_1 : faktor = 1.0 / 24.0
            Case ZeitRunden.Std_2 : faktor = 2.0 / 24.0
            Case ZeitRunden.Std_3 : faktor = 3.0 / 24.0
            Case ZeitRunden.Std_4 : faktor = 4.0 / 24.0
            Case ZeitRunden.Std_5 : faktor = 5.0 / 24.0
            Case ZeitRunden.Std_6 : faktor = 6.0 / 24.0
            Case ZeitRunden.Std_10 : faktor = 10.0 / 24.0
            Case ZeitRunden.Std_12 : faktor = 12.0 / 24.0
            Case ZeitRunden.Tag_1 : faktor = 1.0
            Case ZeitRunden.Woche_1 : faktor = 7.0
        End Select
        Return faktor
    End Function

    ''' <summary>
    ''' Grid points are whole multiples of the factor counted from OADate 0. For Std_5 and Std_10 a
    ''' day is not a whole number of steps (24/5 = 4.8), so their grid does not restart at midnight
    ''' each day; Woche_1 snaps to multiples of 7 days from that base.
    ''' </summary>
    Public Shared Function DateTimeRoundFak(DateTime_Value As Date, dblFaktor_zu_Tag As Double, ModeRunden As ModeRunden) As Date
        If ModeRunden = FktDate.ModeRunden.None Then Return DateTime_Value
        'Von http://www.vbforums.com/showthread.php?p=792467
        Dim OADate As Double = DateTime_Value.ToOADate
        ' Example with Min_5 (factor 5/1440) and 10:07: the time part is 607/1440, 607/5 = 121.4
        ' truncates to 121, giving 10:05; after is 10:10, the midpoint 10:07:30, and 10:07 lies
        ' below it, so Nearest returns 10:05. A value exactly on the midpoint goes to after.
        Dim before As Double = Math.Truncate(OADate / dblFaktor_zu_Tag) * dblFaktor_zu_Tag
        If ModeRunden = FktDate.ModeRunden.Before Then Return Date.FromOADate(before)
        Dim after As Double = before + dblFaktor_zu_Tag
        If ModeRunden = FktDate.ModeRunden.After Then Return Date.FromOADate(after)
        Dim midpoint As Double = (before + after) / 2
        If OADate < midpoint Then Return Date.FromOADate(before)
        Return Date.FromOADate(after)
    End Function

    ''' <summary>
    ''' Integer division takes the century: 1900 gives 19 Mod 4 = 3 and 7 - 6 = 1; 2000 gives 0 and
    ''' 7.
    ''' </summary>
    Public Shared Function Wochentag_Jahrhundertanfang(Jahrhundert_yyyy As Integer) As Integer
        Return 7 - 2 * ((Jahrhundert_yyyy \ 100) Mod 4)
    End Function

    ''' <summary>
    ''' Returns an Integer combining the remainders by 100, 4 and 400 through ExtensionsInteger.SGN,
    ''' not a Boolean, so callers have to test the number.
    ''' </summary>
    Public Shared Function Jahr_ist_Schaltjahr(Jahr As Integer) As Integer
        Dim j1 As Integer = (Jahr Mod 100)
        Dim j2 As Integer = (Jahr Mod 4)
        Dim j3 As Integer = (Jahr Mod 400)
        Return ExtensionsInteger.SGN(j1) - ExtensionsInteger.SGN(j2) - ExtensionsInteger.SGN(j3)
    End Function

    ''' <summary>
    ''' The arguments are in month, year order but GetDaysInMonth takes year, month; the culture's
    ''' calendar is used, so a non-Gregorian culture gives that calendar's lengths.
    ''' </summary>
    Public Shared Function AnzahlTageimMonat(Monat As Integer, Jahr As Integer) As Integer
        Dim c As Globalization.Calendar = CultureInfo.CurrentCulture.Calendar
        Return c.GetDaysInMonth(Jahr, Monat)
    End Function

    Public Shared Function AnzahlTageimJahr(Jahr As Integer) As Integer
        Dim c As Globalization.Calendar = CultureInfo.CurrentCulture.Calendar
        Return c.GetDaysInYear(Jahr)
    End Function

    ''' <summary>
    ''' Only Jahr, Quartal, Monat and Woche give a count; Tag, Ohne and any other value return 0.
    ''' </summary>
    Public Shared Function AnzahlTageim_Intervall(Intervall As FktDate.DateIntervall, Datum As Date) As Integer
        Select Case Intervall
            Case DateIntervall.Jahr
                Return AnzahlTageimJahr(Datum.Year)
            Case DateIntervall.Quartal
                Return AnzahlTageimQuartal(Datum.Month, Datum.Year)
            Case DateIntervall.Monat
                Return AnzahlTageimMonat(Datum.Month, Datum.Year)
            Case DateIntervall.Woche
                Return 7
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' DatumVon is ByRef and is moved to the edge of its interval when the flag is set, so the
    ''' caller's variable changes. With the flag, DatumVon and the result form an inclusive range of
    ''' Anzahl intervals: from 15 Mar with Monat and 2, DatumVon becomes 1 Mar and the result 30
    ''' Apr.
    ''' </summary>
    Public Shared Function Hole_Next_Datum(ByRef DatumVon As Date, Anzahl As Integer, Intervall As DateIntervall, DatumVonBis_an_Intervall_Anpassen As Boolean) As Date
        Dim retVal As Date
        If DatumVonBis_an_Intervall_Anpassen Then
            ' Counting backwards starts from the last day of the interval, counting forwards from
            ' its first day; the second call passes Nothing for the unused bound and a throwaway
            ' count.
            If Anzahl < 0 Then
                Erster_Letzter_Tag_Datum(DatumVon, Intervall, Nothing, DatumVon, 0)
            Else
                Erster_Letzter_Tag_Datum(DatumVon, Intervall, DatumVon, Nothing)
            End If
        End If
        Select Case Intervall
            Case DateIntervall.Tag
                retVal = DatumVon.AddDays(Anzahl)
            Case DateIntervall.Woche
                retVal = DatumVon.AddDays(Anzahl * 7)
            Case DateIntervall.Jahr
                retVal = DatumVon.AddYears(Anzahl)
            Case DateIntervall.Quartal
                retVal = DatumVon.AddMonths(Anzahl * 3)
            Case DateIntervall.Monat
                retVal = DatumVon.AddMonths(Anzahl)
            Case Else
                retVal = DatumVon
        End Select

        ' Moves the exclusive end one day back towards DatumVon so the end becomes inclusive. With
        ' Tag, 1 Mar and 3: 4 Mar becomes 3 Mar, covering 1 to 3 Mar; with 10 Mar and -3: 7 Mar
        ' becomes 8 Mar.
        If DatumVonBis_an_Intervall_Anpassen Then
            If Intervall = DateIntervall.Tag Then
                If Anzahl < 0 Then
                    retVal = retVal.AddDays(1)
                Else
                    retVal = retVal.AddDays(-1)
                End If
            Else
                ' For -2 Monat from 15 Mar: DatumVon becomes 31 Mar, AddMonths(-2) gives 31 Jan,
                ' +1 day gives 1 Feb, and snapping to the month start keeps 1 Feb. Anzahl 0 takes
                ' the forward branch and yields the last day of the interval before DatumVon.
                If Anzahl < 0 Then
                    retVal = retVal.AddDays(1)
                    Erster_Letzter_Tag_Datum(retVal, Intervall, retVal, Nothing)
                Else
                    retVal = retVal.AddDays(-1)
                    Erster_Letzter_Tag_Datum(retVal, Intervall, Nothing, retVal)
                End If
            End If
        End If

        Return retVal
    End Function

    ''' <summary>
    ''' The last day of each quarter is fixed (31 Mar, 30 Jun, 30 Sep, 31 Dec), so only the first
    ''' quarter's length depends on February. 2024: 1 Jan to 31 Mar is 90 days apart, +1 gives 91.
    ''' </summary>
    Public Shared Function AnzahlTageimQuartal(Monat As Integer, Jahr As Integer) As Integer
        Dim AnzahlTage As Integer, Mon_Letzer As Integer, Mon_Erster As Integer

        Select Case Hole_Quartal_von_Monat(Monat)
            Case 1 : AnzahlTage = 31 : Mon_Letzer = 3 : Mon_Erster = 1
            Case 2 : AnzahlTage = 30 : Mon_Letzer = 6 : Mon_Erster = 4
            Case 3 : AnzahlTage = 30 : Mon_Letzer = 9 : Mon_Erster = 7
            Case 4 : AnzahlTage = 31 : Mon_Letzer = 12 : Mon_Erster = 10
        End Select

        ' For a month outside 1 to 12 no case matches, so both months and the day of d2 stay 0.
        ' DateSerial then rolls them back to 1 Dec and 30 Nov of the previous year, their
        ' difference is -1, and the result is 0.
        Dim d1 As Date = DateSerial(Jahr, Mon_Erster, 1)
        Dim d2 As Date = DateSerial(Jahr, Mon_Letzer, AnzahlTage)
        Return DateDiff(FktDate.DateInterval.Day, d1, d2, FktDate.FirstDayOfWeek.Monday, FktDate.FirstWeekOfYear.Jan1) + 1
    End Function

    Public Shared Sub Ostern_Pfingsten(Jahr As Integer, Optional ByRef KarFreitag As Date = Nothing, Optional ByRef OsterMontag As Date = Nothing, Optional ByRef PfingstMontag As Date = Nothing, Optional ByRef Fronleichnam As Date = Nothing)
        'Christi Himmelfahrt ist 39 Tage nach Ostern die Fortführung des Herrbliches Fest an der Thron.
        'Fronleichnam ist 60 Tage nach Ostern 
        'Pfingsten ist 10 Tage nach Christi Himmelfahrt 50 Tage nach Ostern

        Dim OsterSonntag As Date = EasterSunday(Jahr)
        ' Example for 2024: Easter Sunday 31 Mar gives Karfreitag 29 Mar, Ostermontag 1 Apr,
        ' Pfingstmontag 20 May and Fronleichnam 30 May. OsterMontag ends up as Sunday + 1 either
        ' way.
        OsterMontag = OsterSonntag.AddDays(1)
        KarFreitag = OsterSonntag.AddDays(-2)
        OsterMontag = KarFreitag.AddDays(3)
        PfingstMontag = OsterMontag.AddDays(49)
        Fronleichnam = OsterMontag.AddDays(59)
    End Sub

    Public Shared Function EasterSunday(year As Integer) As Date
        'Rechnet anhand eines Frmels den Ostersonntag eines Jahres aus.
        'Gausche Osterformel
        Dim Tag As Integer = 0
        Dim Monat As Integer = 0
        ' Trace for 2024: a = 10, b = 20, c = (20 - 5 - 6 + 190 + 15) Mod 30 = 4, d = 4 because c
        ' \ 28 is 0.
        Dim a As Integer = (year Mod 19)
        Dim b As Integer = Math.Floor(year / 100)
        Dim c As Integer = (b - b \ 4 - (8 * b + 13) \ 25 + 19 * a + 15) Mod 30
        Dim d As Integer = c - (c \ 28) * (1 - (c \ 28) * (29 \ (c + 1)) * ((21 - a) \ 11))
        ' For 2024: (2024 + 506 + 4 + 2 - 20 + 5) Mod 7 = 1, so Tag = 4 - 1 + 28 = 31, giving 31
        ' March.
        Tag = d - (year + year \ 4 + d + 2 - b + b \ 4) Mod 7 + 28
        Monat = 3
        ' Values above 31 are counted on into April: a Tag of 35 becomes 4 April.
        If Tag > 31 Then
            Monat = Monat + 1
            Tag = Tag - 31
        End If
        Return New Date(year, Monat, Tag)
    End Function

    ''' <summary>
    ''' Jahr_der_KW receives the year the week belongs to: 30 Dec 2024 is week 1 of 2025, and 1 Jan
    ''' 2021 is week 53 of 2020.
    ''' </summary>
    Public Shared Function Kalenderwoche(vDatum As Date, Optional ByRef Jahr_der_KW As Integer = -1) As Integer
        Dim Monat As Integer
        Dim iKW As Integer
        Jahr_der_KW = vDatum.Year

        iKW = WeekNumber(vDatum)
        ' Week 1 in December belongs to the next year, week 53 in January to the previous year.
        If iKW < 2 Then
            Monat = vDatum.Month
            If Monat = 12 Then
                Jahr_der_KW = Jahr_der_KW + 1
            End If
        ElseIf iKW > 52 Then
            Monat = vDatum.Month
            If Monat = 1 Then Jahr_der_KW = Jahr_der_KW - 1

        End If
        Return iKW
    End Function

    ''' <summary>
    ''' Week numbers come from DatePart, that is Calendar.GetWeekOfYear. With the default Monday and
    ''' FirstFourDays, that method gives 53 for 31 Dec 2024; 7 Jan 2025 is then week 2, so 52 is
    ''' returned. For 31 Dec 2020 the day seven days later is week 1, so 53 stands.
    ''' </summary>
    Public Shared Function Kalenderwochen_Anzahl(nYear As Integer, Optional FirstDayOfWeek As FirstDayOfWeek = FirstDayOfWeek.Monday, Optional FirstWeekOfYear As FirstWeekOfYear = FirstWeekOfYear.FirstFourDays) As Integer
        'Zieht vom 31.12 so lange 7 Tage ab bis die erste Woche den Rückgabewert 1 oder 53 hat,
        '  bei 1 muss noch ein Tag abgezogen werden um wieder in das richtige Jahr zu kommen,
        '  bei 53 wird überprüft, in welche Woche der Folgemontag fällt und somit zur jeweilgen
        '  Jahreswochenanzahl geschlagen.
        Dim i As Integer
        Dim dDate As Date = DateSerial(nYear, 12, 31)
        Do
            i = DatePart(DateInterval.WeekOfYear, dDate, FirstDayOfWeek, FirstWeekOfYear)
            Select Case i
                Case 1
                    ' Steps back a single day per round while the date still counts as week 1 of
                    ' the next year; after a few days a number of 52 or more appears.
                    dDate = dDate.AddDays(-1)
                Case 53
                    Dim dDate53 As Date = dDate.AddDays(7)
                    If DatePart(DateInterval.WeekOfYear, dDate53, FirstDayOfWeek, FirstWeekOfYear) = 2 Then
                        Return 52
                    Else
                        Return 53
                    End If
                Case 52
                    Return 52
                Case 54
                    Return 54
            End Select
        Loop
    End Function

    ''' <summary>
    ''' These wrappers go through Erster_Letzter_Tag_Datum, so Setze_Datum_OK applies: a Nothing
    ''' date gives the bound of the current month, quarter or year.
    ''' </summary>
    Public Shared Function Letzter_Tag_Im_Monat(Datum As Date) As Date
        Dim erg As Date
        Erster_Letzter_Tag_Datum(Datum, DateIntervall.Monat, Nothing, erg)
        Return erg
    End Function

    Public Shared Function Letzter_Tag_Im_Quartal(Datum As Date) As Date
        Dim erg As Date
        Erster_Letzter_Tag_Datum(Datum, DateIntervall.Quartal, Nothing, erg)
        Return erg
    End Function

    Public Shared Function Letzter_Tag_Im_Jahr(Datum As Date) As Date
        Dim erg As Date
        Erster_Letzter_Tag_Datum(Datum, DateIntervall.Jahr, Nothing, erg)
        Return erg
    End Function

    Public Shared Function Erster_Tag_Im_Monat(Datum As Date) As Date
        Dim erg As Date
        Erster_Letzter_Tag_Datum(Datum, DateIntervall.Monat, erg, Nothing)
        Return erg
    End Function

    Public Shared Function Erster_Tag_Im_Jahr(Datum As Date) As Date
        Dim erg As Date
        Erster_Letzter_Tag_Datum(Datum, DateIntervall.Jahr, erg, Nothing)
        Return erg
    End Function

    ''' <summary>
    ''' erg.Von and erg.BisIncl are passed ByRef; Visual Basic writes the results back to them
    ''' whether they are fields or properties.
    ''' </summary>
    Public Shared Function Erster_Letzter_Tag_Datum(Datum As Date, Intervall As DateIntervall) As Helpers.Date.DateVonBis
        Dim erg As New Helpers.Date.DateVonBis
        Erster_Letzter_Tag_Datum(Datum, Intervall, erg.Von, erg.BisIncl)
        Return erg
    End Function

    ''' <summary>
    ''' Jahr, Monat and Quartal give midnight dates; Tag and Woche keep the time of day of Datum.
    ''' For Ohne and other values the ByRef outputs keep what the caller passed in, and only
    ''' Erg_AnzTage is computed from them.
    ''' </summary>
    Public Shared Sub Erster_Letzter_Tag_Datum(Datum As Date, Wie As DateIntervall, ByRef Erg_Erster_Tag As Date, ByRef Erg_Letzer_Tag As Date, Optional ByRef Erg_AnzTage As Integer = 0)
        ' Runs first, so dates within 1000 days of Date.MinValue or Date.MaxValue are replaced by
        ' Date.Now before any bound is built.
        Setze_Datum_OK(Datum)
        Dim y As Integer = Datum.Year
        Dim m As Integer = Datum.Month

        Select Case Wie
            Case DateIntervall.Jahr
                Erg_Erster_Tag = DateSerial(y, 1, 1)
                ' The first day of the next year minus one day avoids a fixed 31 Dec and stays
                ' within the culture's calendar.
                Erg_Letzer_Tag = DateSerial(y + 1, 1, 1)
                Erg_Letzer_Tag = Erg_Letzer_Tag.AddDays(-1)
            Case DateIntervall.Monat
                Erg_Erster_Tag = DateSerial(y, m, 1)
                ' For December, m + 1 = 13 is rolled by DateSerial to 1 Jan of the next year, so
                ' the result is 31 Dec. For Feb 2024, 1 Mar minus one day gives 29 Feb and
                ' Erg_AnzTage 29.
                Erg_Letzer_Tag = DateSerial(y, m + 1, 1)
                Erg_Letzer_Tag = Erg_Letzer_Tag.AddDays(-1)
            Case DateIntervall.Tag
                Erg_Erster_Tag = Datum
                Erg_Letzer_Tag = Datum
            Case DateIntervall.Woche
                ' WeekDay with Monday first gives 1 for Monday to 7 for Sunday, so a Wednesday (3)
                ' moves back 2 days to its Monday.
                Erg_Erster_Tag = Datum.AddDays(-WeekDay(Datum, FirstDayOfWeek.Monday) + 1)
                Erg_Letzer_Tag = Erg_Erster_Tag.AddDays(6)
            Case DateIntervall.Quartal
                Dim q1 As Integer = Hole_Quartal_von_Monat(m)
                ' Quarter 3 starts in month (3 - 1) × 3 + 1 = 7; the end is DateSerial(y, 10, 1) -
                ' 1 = 30 Sep. For quarter 4, month 13 rolls to 1 Jan of the next year.
                Dim start_mon As Integer = ((q1 - 1) * 3) + 1
                Erg_Erster_Tag = DateSerial(y, start_mon, 1)
                Erg_Letzer_Tag = DateSerial(y, start_mon + 3, 1)
                Erg_Letzer_Tag = Erg_Letzer_Tag.AddDays(-1)
        End Select
        ' TotalDays is a Double converted to Integer; the start and end share their time of day,
        ' so the difference is whole and +1 makes the count inclusive.
        Erg_AnzTage = Erg_Letzer_Tag.Subtract(Erg_Erster_Tag).TotalDays + 1
    End Sub

    ''' <summary>
    ''' Unlike Erster_Letzter_Tag_Datum this does not pass Datum through Setze_Datum_OK, and it
    ''' returns Date.MinValue for unhandled intervals.
    ''' </summary>
    Public Shared Function Hole_Datum_Letzter_Tag(Datum As Date, Wie As DateIntervall) As Date
        Select Case Wie
            Case DateIntervall.Jahr
                Return New Date(Datum.Year, 12, 31)
            Case DateIntervall.Monat
                ' Day 28 + 5 always falls in the next month, so its first day minus one is the
                ' last day of Datum's month: Feb 2023 gives 5 Mar, then 1 Mar, then 28 Feb.
                Dim d As Date = New Date(Datum.Year, Datum.Month, 28).AddDays(5)
                Return New Date(d.Year, d.Month, 1).AddDays(-1)
            Case DateIntervall.Tag
                Return Datum
            Case DateIntervall.Woche
                Return Hole_Datum_Erster_Tag(Datum, DateIntervall.Woche).AddDays(6)
            Case DateIntervall.Quartal
                Dim q1 As Integer = Hole_Quartal_von_Monat(Datum.Month)
                Dim start_mon As Integer = ((q1 - 1) * 3) + 1
                Return DateSerial(Datum.Year, start_mon + 3, 1).AddDays(-1)
        End Select
        Return Date.MinValue
    End Function

    ''' <summary>
    ''' Tag and Woche keep the time of day; the other intervals give midnight. Unhandled intervals
    ''' give Date.MinValue.
    ''' </summary>
    Public Shared Function Hole_Datum_Erster_Tag(Datum As Date, Wie As DateIntervall) As Date
        Select Case Wie
            Case DateIntervall.Jahr
                Return New Date(Datum.Year, 1, 1)
            Case DateIntervall.Monat
                Return New Date(Datum.Year, Datum.Month, 1)
            Case DateIntervall.Tag
                Return Datum
            Case DateIntervall.Woche
                Return Datum.AddDays(-WeekDay(Datum, FirstDayOfWeek.Monday) + 1)
            Case DateIntervall.Quartal
                Dim q1 As Integer = Hole_Quartal_von_Monat(Datum.Month)
                Dim start_mon As Integer = ((q1 - 1) * 3) + 1
                Return DateSerial(Datum.Year, start_mon, 1)
        End Select
        Return Date.MinValue
    End Function

    ''' <summary>
    ''' Dates within 1000 days of either end of the DateTime range are replaced by the current date
    ''' and time, so Date.MinValue (a Nothing date) stands for now and later AddYears or month-13
    ''' steps near the maximum cannot overflow.
    ''' </summary>
    Private Shared Sub Setze_Datum_OK(ByRef Datum As Date)
        If (Datum < Date.MinValue.AddDays(1000)) Then Datum = Date.Now
        If (Datum > Date.MaxValue.AddDays(-1000)) Then Datum = Date.Now
    End Sub

    ''' <summary>
    ''' Returns the Anzahl intervals directly after or before Datum's own interval, not including
    ''' it. Example with 15 Mar 2024, Monat, 2: Vor gives 1 Apr to 31 May, Zurueck gives 1 Jan to 29
    ''' Feb.
    ''' </summary>
    Public Shared Function Hole_Next_Datum_Fuer_Intervall(Datum As Date, Richtung As Richtung, Intervall As DateIntervall, Anzahl As Integer) As Helpers.Date.DateVonBis
        'DateIntervall.Tag .Woche .Monat .Jahr .Quartal
        Dim retVal As New Helpers.Date.DateVonBis
        ' Starts from the whole interval that contains Datum; Von and BisIncl are written back
        ' ByRef.
        Erster_Letzter_Tag_Datum(Datum, Intervall, retVal.Von, retVal.BisIncl) 'immer auf Anfang
        Dim intv As DateAddUnit
        Dim UnitsProIntervall As Integer = 1
        Select Case Intervall
            Case DateIntervall.Tag : intv = FktDate.DateAddUnit.Days : UnitsProIntervall = 1
            Case DateIntervall.Monat : intv = FktDate.DateAddUnit.Months : UnitsProIntervall = 1
            Case DateIntervall.Woche : intv = FktDate.DateAddUnit.Days : UnitsProIntervall = 7
            Case DateIntervall.Quartal : intv = FktDate.DateAddUnit.Months : UnitsProIntervall = 3
            Case DateIntervall.Jahr : intv = FktDate.DateAddUnit.Years : UnitsProIntervall = 1
        End Select
        ' A week is counted as 7 day units and a quarter as 3 month units, so the offsets below
        ' work in one DateAddUnit.
        Dim dAnzahl As Integer = Anzahl * UnitsProIntervall
        Select Case Richtung
            Case Richtung.Vor
                ' BisIncl plus one unit can land past the start of the next interval (31 Mar + 1
                ' month = 30 Apr), which is why Von is snapped back to the interval start.
                retVal.Von = Add_DateUnit(retVal.BisIncl, intv, 1)
                'Aufrunden
                retVal.Von = Hole_Datum_Erster_Tag(retVal.Von, Intervall)
                retVal.BisIncl = Add_DateUnit(retVal.Von, intv, dAnzahl - 1)
                retVal.BisIncl = Hole_Datum_Letzter_Tag(retVal.BisIncl, Intervall)
            Case Richtung.Zurueck
                ' The day before the current interval's start is the inclusive end of the earlier
                ' range; Von then moves back Anzahl - 1 further units and is snapped to its
                ' interval start.
                retVal.BisIncl = retVal.Von.AddDays(-1)
                'Abrunden 
                retVal.Von = Add_DateUnit(retVal.BisIncl, intv, -(dAnzahl - 1))
                retVal.Von = Hole_Datum_Erster_Tag(retVal.Von, Intervall)
        End Select
        Return retVal
    End Function

    ''' <summary>
    ''' Anzahl is an Integer even for the fractional Add methods; an unknown unit returns Datum
    ''' unchanged.
    ''' </summary>
    Public Shared Function Add_DateUnit(Datum As Date, DateAddUnit As DateAddUnit, Anzahl As Integer) As Date
        Select Case DateAddUnit
            Case DateAddUnit.Ticks : Return Datum.AddTicks(Anzahl)
            Case DateAddUnit.Milliseconds : Return Datum.AddMilliseconds(Anzahl)
            Case DateAddUnit.Seconds : Return Datum.AddSeconds(Anzahl)
            Case DateAddUnit.Minutes : Return Datum.AddMinutes(Anzahl)
            Case DateAddUnit.Hours : Return Datum.AddHours(Anzahl)
            Case DateAddUnit.Days : Return Datum.AddDays(Anzahl)
            Case DateAddUnit.Months : Return Datum.AddMonths(Anzahl)
            Case DateAddUnit.Years : Return Datum.AddYears(Anzahl)
        End Select
        Return Datum
    End Function

    ''' <summary>
    ''' Zurueck only flips the sign, so a negative AnzahlIntervall with Zurueck moves forward.
    ''' </summary>
    Public Shared Function Hole_Datum_Fuer_Intervall(Datum As Date, Richtung As Richtung, AnzahlIntervall As Double, Intervall As DateIntervall, DatumAufIntervallBeginn As Boolean) As Date
        If Richtung = FktDate.Richtung.Zurueck Then AnzahlIntervall = AnzahlIntervall * (-1)
        Return Hole_Datum_Fuer_Intervall(Datum, AnzahlIntervall, Intervall, DatumAufIntervallBeginn)
    End Function

    Public Shared Function Hole_Datum_Fuer_Intervall(Datum As Date, AnzahlIntervall As Double, Intervall As DateIntervall, DatumAufIntervallBeginn As Boolean) As Date
        'Siehe auch CTC_EX_Setup_Init
        'negativ oder positiv

        Dim dblTag_pro_Intervall As Double = 1 / Hole_Faktor_To_Tag(Intervall)
        ' Days per interval are the inverse of Hole_Faktor_To_Tag: Monat is 365/12 ≈ 30.42 days,
        ' so one Monat from 31 Jan 12:00 in a non-leap year lands on 2 Mar 22:00, not on a
        ' calendar month boundary.
        Dim dblTag_pro_Anzahl As Double = AnzahlIntervall * dblTag_pro_Intervall
        Datum = Datum.AddDays(dblTag_pro_Anzahl)
        If DatumAufIntervallBeginn = True Then
            ' Snaps to the interval start through Erster_Letzter_Tag_Datum, which also applies
            ' Setze_Datum_OK.
            Erster_Letzter_Tag_Datum(Datum, Intervall, Datum, Nothing)
        End If
        Return Datum
    End Function

    ''' <summary>
    ''' Returns intervals per day based on a 365-day year: Quartal is 4/365, i.e. 91.25 days per
    ''' quarter. Unhandled intervals give 0.
    ''' </summary>
    Public Shared Function Hole_Faktor_To_Tag(Intervall As DateIntervall) As Double
        Select Case Intervall
            Case DateIntervall.Jahr : Return 1 / 365 'note: schlampig mit Schalttag
            Case DateIntervall.Monat : Return 12 / 365
            Case DateIntervall.Quartal : Return 4 / 365
            Case DateIntervall.Tag : Return 1
            Case DateIntervall.Woche : Return 1 / 7
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Walks back from 24 Dec to the nearest Sunday, at most six steps; when 24 Dec is itself a
    ''' Sunday, as in 2023, that day is the result.
    ''' </summary>
    Public Shared Function GetViertenAdvent(Jahr As Integer) As Date
        Dim dx As New Date(Jahr, 12, 24)
        Do
            If dx.DayOfWeek = DayOfWeek.Sunday Then
                Return dx
            Else
                dx = dx.AddDays(-1)
            End If
        Loop
    End Function

    ''' <summary>
    ''' Select Case takes the first matching case, so the order of the Is tests decides the quarter:
    ''' 5 fails Is &lt; 4 and matches Is &lt; 7, giving 2.
    ''' </summary>
    Public Shared Function Hole_Quartal_von_Monat(Monat As Integer) As Integer
        'zb monat 7 dann quartal 3
        Select Case Monat
            ' Months below 1 match this empty case, so they skip the other cases and reach Return
            ' -1, as months above 12 do.
            Case Is < 1
            Case Is < 4 : Return 1
            Case Is < 7 : Return 2
            Case Is < 10 : Return 3
            Case Is < 13 : Return 4
        End Select
        Return -1
    End Function

    ''' <summary>
    ''' The two lists filled by the Sub are parallel, so the pairs are built by index.
    ''' </summary>
    Public Shared Function Hole_Datum_ListeVonBis(Von As Date, Bis As Date, Wie As DateIntervall, Beginn_und_Ende_an_Intervall_anpassen As Boolean) As List(Of Helpers.Date.DateVonBis)
        Dim retVal As New List(Of Helpers.Date.DateVonBis)
        Dim Liste_Von As List(Of Date) = Nothing
        Dim Liste_Bis As List(Of Date) = Nothing
        Hole_Datum_ListeVonBis(Von, Bis, Wie, Liste_Von, Liste_Bis, Beginn_und_Ende_an_Intervall_anpassen)
        For c As Integer = 0 To Liste_Von.Count - 1
            retVal.Add(New Helpers.Date.DateVonBis(Liste_Von(c), Liste_Bis(c)))
        Next
        Return retVal
    End Function

    Public Shared Sub Hole_Datum_ListeVonBis(Von As Date, Bis As Date, Wie As DateIntervall, Optional ByRef Erg_Liste_Von As List(Of Date) = Nothing, Optional ByRef Erg_Liste_Bis As List(Of Date) = Nothing, Optional Beginn_und_Ende_an_Intervall_anpassen As Boolean = False)
        '30.09.2015 aufbereitet
        Erg_Liste_Von = New List(Of Date)
        ' Each call replaces both ByRef lists with new ones, so anything the caller passed in is
        ' not added to.
        Erg_Liste_Bis = New List(Of Date)
        Dim dvon As Date = Von
        Dim dbis As Date
        ' Do...Loop Until runs the body once before testing, so at least one pair is produced even
        ' when Bis lies before Von.
        Do
            Erster_Letzter_Tag_Datum(dvon, Wie, dvon, dbis)
            ' Without adjustment only the first start and the last end are clipped to Von and Bis:
            ' 15 Jan to 10 Mar 2024 by Monat gives 15–31 Jan, 1–29 Feb, 1–10 Mar; with adjustment
            ' the pieces are the full months January to March.
            If Not Beginn_und_Ende_an_Intervall_anpassen Then If dvon < Von Then dvon = Von
            If Not Beginn_und_Ende_an_Intervall_anpassen Then If dbis > Bis Then dbis = Bis
            Erg_Liste_Von.Add(dvon)
            Erg_Liste_Bis.Add(dbis)
            ' The next piece starts the day after the previous inclusive end, so pieces neither
            ' overlap nor leave gaps.
            dvon = dbis.AddDays(1)
        Loop Until dvon > Bis
    End Sub

    ''' <summary>
    ''' Counts calendar months touched, both ends included: 31 Jan to 1 Feb gives 2, a single month
    ''' gives 1, and an end before the start gives -1.
    ''' </summary>
    Public Shared Function Anzahl_Monate_ImBereich(dVon As Date, dBis As Date) As Integer
        If dBis < dVon Then Return -1
        Dim n1 = dVon.Month
        Dim n2 = dBis.Month
        Dim nAnzahlMonate = n2 - n1 + 1
        Dim j1 = dVon.Year
        Dim j2 = dBis.Year
        nAnzahlMonate = nAnzahlMonate + 12 * (j2 - j1)
        Return nAnzahlMonate
    End Function

    ''' <summary>
    ''' The German names are fixed and do not follow the culture; Mai has no shorter form. Months
    ''' outside 1 to 12 give an empty string.
    ''' </summary>
    Public Shared Function Monats_Name(Monat As Integer, Lang As Boolean) As String
        Select Case Monat
            Case 1 : Return CStr(IIf(Lang, "Januar", "Jan"))
            Case 2 : Return CStr(IIf(Lang, "Februar", "Feb"))
            Case 3 : Return CStr(IIf(Lang, "März", "Mär"))
            Case 4 : Return CStr(IIf(Lang, "April", "Apr"))
            Case 5 : Return CStr(IIf(Lang, "Mai", "Mai"))

            Case 6 : Return CStr(IIf(Lang, "Juni", "Jun"))
            Case 7 : Return CStr(IIf(Lang, "Juli", "Jul"))
            Case 8 : Return CStr(IIf(Lang, "August", "Aug"))
            Case 9 : Return CStr(IIf(Lang, "September", "Sep"))
            Case 10 : Return CStr(IIf(Lang, "Oktober", "Okt"))
            Case 11 : Return CStr(IIf(Lang, "November", "Nov"))
            Case 12 : Return CStr(IIf(Lang, "Dezember", "Dez"))
            Case Else : Return ""
        End Select
    End Function


    ''' <summary>
    ''' With no dates resMin stays Date.MaxValue and resMax Date.MinValue, so the minimum is then
    ''' larger than the maximum.
    ''' </summary>
    Public Shared Sub Hole_Datum_MinMax(ByRef resMin As Date, ByRef resMax As Date, ParamArray Dates() As Date)
        resMin = Date.MaxValue
        resMax = Date.MinValue
        For Each d As Date In Dates
            If resMin > d Then resMin = d
            If resMax < d Then resMax = d
        Next
    End Sub

    Public Shared Function Hole_Halbjahre(Jahr As Integer) As List(Of Helpers.Date.DateVonBis)
        Dim erg As New List(Of Helpers.Date.DateVonBis)
        erg.Add(Hole_Halbjahr(Jahr, True))
        erg.Add(Hole_Halbjahr(Jahr, False))
        Return erg
    End Function

    Public Shared Function Hole_Halbjahr(Jahr As Integer, Erstes As Boolean) As Helpers.Date.DateVonBis
        If Erstes Then
            Return New Helpers.Date.DateVonBis(New Date(Jahr, 1, 1), New Date(Jahr, 6, 30))
        Else
            Return New Helpers.Date.DateVonBis(New Date(Jahr, 7, 1), New Date(Jahr, 12, 31))
        End If
    End Function

    ''' <summary>
    ''' Quarters start in months 1, 4, 7 and 10; each range comes from Erster_Letzter_Tag_Datum.
    ''' </summary>
    Public Shared Function Hole_Quartale_Jahr(Jahr As Integer) As List(Of Helpers.Date.DateVonBis)
        Dim erg As New List(Of Helpers.Date.DateVonBis)
        For i As Integer = 0 To 3 '4 quartale
            Dim d As New Date(Jahr, 1 + (i * 3), 1)
            Dim dbi As Helpers.Date.DateVonBis = Erster_Letzter_Tag_Datum(d, DateIntervall.Quartal)
            erg.Add(dbi)
        Next
        Return erg
    End Function
#Region "Wochentag/Monat"
    ''' <summary>
    ''' The index is 0-based; the culture's MonthNames array has a 13th, empty entry, which the
    ''' range 0 to 11 leaves out.
    ''' </summary>
    Public Shared Function Hole_Name_Monat(Monat_Jan_is_0 As Integer) As String
        If Monat_Jan_is_0 > -1 And Monat_Jan_is_0 < 12 Then
            Return CultureInfo.CurrentCulture.DateTimeFormat.MonthNames(Monat_Jan_is_0)
        End If
        Return "Monat ungültig"
    End Function

    ''' <summary>
    ''' The DayOfWeek value, Sunday = 0, is used directly as the index into the culture's name
    ''' arrays.
    ''' </summary>
    Public Shared Function Hole_Name_WoTag(DayOfWeek As DayOfWeek, Optional Kurz As Boolean = True) As String
        If Kurz Then
            Return CultureInfo.CurrentCulture.DateTimeFormat.AbbreviatedDayNames(DayOfWeek)
        Else
            Return CultureInfo.CurrentCulture.DateTimeFormat.DayNames(DayOfWeek)
        End If

    End Function

    ''' <summary>
    ''' Weeks run Monday to Sunday, so a Sunday goes back 6 days; a Thursday (4) goes back 4 - 1 = 3
    ''' days.
    ''' </summary>
    Public Shared Function Hole_Montag_Davor(Datum As Date) As Date
        Select Case Datum.DayOfWeek
            Case DayOfWeek.Sunday
                Return Datum.AddDays(-6)
            Case DayOfWeek.Monday
                Return Datum
            Case Else
                Return Datum.AddDays(-(Datum.DayOfWeek - DayOfWeek.Monday))
        End Select
    End Function

    ''' <summary>
    ''' The Sunday on or after Datum, 6 days after the Monday of the same week.
    ''' </summary>
    Public Shared Function Hole_Sonntag_Danach(Datum As Date) As Date
        Dim mon As Date = Hole_Montag_Davor(Datum)
        Return mon.AddDays(6)
    End Function
#End Region

    ''' <summary>
    ''' With no dates the result is Date.MinValue.
    ''' </summary>
    Public Shared Function Max(ParamArray Dates() As Date) As Date
        Dim dMax As Date = Date.MinValue

        For Each d As Date In Dates
            If dMax < d Then dMax = d
        Next

        Return dMax
    End Function

    ''' <summary>
    ''' With no dates the result is Date.MaxValue.
    ''' </summary>
    Public Shared Function Min(ParamArray Dates() As Date) As Date
        Dim dMin As Date = Date.MaxValue

        For Each d As Date In Dates
            If dMin > d Then dMin = d
        Next

        Return dMin
    End Function

    ''' <summary>
    ''' Counts Monday to Friday over the whole year without holidays: 2024 starts on a Monday and
    ''' has 366 days, giving 52 × 5 + 2 = 262.
    ''' </summary>
    Public Shared Function Hole_Anzah_ArbTage_Jahr(Jahr As Integer) As Integer
        Dim d1 As New Date(Jahr, 1, 1)
        Dim d2 As New Date(Jahr, 12, 31)
        Return Hole_Anzah_ArbTage_Monat(d1, d2)
    End Function

    Public Shared Function Hole_Anzah_ArbTage_Monat(Jahr As Integer, Monat As Integer) As Integer
        Dim d1 As New Date(Jahr, Monat, 1)
        Dim vonmonat As Date
        Dim bismonat As Date
        Erster_Letzter_Tag_Datum(d1, DateIntervall.Monat, vonmonat, bismonat)
        Return Hole_Anzah_ArbTage_Monat(vonmonat, bismonat)
    End Function

    ''' <summary>
    ''' Both ends are inclusive and the full DateTime is compared, so a Von with a later time of day
    ''' than Bis on the same date leaves that day out.
    ''' </summary>
    Public Shared Function Hole_Anzah_ArbTage_Monat(Von As Date, Bis As Date) As Integer
        Dim d As Integer = 0
        Do Until Von > Bis
            Select Case Von.DayOfWeek
                Case DayOfWeek.Saturday, DayOfWeek.Sunday
                Case Else : d = d + 1
            End Select
            Von = Von.AddDays(1)
        Loop
        Return d
    End Function

    ''' <summary>
    ''' A date that is already on ZielTag is returned unchanged; otherwise the loop moves one day at
    ''' a time, at most six steps, backwards when Davor is True.
    ''' </summary>
    Public Shared Function Hole_Datum_Next_WochenTag(dDatum As Date, ZielTag As DayOfWeek, Davor As Boolean) As Date
        Dim neues_Datum = dDatum
        If (dDatum.DayOfWeek <> ZielTag) Then
            Dim Richtung As Integer = IIf(Davor = True, -1, 1)
            Do
                neues_Datum = neues_Datum.AddDays(Richtung)
            Loop Until (neues_Datum.DayOfWeek = ZielTag)
        End If
        Return neues_Datum
    End Function

    Public Shared Function Hole_Wochen_Jahr(Jahr As Integer) As Helpers.Date.KalenderWocheLst
        '.DayOfWeek 'sonntag = 0 danach montag = 1 etc, montag = 1 dienstag=2
        'https://msdn.microsoft.com/en-us/library/system.datetime.dayofweek(v=vs.85).aspx
        Dim d1 As New Date(Jahr, 1, 1)
        Dim d2 As New Date(Jahr, 12, 31)
        Return Hole_Wochen(d1, d2)
    End Function

    Public Shared Function Hole_Wochen_Jahr(Jahr As Integer, TrimMonat As Boolean) As Helpers.Date.KalenderWocheLst
        Return New Helpers.Date.KalenderWocheLst(Jahr, TrimMonat)
    End Function

    ''' <summary>
    ''' One KalenderWoche is built for Von and for every seventh day after it. The first 51 are
    ''' always added; from the 52nd on, the loop stops once KW.Von lies after Bis, and it never goes
    ''' past 54 entries.
    ''' </summary>
    Public Shared Function Hole_Wochen(Von As Date, Bis As Date) As Helpers.Date.KalenderWocheLst
        Dim retVal As New Helpers.Date.KalenderWocheLst
        Dim d1 As Date = Von
        Dim w As Integer = 1
        Do
            Dim KW As New Helpers.Date.KalenderWoche(d1)
            If (w > 51) Then If KW.Von > Bis Then Exit Do
            retVal.Add(KW)
            d1 = d1.AddDays(7) 'weiter
            w = w + 1
        Loop Until (w > 54)

        Return retVal
    End Function
    ''' <summary>
    ''' Builds the date directly and does not apply Setze_Datum_OK, unlike GetLastDayOfMonth, so a
    ''' Nothing date gives 1 Jan 0001 here but the end of the current month there.
    ''' </summary>
    Public Shared Function GetFirstDayOfMonth(Datum As Date) As Date
        Return New DateTime(Datum.Year, Datum.Month, 1)
    End Function

    Public Shared Function GetLastDayOfMonth(Datum As Date) As Date
        Return Letzter_Tag_Im_Monat(Datum)
    End Function

    Public Shared Function GetFirstDayOfYear(Datum As Date) As Date
        Return New DateTime(Datum.Year, 1, 1)
    End Function

    Public Shared Function GetLastDayOfYear(Datum As Date) As Date
        Return Letzter_Tag_Im_Jahr(Datum)
    End Function

    ''' <summary>
    ''' Jahr and Monat rebuild the date with the same day and drop the time of day; Tag and Woche
    ''' keep the time.
    ''' </summary>
    Public Shared Function GetNextDateForIntervall(Datum As Date, Intervall As DateIntervall, Optional Count As Integer = 1) As Date
        Select Case Intervall
            Case DateIntervall.Jahr
                ' The DateTime constructor throws when the day does not exist in the target year,
                ' such as 29 Feb plus one year.
                Datum = New DateTime(Datum.Year + Count, Datum.Month, Datum.Day)
            Case DateIntervall.Quartal
                Datum = GetNextDateForIntervall(Datum, DateIntervall.Monat, Count * 3)
            Case DateIntervall.Tag
                Datum = Datum.AddDays(Count)
            Case DateIntervall.Woche
                Datum = Datum.AddDays(Count * 7)
            Case DateIntervall.Monat
                ' Month and year come from MonatJahr after AddMonate; Datum.Day must exist in the
                ' target month, otherwise the DateTime constructor throws.
                Dim mj As New Helpers.Date.MonatJahr(Datum)
                mj.AddMonate(Count)
                Datum = New DateTime(mj.Jahr, mj.Monat, Datum.Day)
        End Select
        Return Datum
    End Function

    ''' <summary>
    ''' The OA date values are converted to Integer with Visual Basic rounding, so times from noon
    ''' on round up: 1 Mar 00:00 to 2 Mar 13:00 gives 2, not 1.
    ''' </summary>
    Public Shared Function AnzahlTage(StartDate As Date, EndDate As Date) As Integer
        Dim SD As Integer = StartDate.ToOADate
        Dim ED As Integer = EndDate.ToOADate
        Return ED - SD
    End Function

    'Beispiel: StartTime = TimeSerial( 23, - 15, - 10 ) 'Startwert ist 22:44:50
    Public Shared Function TimeSerial(Hour As Integer, Minute As Integer, Second As Integer) As DateTime
        ' The total may be negative; one day is added once, and the result is a DateTime on 1 Jan
        ' 0001 built from seconds × 10,000,000 ticks. A total of 86400 or more carries over into 2
        ' Jan 0001.
        Dim seconds As Integer = Hour * 60 * 60 + Minute * 60 + Second
        If seconds < 0 Then seconds = seconds + 86400
        Return New DateTime(seconds * 10000000L)
    End Function


    ''' <summary>
    ''' Dates below Co.mCo.StandardMinDate are not converted and give Date.MinValue.
    ''' </summary>
    Public Shared Function GetLokalDateFromUtcDate(DateUtc As Date) As Date
        If DateUtc < Co.mCo.StandardMinDate Then Return Date.MinValue
        Return DateUtc.ToLocalTime
    End Function

    Public Shared Function GetInternetTime() As DateTime
        Return GetInternetTime("time.windows.com")
    End Function
    ''' <summary>
    ''' Sends one UDP request and reads the server's reply into the same 48-byte buffer. The
    ''' resulting DateTime has Kind Utc.
    ''' </summary>
    Public Shared Function GetInternetTime(ntpServer As String) As DateTime
        ' Every byte but the first stays zero in the request.
        Dim ntpData As Byte() = New Byte(47) {}
        ntpData(0) = &H1B

        ' Only the first address the DNS lookup returns is used.
        Dim addresses As IPAddress() = Dns.GetHostEntry(ntpServer).AddressList
        Dim ipEndPoint As New IPEndPoint(addresses(0), 123)
        Dim integerPart As UInt64, fractionPart As UInt64

        Using socket As New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
            socket.Connect(ipEndPoint)
            ' Receive waits at most 3000 ms; on a timeout the socket throws and no time is
            ' returned.
            socket.ReceiveTimeout = 3000
            socket.Send(ntpData)
            socket.Receive(ntpData)
            socket.Close()
        End Using
        ' Bytes 40 to 43 hold the whole seconds and bytes 44 to 47 the fraction used below; both
        ' are stored in network byte order.
        integerPart = BitConverter.ToUInt32(ntpData, 40)
        fractionPart = BitConverter.ToUInt32(ntpData, 44)

        ' BitConverter reads little-endian on common platforms, so the four bytes are reversed to
        ' get the big-endian values.
        integerPart = SwapEndianness(integerPart)
        fractionPart = SwapEndianness(fractionPart)

        ' The fraction counts units of 1/2^32 second: seconds × 1000 plus fraction × 1000 /
        ' 4294967296 gives milliseconds, computed in Decimal to avoid rounding before the
        ' conversion.
        Dim milliseconds As UInt64 = CULng(integerPart * 1000D + (fractionPart * 1000D) / 4294967296D)

        ' The seconds count from 1 Jan 1900 UTC, so that date is the base the milliseconds are
        ' added to.
        Dim networkDateTime As New DateTime(1900, 1, 1, 0, 0, 0, DateTimeKind.Utc)
        Return networkDateTime.AddMilliseconds(CDbl(milliseconds))
    End Function

    'stackoverflow.com/questions/3294049/calculate-milliseconds-in-a-year-c-sharp/3294698#3294698
    Private Shared Function SwapEndianness(x As UInt64) As UInt32
        ' mask, one, two and three select byte 0, 1, 2 and 3; each shift moves a byte to the
        ' mirrored position, so 0x11223344 becomes 0x44332211.
        Dim mask As UInt64 = CType(255L, UInt64)
        Dim one = (mask * 256UL) ' (mask << 8)
        Dim two = (one * 256UL) ' (mask << 16)
        Dim three = (two * 256UL) ' (mask << 24)
        Return CUInt(((x And mask) << 24) + ((x And one) << 8) + ((x And two) >> 8) + ((x And three) >> 24))
    End Function

#Region "GetDateTimeFormatInfo"
    ''' <summary>
    ''' Reads the current thread's culture on each access, so a culture change applies at once.
    ''' </summary>
    Private Shared ReadOnly Property GetCurrentCalendar As Globalization.Calendar
        Get
            Return System.Threading.Thread.CurrentThread.CurrentCulture.Calendar
        End Get
    End Property

    Friend Shared Function GetDateTimeFormatInfo() As Globalization.DateTimeFormatInfo
        Return System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat
    End Function

    Friend Shared Function GetCultureInfo() As CultureInfo
        Return System.Threading.Thread.CurrentThread.CurrentCulture
    End Function
#End Region

    ''' <summary>
    ''' Negative years count back from the current year; years 0 to 99 become four-digit years
    ''' through the calendar. The fast path covers only valid Gregorian months and days up to 28;
    ''' everything else goes through calendar arithmetic.
    ''' </summary>
    Public Shared Function DateSerial(Year As Integer, Month As Integer, Day As Integer) As Date
        Dim Result As Date
        Dim cal As Globalization.Calendar

        cal = GetCurrentCalendar

        If Year < 0 Then
            Year = cal.GetYear(Date.Today) + Year
        ElseIf Year < 100 Then
            Year = cal.ToFourDigitYear(Year)
        End If
        ' Days 29 to 31 take the slower path because they may not exist in the month; that path
        ' rolls them over instead of throwing.
        If (TypeOf cal Is GregorianCalendar AndAlso Month >= 1 AndAlso Month <= 12 AndAlso Day >= 1) AndAlso Day <= 28 Then
            Result = New DateTime(Year, Month, Day)
        Else
            Try
                ' The slow path starts at 1 Jan and adds Month - 1 months and Day - 1 days, so
                ' overflowing or zero values roll over: (2024, 13, 1) gives 1 Jan 2025 and (2024,
                ' 3, 0) gives 29 Feb 2024.
                Result = cal.ToDateTime(Year, 1, 1, 0, 0, 0, 0)
            Catch ex As StackOverflowException
                Throw ex
            Catch ex As OutOfMemoryException
                Throw ex
            Catch ex As System.Threading.ThreadAbortException
                Throw ex
            Catch
                Throw New ArgumentException("Argument InvalidValue", "Year")
            End Try

            Try
                ' Out-of-memory, stack-overflow and thread-abort errors are rethrown as they are;
                ' any other failure becomes an ArgumentException naming the part that failed.
                Result = cal.AddMonths(Result, Month - 1)
            Catch ex As StackOverflowException
                Throw ex
            Catch ex As OutOfMemoryException
                Throw ex
            Catch ex As System.Threading.ThreadAbortException
                Throw ex
            Catch
                Throw New ArgumentException("Argument InvalidValue", "Month")
            End Try

            Try
                Result = cal.AddDays(Result, Day - 1)
            Catch ex As StackOverflowException
                Throw ex
            Catch ex As OutOfMemoryException
                Throw ex
            Catch ex As System.Threading.ThreadAbortException
                Throw ex
            Catch
                Throw New ArgumentException("Argument InvalidValue", "Day")
            End Try
        End If
        Return Result
    End Function
    ''' <summary>
    ''' Year, Quarter and Month count boundaries crossed, not whole periods elapsed; the other
    ''' intervals truncate the elapsed time toward zero. 31 Dec 2023 to 1 Jan 2024 gives 1 for Year
    ''' and Month but 1 for Day as well.
    ''' </summary>
    Public Shared Function DateDiff(Interval As DateInterval, Date1 As Date, Date2 As Date, Optional DayOfWeek As FirstDayOfWeek = FirstDayOfWeek.Monday, Optional WeekOfYear As FirstWeekOfYear = FirstWeekOfYear.Jan1) As Long
        Dim span As TimeSpan = Date2.Subtract(Date1)
        Select Case Interval
            Case DateInterval.Year
                Dim cal As Globalization.Calendar = GetCurrentCalendar
                Return cal.GetYear(Date2) - cal.GetYear(Date1)
            Case DateInterval.Quarter
                Dim cal As Globalization.Calendar = GetCurrentCalendar
                ' Quarters are numbered (month - 1) \ 3 within the year: May 2024 to Jan 2025
                ' gives 4 + 0 - 1 = 3.
                Return (((cal.GetYear(Date2) - cal.GetYear(Date1)) * 4) + ((cal.GetMonth(Date2) - 1) \ 3) - ((cal.GetMonth(Date1) - 1) \ 3))
            Case DateInterval.Month
                Dim cal As Globalization.Calendar = GetCurrentCalendar
                Return (((cal.GetYear(Date2) - cal.GetYear(Date1)) * 12) + cal.GetMonth(Date2)) - cal.GetMonth(Date1)
            Case DateInterval.DayOfYear
                Return CLng(Math.Truncate(span.TotalDays))
            Case DateInterval.Day
                Return CLng(Math.Truncate(span.TotalDays))
            Case DateInterval.WeekOfYear
                ' WeekDay gives 1 to 7, so both dates move to the day before their week start; the
                ' distance between those days counts the week starts crossed.
                Date1 = Date1.AddDays(-WeekDay(Date1, DayOfWeek))
                Date2 = Date2.AddDays(-WeekDay(Date2, DayOfWeek))
                span = Date2.Subtract(Date1)
                ' The / operator divides as Double and the result is converted back to Long.
                Return CLng(Math.Truncate(span.TotalDays)) / 7
            Case DateInterval.Weekday
                ' Weekday here counts whole 7-day blocks of elapsed time, independent of the first
                ' day of the week.
                Return CLng(Math.Truncate(span.TotalDays)) \ 7
            Case DateInterval.Hour
                Return CLng(Math.Truncate(span.TotalHours))
            Case DateInterval.Minute
                Return CLng(Math.Truncate(span.TotalMinutes))
            Case DateInterval.Second
                Return CLng(Math.Truncate(span.TotalSeconds))
            Case Else
                Throw New ArgumentException("Argument_InvalidValue", "Interval")
        End Select
        Return 0
    End Function


    ''' <summary>
    ''' WeekOfYear uses Calendar.GetWeekOfYear, which with FirstFourDays can report 53 for late
    ''' December days that begin the next year's first week; Kalenderwochen_Anzahl checks the
    ''' following week to handle this.
    ''' </summary>
    Public Shared Function DatePart(Interval As DateInterval, DateValue As Date, Optional FirstDayOfWeekValue As FirstDayOfWeek = FirstDayOfWeek.Monday, Optional FirstWeekOfYearValue As FirstWeekOfYear = FirstWeekOfYear.FirstFourDays) As Integer
        Dim ruleWeek As Globalization.CalendarWeekRule = 0
        Dim dayWeek As DayOfWeek
        Dim cal As Globalization.Calendar

        cal = GetCurrentCalendar
        Select Case Interval
            Case DateInterval.Year
                Return cal.GetYear(DateValue)
            Case DateInterval.Quarter
                ' Month 5 gives (5 - 1) / 3 = 1.33, truncated to 1, plus 1 = quarter 2. The
                ' DateTime month is used here, not the calendar's.
                Return (Math.Truncate(New Decimal(DateValue.Month - 1) / 3) + 1)
            Case DateInterval.Month
                Return cal.GetMonth(DateValue)
            Case DateInterval.DayOfYear
                Return cal.GetDayOfYear(DateValue)
            Case DateInterval.Day
                Return cal.GetDayOfMonth(DateValue)
            Case DateInterval.WeekOfYear
                ' Subtracting 1 turns the enum (Sunday = 1) into System.DayOfWeek (Sunday = 0);
                ' System takes the culture's first day.
                If FirstDayOfWeekValue <> 0 Then
                    dayWeek = CType(FirstDayOfWeekValue - 1, DayOfWeek)
                Else
                    dayWeek = GetCultureInfo.DateTimeFormat.FirstDayOfWeek
                End If
                Select Case FirstWeekOfYearValue
                    Case FirstWeekOfYear.System
                        ruleWeek = GetCultureInfo.DateTimeFormat.CalendarWeekRule
                    Case FirstWeekOfYear.Jan1
                        ruleWeek = Globalization.CalendarWeekRule.FirstDay
                    Case FirstWeekOfYear.FirstFourDays
                        ruleWeek = Globalization.CalendarWeekRule.FirstFourDayWeek
                    Case FirstWeekOfYear.FirstFullWeek
                        ruleWeek = Globalization.CalendarWeekRule.FirstFullWeek
                End Select
                Return cal.GetWeekOfYear(DateValue, ruleWeek, dayWeek)
            Case DateInterval.Weekday
                Return WeekDay(DateValue, FirstDayOfWeekValue)
            Case DateInterval.Hour
                Return cal.GetHour(DateValue)
            Case DateInterval.Minute
                Return cal.GetMinute(DateValue)
            Case DateInterval.Second
                Return cal.GetSecond(DateValue)
            Case Else
                Throw New ArgumentException("Argument_InvalidValue", "Interval")
        End Select
    End Function

    'http://www.codeproject.com/Articles/36947/How-to-find-Week-Number-by-Given-Date
    Private Shared Function WeekNumber(fromDate As Date) As Integer

        ' startOfYear ends up as 1 January of fromDate's year and endOfYear as 31 December.
        Dim startOfYear As Date = fromDate.AddDays(-fromDate.Day + 1).AddMonths(-fromDate.Month + 1)
        ' Assumes a Gregorian year; endOfYear is 31 December of that year.
        Dim endOfYear As Date = startOfYear.AddYears(1).AddDays(-1)

        ' Indexed by the weekday of 1 January (Sunday = 0). When the year starts Monday to
        ' Thursday, day 0 is week 1; when it starts Friday to Sunday, day 0 gives 0; week numbers
        ' change on each Monday.
        Dim daySpace As Integer() = New Integer(6) {6, 7, 8, 9, 10, 4, 5}
        ' Example 30 Dec 2024: the year starts on a Monday, offset 7, 364 + 7 = 371, and 371 \ 7 =
        ' 53.
        Dim weekOfYear As Integer = ((fromDate.Subtract(startOfYear).Days + daySpace(startOfYear.DayOfWeek)) \ 7)

        Select Case weekOfYear
            ' Early-January days before the first week belong to the last week of the previous
            ' year, found by asking for 31 December of that year.
            Case 0
                Return WeekNumber(startOfYear.AddDays(-1))
            ' A week 53 whose 31 December falls on Sunday to Wednesday contains fewer than four
            ' days of this year, so it becomes week 1 of the next year; 31 Dec 2024 is a Tuesday,
            ' so 30 Dec 2024 returns 1.
            Case 53
                If endOfYear.DayOfWeek < DayOfWeek.Thursday Then
                    Return 1
                Else
                    Return weekOfYear
                End If
            Case Else
                Return weekOfYear
        End Select

    End Function
    ''' <summary>
    ''' Returns the 1-based position of dt within a week starting on weekdayFirst; System takes the
    ''' culture's first day and shifts it by 1 into this enum.
    ''' </summary>
    Public Shared Function WeekDay(dt As Date, weekdayFirst As FirstDayOfWeek) As Integer
        If weekdayFirst = FirstDayOfWeek.System Then
            weekdayFirst = CType(GetDateTimeFormatInfo().FirstDayOfWeek + 1, FirstDayOfWeek)
        End If

        ' Wednesday (3) with Monday first (2): (3 - 1 + 7) Mod 7 + 1 = 3; Sunday (0) gives (0 - 1
        ' + 7) Mod 7 + 1 = 7. The +7 keeps the dividend from going negative.
        Return CInt((dt.DayOfWeek - (weekdayFirst - 1) + 7) Mod 7) + 1
    End Function


End Class
