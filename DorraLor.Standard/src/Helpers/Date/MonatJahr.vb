' Holds a month and a year as one value whose setters silently ignore out-of-range input, so a
' rejected value leaves the earlier one in place; for a fresh instance that earlier value is 0.
' FirstDay, LastDay and AnzahlTage are recomputed on every read from those two fields. The
' navigation functions copy the instance with MemberwiseClone and step the copy through AddMonate,
' so the original never changes. The typed Equals overload compares month and year, while the
' Object override keeps reference equality.
Imports System.ComponentModel

Namespace Helpers.Date
<Serializable()>
<System.ComponentModel.TypeConverter(GetType(ExpandableObjectConverter))>
Public Class MonatJahr

#Region "Properties"

    Private _Monat As Integer
    <Attr.Daten.ColumnInfo>
    <ComponentModel.DataAnnotations.Display(Name:="Monat", ShortName:="", Description:="")>
    <System.ComponentModel.TypeConverter(GetType(DorraLor.TypeConverter.MonatZahlConverter))>
    Public Property Monat As Integer
        Get
            Return _Monat
        End Get
        Set(value As Integer)
            ' Only 1 to 12 is accepted; 0 or 13 is dropped without an error, which is why
            ' AddMonate writes the field directly.
            If value > 0 And value < 13 Then _Monat = value
        End Set
    End Property

    Private _Jahr As Integer
    <Attr.Daten.ColumnInfo>
    <ComponentModel.DataAnnotations.Display(Name:="Jahr", ShortName:="", Description:="das Jahr des Monats")>
    <DorraLor.Attr.Daten.Format(DisplayFormat:="f0")>
    Public Property Jahr As Integer
        Get
            Return _Jahr
        End Get
        Set(value As Integer)
            ' Accepts years 1 to 9999, the range DateTime can hold.
            If value >= DateTime.MinValue.Year And value <= DateTime.MaxValue.Year Then _Jahr = value
        End Set
    End Property

    <Attr.Daten.ColumnInfo>
    <ComponentModel.DataAnnotations.Display(Name:="Anzahl Tage", ShortName:="Tage", Description:="Tage in der Woche (kann < 7 sein bis Monatsende (-beginn)")>
    Public ReadOnly Property AnzahlTage As Integer
        Get
            ' The + 1 makes the count inclusive, so both FirstDay and LastDay are counted.
            Return CInt(FktDate.DateDiff(FktDate.DateInterval.Day, FirstDay, LastDay, FktDate.FirstDayOfWeek.Monday, FktDate.FirstWeekOfYear.Jan1) + 1)
        End Get
    End Property

    <Attr.Daten.ColumnInfo>
    <ComponentModel.DataAnnotations.Display(Name:="Erster Tag", ShortName:="Beginn", Description:="")>
    Public ReadOnly Property FirstDay As Date
        Get
            Return New Date(Jahr, Monat, 1)
        End Get
    End Property

    <Attr.Daten.ColumnInfo>
    <ComponentModel.DataAnnotations.Display(Name:="Letzter Tag", ShortName:="Ende", Description:="")>
    Public ReadOnly Property LastDay As Date
        Get
            Return FktDate.Letzter_Tag_Im_Monat(FirstDay)
        End Get
    End Property


#End Region

#Region "Ctor"
    Public Sub New()
        ' Takes month and year from today's date.
        Me.New(DateTime.Now.Date)
    End Sub

    Public Sub New(Monat As Integer, Jahr As Integer)
        AssignFrom(Monat, Jahr)
    End Sub

    Public Sub New(Datum As Date)
        AssignFrom(Datum)
    End Sub

    Public Sub AssignFrom(Datum As Date)
        Me.Monat = Datum.Month
        Me.Jahr = Datum.Year
    End Sub

    Public Sub AssignFrom(Monat As Integer, Jahr As Integer)
        Me.Monat = Monat
        Me.Jahr = Jahr
    End Sub

#End Region

    Public Function GetMonatNext() As MonatJahr
        Return GetMonateNext(1)
    End Function

    Public Function GetMonateNext(ByVal Count As Integer) As MonatJahr
        ' The clone is shallow, which is enough here because the state is only two integers.
        Dim res = DirectCast(Me.MemberwiseClone, MonatJahr)
        res.AddMonate(Count)
        Return res
    End Function

    Public Function GetMonatBefore() As MonatJahr
        Return GetMonateBefore(1)
    End Function

    Public Function GetMonateBefore(ByVal Count As Integer) As MonatJahr
        Dim res = DirectCast(Me.MemberwiseClone, MonatJahr)
        res.AddMonate(Count * (-1))
        Return res
    End Function

    Public Sub AddMonate(ByVal Count As Integer)
        ' For a positive Count the loop runs from 1 to Count; for a negative one it runs from
        ' |Count| down to 1 with step -1; for 0 it runs from 1 to 0 and does nothing.
        Dim von = 1, bis = Count, incr = 1
        If Count < 0 Then
            von = Count * (-1)
            bis = 1
            incr = incr * (-1)
        End If
        For i = von To bis Step incr
            ' The backing field is changed instead of the property because the setter would refuse
            ' 0 or 13 and the wrap below would never trigger. Example: month 12 of year 10 with
            ' Count 2 gives 13, which wraps to 1/11, and then 2/11.
            _Monat += incr

            Select Case Me.Monat
                Case Is < 1
                    Me.Monat = 12
                    Me.Jahr -= 1
                Case Is > 12
                    Me.Monat = 1
                    Me.Jahr += 1
            End Select
        Next
    End Sub

    Public Function GetAnzahlArbeitsTage() As Integer
        Return GetVonBis.GetAnzahlArbeitsTage
    End Function

    Public Function GetVonBis() As DateVonBis
        ' Builds the first day of the month and passes it to FktDate with the Monat interval.
        Return FktDate.Erster_Letzter_Tag_Datum(New Date(Jahr, Monat, 1), FktDate.DateIntervall.Monat)
    End Function

    Public Overrides Function ToString() As String
        ' The month is not padded, so month 3 of year 7 prints as "3/7".
        Return $"{Monat}/{Jahr}"
    End Function

    Public Overrides Function Equals(obj As Object) As Boolean
        ' Calls the base implementation, which compares references; only the MonatJahr overload
        ' below compares values.
        Return MyBase.Equals(obj)
    End Function

    Public Overloads Function Equals(obj As MonatJahr) As Boolean
        If obj Is Nothing Then Return False
        ' This overload applies only when the argument's static type is MonatJahr.
        Return obj.Monat = Monat AndAlso obj.Jahr = Jahr
    End Function

End Class
End Namespace
