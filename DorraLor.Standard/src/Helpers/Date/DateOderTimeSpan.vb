' Holds date ranges and calendar helpers built on them. DateVonBis keeps a start and an inclusive
' end and raises change notifications through SetValue. DateVonBisUse adds flags for which bound
' applies. Feiertag builds one year's holiday list from fixed dates and from offsets to Easter and
' Advent dates supplied by FktDate. KalenderWoche takes its number and range from FktDate, can
' clip the range to the month of the given date, and KalenderWocheLst chains such weeks into a
' contiguous ascending list. MonatInfo and MonatInfoLst pair month numbers with culture-specific
' names.
Imports System.Runtime.Serialization
Imports System.ComponentModel
Imports DorraLor.Extensions
Imports System.Globalization
Imports System.Collections.Generic
Namespace Helpers.Date
''' <summary>
''' A range whose end is inclusive; neither the setters nor Assign check that Von is not after
''' BisIncl.
''' </summary>
<Serializable()> _
Public Class DateVonBis
    Inherits PropertyChangedBase
    Private _Von As DateTime
    Private _BisIncl As DateTime
    Public Property Von As DateTime
        Get
            Return _Von
        End Get
        Set(ByVal value As DateTime)
            Me.SetValue(_Von, value, "Von")
        End Set
    End Property
    Public Property BisIncl As DateTime
        Get
            Return _BisIncl
        End Get
        Set(ByVal value As DateTime)
            Me.SetValue(_BisIncl, value, "BisIncl")
        End Set
    End Property
    ''' <summary>
    ''' Exclusive upper bound at midnight after the last day. Example: BisIncl 14:30 on some day
    ''' gives 00:00 of the next day, so "value &lt; BisNextDay" covers the whole last day.
    ''' </summary>
    Public ReadOnly Property BisNextDay As DateTime
        Get
            Return BisIncl.Date.AddDays(1)
        End Get
    End Property
    Public Sub New()
    End Sub
    Public Sub New(ByVal Von As DateTime, ByVal BisIncl As DateTime)
        Assign(Von, BisIncl)
    End Sub
    ''' <summary>
    ''' The integers are OLE Automation day numbers, converted with DateTime.FromOADate.
    ''' </summary>
    Public Sub New(ByVal Von As Integer, ByVal BisIncl As Integer)
        MyClass.New(DateTime.FromOADate(Von), DateTime.FromOADate(BisIncl))
    End Sub
    ''' <summary>
    ''' Both bounds are at midnight, so BisIncl is the last day of the year at 00:00 and BisNextDay
    ''' is New Year of the following year.
    ''' </summary>
    Public Sub New(ByVal Jahr As Integer)
        Assign(New DateTime(Jahr, 1, 1), New DateTime(Jahr, 12, 31))
    End Sub
    Public Sub New(ByVal Nur1Tag As DateTime)
        Assign(Nur1Tag.Date, Nur1Tag.Date)
    End Sub
    Public Sub New(ByVal VonBis As DateVonBis)
        Assign(VonBis.Von, VonBis.BisIncl)
    End Sub
    ''' <summary>
    ''' Von is set first, then BisIncl, each through SetValue, so each property sends its own change
    ''' notification.
    ''' </summary>
    Public Sub Assign(ByVal Von As DateTime, ByVal BisIncl As DateTime)
        Me.Von = Von
        Me.BisIncl = BisIncl
    End Sub
    Public Function GetAnzahlTage() As Integer
        Return Global.DorraLor.FktDate.AnzahlTage(Von, BisIncl)
    End Function
    ''' <summary>
    ''' Counts Monday to Friday day by day on the date parts only. Holidays are not considered.
    ''' Example: from a Friday to the following Monday it visits four days and returns 2. When Von
    ''' is after BisIncl the loop never runs and the result is 0.
    ''' </summary>
    Public Function GetAnzahlArbeitsTage() As Integer
        Dim vonDate As DateTime = Von.Date
        Dim bisDte As DateTime = BisIncl.Date
        Dim cumArbeitsTage As Integer = 0
        While vonDate <= bisDte
            Select Case vonDate.DayOfWeek
                Case DayOfWeek.Monday, DayOfWeek.Tuesday, DayOfWeek.Wednesday, DayOfWeek.Thursday, DayOfWeek.Friday
                    cumArbeitsTage += 1
                Case Else
            End Select
            vonDate = vonDate.AddDays(1)
        End While
        Return cumArbeitsTage
    End Function

    ''' <summary>
    ''' Compares full DateTime values including the time of day, so the same day at different times
    ''' is unequal.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If obj Is Nothing Then Return False
        Dim obj2 As DateVonBis = TryCast(obj, DateVonBis)
        If obj2 Is Nothing Then Return False
        Return Von.Equals(obj2.Von) AndAlso BisIncl.Equals(obj2.BisIncl)
    End Function
    ''' <summary>
    ''' Both ends use the same format. With the defaults the result is two-digit day, month and year
    ''' for each end, joined by " - ".
    ''' </summary>
    Public Function GetTextVonBis(Optional ByVal Fmt As String = "dd.MM.yy", Optional ByVal Limiter As String = " - ") As String
        Return String.Format("{0}{1}{2}", Von.ToString(Fmt), Limiter, BisIncl.ToString(Fmt))
    End Function
    Public Overrides Function ToString() As String
        Return GetTextVonBis
    End Function
End Class

''' <summary>
''' The flags only steer the text output; Von and BisIncl keep their values whatever the flags say.
''' </summary>
<Serializable()> _
Public Class DateVonBisUse
    Inherits DateVonBis

    Public Sub New()
    End Sub

    Private _VonUse As Boolean
    Public Property VonUse() As Boolean
        Get
            Return _VonUse
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(_VonUse, value, "VonUse")
        End Set
    End Property
    Private _BisInclUse As Boolean
    Public Property BisInclUse() As Boolean
        Get
            Return _BisInclUse
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(_BisInclUse, value, "BisInclUse")
        End Set
    End Property
    ''' <summary>
    ''' Sets the dates through the base Assign before the flags, so the notifications arrive in that
    ''' order.
    ''' </summary>
    Public Overloads Sub Assign(ByVal Von As DateTime, ByVal VonUse As Boolean, ByVal BisIncl As DateTime, ByVal BisInclUse As Boolean)
        Assign(Von, BisIncl)
        Me.VonUse = VonUse
        Me.BisInclUse = BisInclUse
    End Sub
    ''' <summary>
    ''' Starts from the base text and adds a "+" or "-" for VonUse and then for BisInclUse, each
    ''' handed to ThRef together with ", ".
    ''' </summary>
    Public Overrides Function ToString() As String
        ToString = MyBase.ToString
        ToString.ThRef(If(VonUse, "+", "-"), ", ")
        ToString.ThRef(If(BisInclUse, "+", "-"), ", ")
    End Function
    ''' <summary>
    ''' Four cases: neither flag gives TextOhneUse, only VonUse gives "ab " plus Von, only
    ''' BisInclUse gives "bis " plus BisIncl, and both give Von, Limiter, BisIncl. This overload is
    ''' not Overridable, so calls through a DateVonBis reference, including the base ToString, use
    ''' the plain two-ended text.
    ''' </summary>
    Public Overloads Function GetTextVonBis(Optional ByVal Fmt As String = "dd.MM.yy", _
                                    Optional ByVal Limiter As String = " - ", _
                                    Optional ByVal TextVonEinzeln As String = "ab ", _
                                    Optional ByVal TextBisEinzeln As String = "bis ", _
                                    Optional ByVal TextOhneUse As String = "kein Datum") As String
        Dim tx As String = ""
        If VonUse = False AndAlso BisInclUse = False Then
            Return TextOhneUse
        End If

        If VonUse Then
            If Not BisInclUse Then tx += TextVonEinzeln
            tx += Von.ToString(Fmt)
        End If
        If VonUse And BisInclUse Then tx += Limiter
        If BisInclUse Then
            If Not VonUse Then tx += TextBisEinzeln
            tx += BisIncl.ToString(Fmt)
        End If

        Return tx
    End Function
End Class
''' <summary>
''' One named day with a weight, 1 for most entries and 0.5 for two, and a Nutzen flag that
''' Init_Fuer_Jahr sets to False for some entries.
''' </summary>
<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class Feiertag
    Public Datum As Date
    Public Name As String
    Public ArbeitsWert As Double
    Public Nutzen As Boolean
    Public Sub New(ByVal Name As String, ByVal Datum As Date, ByVal ArbeitsWert As Double, ByVal Nutzen As Boolean)
        Me.Name = Name
        Me.Datum = Datum
        Me.ArbeitsWert = ArbeitsWert
        Me.Nutzen = Nutzen
    End Sub
    ''' <summary>
    ''' The list is not in date order. Entries with Nutzen False are included too, so callers must
    ''' filter on the flag themselves.
    ''' </summary>
    Public Shared Function Init_Fuer_Jahr(ByVal Jahr As Integer) As List(Of Feiertag)
        Init_Fuer_Jahr = New List(Of Feiertag)

        Init_Fuer_Jahr.Add(New Feiertag("Neujahr", New Date(Jahr, 1, 1), 1, True))
        Init_Fuer_Jahr.Add(New Feiertag("Maifeiertag", New Date(Jahr, 5, 1), 1, True))
        Init_Fuer_Jahr.Add(New Feiertag("Heiligabend", New Date(Jahr, 12, 24), 0.5, True))
        Init_Fuer_Jahr.Add(New Feiertag("1. Weihnachtstag", New Date(Jahr, 12, 25), 1, True))
        Init_Fuer_Jahr.Add(New Feiertag("2. Weihnachtstag", New Date(Jahr, 12, 26), 1, True))
        Init_Fuer_Jahr.Add(New Feiertag("Silvester", New Date(Jahr, 12, 31), 0.5, True))
        Init_Fuer_Jahr.Add(New Feiertag("Tag der Deutschen Einheit", New Date(Jahr, 10, 3), 1, True))

        Init_Fuer_Jahr.Add(New Feiertag("Heilige 3 Könige", New Date(Jahr, 1, 6), 1, False))

        Init_Fuer_Jahr.Add(New Feiertag("Allerheiligen", New Date(Jahr, 11, 1), 1, True))

        Init_Fuer_Jahr.Add(New Feiertag("Mariä Himmelfahrt", New Date(Jahr, 8, 15), 1, False))

        Init_Fuer_Jahr.Add(New Feiertag("Reformationstag", New Date(Jahr, 10, 31), 1, True))

        Dim Karfreitag As Date
        Dim Ostermontag As Date
        Dim Pfingstmontag As Date
        Dim Fronleichnam As Date
        ' Only this call supplies the four dates; without it they would remain at the default Date
        ' value.
        Global.DorraLor.FktDate.Ostern_Pfingsten(Jahr, Karfreitag, Ostermontag, Pfingstmontag, Fronleichnam)
        Init_Fuer_Jahr.Add(New Feiertag("Karfreitag", Karfreitag, 1, True))
        Init_Fuer_Jahr.Add(New Feiertag("Ostermontag", Ostermontag, 1, True))
        Init_Fuer_Jahr.Add(New Feiertag("Pfingstmontag", Pfingstmontag, 1, True))
        Init_Fuer_Jahr.Add(New Feiertag("Fronleichnam", Fronleichnam, 1, True))
        ' 49 days is exactly seven weeks, so this falls on the same weekday as Ostermontag. The
        ' next two entries are the following two days, at 48 and 47 days before Ostermontag.
        Init_Fuer_Jahr.Add(New Feiertag("Rosenmontag", Ostermontag.AddDays(-49), 1, True))
        Init_Fuer_Jahr.Add(New Feiertag("Fastnacht", Ostermontag.AddDays(-48), 1, True))
        Init_Fuer_Jahr.Add(New Feiertag("Aschermittwoch", Ostermontag.AddDays(-47), 1, True))
        ' 41 days is six weeks minus one day, so the result falls one weekday earlier than
        ' Karfreitag, 41 days later.
        Init_Fuer_Jahr.Add(New Feiertag("Christi Himmelfahrt", Karfreitag.AddDays(41), 1, True))

        Dim VierterAdvent As Date = Global.DorraLor.FktDate.GetViertenAdvent(Jahr)
        Init_Fuer_Jahr.Add(New Feiertag("4. Advent", VierterAdvent, 1, False))

        ' The Advent dates step back whole weeks from VierterAdvent, so all four share its
        ' weekday.
        Init_Fuer_Jahr.Add(New Feiertag("1. Advent", VierterAdvent.AddDays(-3 * 7), 1, False))
        Init_Fuer_Jahr.Add(New Feiertag("2. Advent", VierterAdvent.AddDays(-2 * 7), 1, False))
        Init_Fuer_Jahr.Add(New Feiertag("3. Advent", VierterAdvent.AddDays(-1 * 7), 1, False))

        Init_Fuer_Jahr.Add(New Feiertag("Totensonntag", VierterAdvent.AddDays(-4 * 7), 1, True))
        ' 32 days is four weeks plus four days, so this lies four days before Totensonntag, which
        ' itself is 28 days before VierterAdvent.
        Init_Fuer_Jahr.Add(New Feiertag("Buß- und Bettag", VierterAdvent.AddDays(-32), 1, True))
    End Function

    Private Shared Function Add_FT(ByVal Lst As List(Of Feiertag), ByVal Name As String, ByVal Datum As Date, ByVal ArbeitsWert As Double, ByVal Nutzen As Boolean) As Feiertag
        Add_FT = New Feiertag(Name, Datum, ArbeitsWert, Nutzen)
        Lst.Add(Add_FT)
    End Function
End Class
''' <summary>
''' Every constructor ends in AssignFromDate, so VonBis is set before any other member reads it. The
''' Von and BisIncl setters write into VonBis directly and leave WocheNummer, WocheJahr and
''' IsTrimmed unchanged.
''' </summary>
<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class KalenderWoche
    Public Property ToStringWithDates As Boolean
    Private _VonBis As DateVonBis = Nothing
    Public Property VonBis As DateVonBis
        Get
            Return _VonBis
        End Get
        Private Set(ByVal value As DateVonBis)
            _VonBis = value
        End Set
    End Property
    <ComponentModel.DataAnnotations.Display(Name:="Von", ShortName:="", Description:="erster Tag der Woche")>
    Public Property Von() As DateTime
        Get
            Return VonBis.Von
        End Get
        Set(ByVal value As DateTime)
            VonBis.Von = value
        End Set
    End Property
    <ComponentModel.DataAnnotations.Display(Name:="Bis", ShortName:="", Description:="letzter Tag der Woche")>
    Public Property BisIncl() As DateTime
        Get
            Return VonBis.BisIncl
        End Get
        Set(ByVal value As DateTime)
            VonBis.BisIncl = value
        End Set
    End Property

    Public Enum TypTrim
        None
        MonatBegin
        MonatEnde
    End Enum
    Private _IsTrimmed As TypTrim = TypTrim.None
    <DorraLor.Attr.Daten.ColumnInfo()>
    <ComponentModel.DataAnnotations.Display(Name:="Limits", ShortName:="", Description:="gibt an, wie KW durch Monat verkleinert ist")>
    Public Property IsTrimmed() As TypTrim
        Get
            Return _IsTrimmed
        End Get
        Private Set(ByVal value As TypTrim)
            _IsTrimmed = value
        End Set
    End Property

    Private _WocheNummer As Integer
    <DorraLor.Attr.Daten.ColumnInfo()>
    <ComponentModel.DataAnnotations.Display(Name:="Wochennummer", ShortName:="Nr", Description:="Nummer der Woche im aktuellen Jahr")>
    Public Property WocheNummer() As Integer
        Get
            Return _WocheNummer
        End Get
        Private Set(ByVal value As Integer)
            _WocheNummer = value
        End Set
    End Property
    Private _WocheJahr As Integer
    <DorraLor.Attr.Daten.ColumnInfo()>
    <ComponentModel.DataAnnotations.Display(Name:="Jahr", ShortName:="", Description:="das Jahr der Woche")>
    <DorraLor.Attr.Daten.Format(DisplayFormat:="f0")>
    Public Property WocheJahr() As Integer
        Get
            Return _WocheJahr
        End Get
        Private Set(ByVal value As Integer)
            _WocheJahr = value
        End Set
    End Property

    <DorraLor.Attr.Daten.ColumnInfo()>
    <ComponentModel.DataAnnotations.Display(Name:="Anzahl Tage", ShortName:="Tage", Description:="Tage in der Woche (kann < 7 sein bis Monatsende (-beginn)")>
    Public ReadOnly Property AnzahlTage() As Integer
        Get
            AnzahlTage = VonBis.GetAnzahlTage + 1
        End Get
    End Property
    <DorraLor.Attr.Daten.ColumnInfo()>
    <ComponentModel.DataAnnotations.Display(Name:="ist Monatsende", ShortName:="Monat##Ende", Description:="gibt an, ob die Woche am Monatsende endet")>
    Public ReadOnly Property IsMonatEnde() As Boolean
        Get
            ' True when the day after BisIncl falls in another month. Example: a week ending on
            ' the last day of a month gives next-day month 1 versus 12 at year end, or n+1 versus
            ' n otherwise.
            Dim MonatStart As Integer = BisIncl.Month
            Dim MonatEnde As Integer = BisIncl.AddDays(1).Month
            Return If(MonatStart = MonatEnde, False, True)
        End Get
    End Property
    <DorraLor.Attr.Daten.ColumnInfo()>
    <ComponentModel.DataAnnotations.Display(Name:="beinhaltet Monatsende", ShortName:="Monat##Ende", Description:="gibt an, ob die Woche das Monatsende beinhaltet")>
    Public ReadOnly Property ContainsMonatEnde() As Boolean
        Get
            ' Compares the month of Von with the month after BisIncl, so it is True both for a
            ' week ending on a month's last day and for a week that straddles a month change.
            Dim MonatStart As Integer = Von.Month
            Dim MonatEnde As Integer = BisIncl.AddDays(1).Month
            Return If(MonatStart = MonatEnde, False, True)
        End Get
    End Property

    ''' <summary>
    ''' Walks day by day from Von while the day is before BisIncl. It returns Nothing when no
    ''' visited day matches, which can happen for clipped weeks.
    ''' </summary>
    Public Function GetDateForDayOfWeek(ByVal DayOfWeek As DayOfWeek) As DateTime?
        Dim tmp As DateTime = Von
        While tmp < BisIncl
            If tmp.DayOfWeek = DayOfWeek Then
                Return tmp
            End If
            tmp = tmp.AddDays(1)
        End While
        Return Nothing
    End Function

    Public Sub New()
        MyClass.New(Date.Now.Date)
    End Sub
    Public Sub New(ByVal Datum As DateTime)
        MyClass.New(Datum, False)
    End Sub

    Public Sub New(ByVal Datum As DateTime, ByVal TrimMonat As Boolean)
        AssignFromDate(Datum, TrimMonat)
    End Sub

    ''' <summary>
    ''' The week number comes from FktDate.Kalenderwoche and is set before the range is built;
    ''' DoTrimMonat then recomputes VonBis from the same date.
    ''' </summary>
    Public Sub AssignFromDate(ByVal Datum As DateTime, ByVal TrimMonat As Boolean)
        WocheNummer = Global.DorraLor.FktDate.Kalenderwoche(Datum, WocheJahr)
        DoTrimMonat(Datum, TrimMonat)
    End Sub

    ''' <summary>
    ''' First takes the full week, then optionally clips it to the month containing Datum. At most
    ''' one side needs clipping: a week has 7 days and a month at least 28, so a week cannot cross
    ''' both month boundaries. IsTrimmed records which side was cut, and None when the week already
    ''' lay inside the month.
    ''' </summary>
    Public Sub DoTrimMonat(ByVal Datum As DateTime, ByVal TrimMonat As Boolean)
        IsTrimmed = TypTrim.None

        VonBis = Global.DorraLor.FktDate.Erster_Letzter_Tag_Datum(Datum, Global.DorraLor.FktDate.DateIntervall.Woche)

        If TrimMonat = True Then
            Dim VonBisMonat As DateVonBis
            VonBisMonat = Global.DorraLor.FktDate.Erster_Letzter_Tag_Datum(Datum, Global.DorraLor.FktDate.DateIntervall.Monat)
            If VonBis.Von < VonBisMonat.Von Then
                VonBis.Von = VonBisMonat.Von
                IsTrimmed = TypTrim.MonatBegin
            ElseIf VonBis.BisIncl > VonBisMonat.BisIncl Then
                VonBis.BisIncl = VonBisMonat.BisIncl
                IsTrimmed = TypTrim.MonatEnde
            End If
        End If
    End Sub

    ''' <summary>
    ''' Built from the day after BisIncl. Trimming is carried over only if this week was actually
    ''' clipped. Example: a week clipped at MonatEnde yields the remainder of the same calendar week
    ''' starting on the 1st, clipped at MonatBegin.
    ''' </summary>
    Public Function GetWeekNext() As KalenderWoche
        Return New KalenderWoche(VonBis.BisIncl.AddDays(1), If(IsTrimmed = TypTrim.None, False, True))
    End Function
    Public Function GetWeekBefore() As KalenderWoche
        Return New KalenderWoche(VonBis.Von.AddDays(-1), If(IsTrimmed = TypTrim.None, False, True))
    End Function

    Public Function GetMonatJahr() As MonatJahr
        Return New MonatJahr(Von)
    End Function

    Public Function GetAnzahlArbeitsTage() As Integer
        Return VonBis.GetAnzahlArbeitsTage()
    End Function
    ''' <summary>
    ''' Gives "WocheJahr/WocheNummer". With ToStringWithDates it adds the range and, for clipped
    ''' weeks, the trim kind in brackets.
    ''' </summary>
    Public Overrides Function ToString() As String
        ToString = $"{WocheJahr}/{WocheNummer}"
        If ToStringWithDates = True Then
            ToString &= $" {VonBis.ToString()}"
            If IsTrimmed <> TypTrim.None Then
                ToString &= $" ({IsTrimmed.ToString()})"
            End If
        End If
    End Function
    Public Function GetTextVonBis(Optional ByVal Fmt As String = "dd.MM.yy", Optional ByVal Limiter As String = " - ") As String
        Return VonBis.GetTextVonBis(Fmt, Limiter)
    End Function
    ''' <summary>
    ''' Equality uses week number, week year and trim kind, not the dates. The two halves of a
    ''' calendar week split at a month change therefore differ only by IsTrimmed.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim val As KalenderWoche = TryCast(obj, KalenderWoche)
        If val Is Nothing Then Return False
        Return Equals(val)
    End Function

    Public Overloads Function Equals(ByVal obj As KalenderWoche) As Boolean
        Return WocheNummer = obj.WocheNummer AndAlso
             WocheJahr = obj.WocheJahr AndAlso
             IsTrimmed = obj.IsTrimmed
    End Function
End Class
''' <summary>
''' Weeks are kept contiguous and ascending. On an empty list DateVon is MaxValue and DateBisIncl is
''' MinValue, so any limit passed to ExpandTo counts as lying outside the list.
''' </summary>
<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class KalenderWocheLst
    Inherits List(Of KalenderWoche)

    Public Property TrimMonat As Boolean = False

    Public ReadOnly Property DateVon As DateTime
        Get
            If Count = 0 Then Return Date.MaxValue
            Return Item(0).VonBis.Von
        End Get
    End Property
    Public ReadOnly Property DateBisIncl As DateTime
        Get
            If Count = 0 Then Return Date.MinValue
            Return Item(Count - 1).VonBis.BisIncl
        End Get
    End Property

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal Jahr As Integer, ByVal TrimMonat As Boolean)
        MyClass.New(New DateTime(Jahr, 1, 1), New DateTime(Jahr, 12, 31), TrimMonat)
    End Sub
    Public Sub New(ByVal Von As DateTime, ByVal BisIncl As DateTime, ByVal TrimMonat As Boolean)
        MyBase.New()
        Me.TrimMonat = TrimMonat
        Init(Von, BisIncl)
    End Sub
    ''' <summary>
    ''' Seeds the list with the week of Von, then grows it forward to BisIncl. With TrimMonat, a
    ''' calendar week that crosses a month change shows up as two entries.
    ''' </summary>
    Public Sub Init(ByVal Von As DateTime, ByVal BisIncl As DateTime)
        Clear()
        Add(New KalenderWoche(Von, TrimMonat))
        ExpandTo(BisIncl)
    End Sub
    ''' <summary>
    ''' A limit that lies before DateVon grows the list backward; a limit whose date part is after
    ''' DateBisIncl grows it forward. A limit inside the list changes nothing.
    ''' </summary>
    Public Sub ExpandTo(ByVal DateNewLimit As DateTime)
        If DateNewLimit < DateVon Then
            ExpandToBefore(DateNewLimit)
        ElseIf DateNewLimit.Date > DateBisIncl Then
            ExpandToNext(DateNewLimit)
        End If
    End Sub
    ''' <summary>
    ''' Each new week starts the day after the current last BisIncl. The loop stops once a week
    ''' reaches the limit, so the week containing the limit is added in full and may end after it.
    ''' </summary>
    Public Sub ExpandToNext(ByVal DateNewLimit As DateTime)
        Dim Kw As KalenderWoche
        Dim Datum As DateTime = DateBisIncl.Date
        While Datum < DateNewLimit
            Kw = New KalenderWoche(Datum.AddDays(1), TrimMonat)
            Add(Kw)
            Datum = Kw.VonBis.BisIncl
        End While
    End Sub

    ''' <summary>
    ''' Works backward from the day before DateVon, adding each earlier week through Insert0 until
    ''' the first week's Von is no longer after the limit.
    ''' </summary>
    Public Sub ExpandToBefore(ByVal DateNewLimit As DateTime)
        Dim Kw As KalenderWoche
        Dim Datum As DateTime = DateVon.Date
        While Datum > DateNewLimit
            Kw = New KalenderWoche(Datum.AddDays(-1), TrimMonat)
            Me.Insert0(Kw)
            Datum = Kw.VonBis.Von
        End While
    End Sub
    ''' <summary>
    ''' Each pass adds exactly one entry on the chosen side. With TrimMonat an entry may be a
    ''' clipped part week, so AnzahlWochen counts entries, not full calendar weeks.
    ''' </summary>
    Public Sub Expand(ByVal AnzahlWochen As Integer, ByVal Davor As Boolean)
        If Davor = True Then
            For i As Integer = 1 To AnzahlWochen
                ExpandToBefore(DateVon.AddDays(-1))
            Next
        Else
            For i As Integer = 1 To AnzahlWochen
                ExpandToNext(DateBisIncl.AddDays(1))
            Next
        End If
    End Sub
End Class
<Serializable()>
Public Class MonatInfoLst
    Inherits List(Of MonatInfo)

    Public Sub New()
        MyClass.New(CultureInfo.CurrentCulture)
    End Sub
    ''' <summary>
    ''' Always holds twelve entries, months 1 to 12, named in the given culture.
    ''' </summary>
    Public Sub New(ByVal CultureInfo As CultureInfo)
        MyBase.New()
        For i As Integer = 1 To 12
            Dim MonatInfo As New MonatInfo(i, CultureInfo)
            Add(MonatInfo)
        Next
    End Sub
End Class
<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class MonatInfo
    ''' <summary>
    ''' The setter ignores values outside 1 to 12, keeping the previous value, which is 0 on a new
    ''' object.
    ''' </summary>
    Private _Monat As Integer
    <DorraLor.Attr.Daten.ColumnInfo()>
    <ComponentModel.DataAnnotations.Display(Name:="Monat", ShortName:="", Description:="")>
    <TypeConverter(GetType(DorraLor.TypeConverter.MonatZahlConverter))>
    Public Property Monat() As Integer
        Get
            Return _Monat
        End Get
        Set(ByVal value As Integer)
            If value > 0 And value < 13 Then
                _Monat = value
            End If
        End Set
    End Property
    Private _Text As String
    Public Property Text() As String
        Get
            ' Only filled lazily, from the current culture, when no text was set; the constructors
            ' always set it.
            If _Text Is Nothing Then
                _Text = CultureInfo.CurrentCulture.DateTimeFormat.GetMonthName(Monat)
            End If
            Return _Text
        End Get
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property
    Public Sub New(ByVal Monat As Integer)
        Me.New(Monat, CultureInfo.CurrentCulture)
    End Sub
    Public Sub New(ByVal Monat As Integer, ByVal CultureInfo As CultureInfo)
        Me.Monat = Monat
        ' Uses the raw Monat argument, not the checked property. GetMonthName throws for values
        ' outside 1 to 13. A Nothing culture falls back to the current culture.
        Text = If(CultureInfo, Globalization.CultureInfo.CurrentCulture).DateTimeFormat.GetMonthName(Monat)
    End Sub
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Return MyBase.Equals(obj)
    End Function
    ''' <summary>
    ''' Two MonatInfo objects are equal when their month numbers match, whatever their text.
    ''' </summary>
    Public Overloads Function Equals(ByVal obj As MonatInfo) As Boolean
        If obj Is Nothing Then Return False
        Return obj.Monat = Monat
    End Function
    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
End Namespace
