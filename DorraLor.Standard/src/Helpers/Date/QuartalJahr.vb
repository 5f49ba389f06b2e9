' Holds a quarter (1 to 4) and a year as one value whose setters ignore out-of-range input,
' leaving the earlier value. FirstDay is the first day of the quarter's first month, and LastDay
' and AnzahlTage are derived from it on each read. GetQuartalNext and GetQuartalBefore clone the
' instance and move the copy by one step through AddQuartale. The typed Equals compares quarter
' and year; Equals(Object) stays reference based.
Imports System.ComponentModel
Imports DorraLor.Extensions

Namespace Helpers.Date
<Serializable()>
<System.ComponentModel.TypeConverter(GetType(ExpandableObjectConverter))>
Public Class QuartalJahr

#Region "Properties"

    Private _Quartal As Integer
    <Attr.Daten.ColumnInfo>
    <ComponentModel.DataAnnotations.Display(Name:="Quartal", ShortName:="", Description:="")>
    <System.ComponentModel.TypeConverter(GetType(DorraLor.TypeConverter.QuartalZahlConverter))>
    Public Property Quartal As Integer
        Get
            Return _Quartal
        End Get
        Set(value As Integer)
            ' Only 1 to 4 is accepted; other values are ignored, so AddQuartale writes the field
            ' directly.
            If value > 0 And value < 5 Then _Quartal = value
        End Set
    End Property

    Private _Jahr As Integer
    <Attr.Daten.ColumnInfo>
    <ComponentModel.DataAnnotations.Display(Name:="Jahr", ShortName:="", Description:="das Jahr des Quartals")>
    <DorraLor.Attr.Daten.Format(DisplayFormat:="f0")>
    Public Property Jahr As Integer
        Get
            Return _Jahr
        End Get
        Set(value As Integer)
            If value >= DateTime.MinValue.Year And value <= DateTime.MaxValue.Year Then _Jahr = value
        End Set
    End Property

    <Attr.Daten.ColumnInfo>
    <ComponentModel.DataAnnotations.Display(Name:="Anzahl Tage", ShortName:="Tage", Description:="Tage in der Woche (kann < 7 sein bis Quartalsende (-beginn)")>
    Public ReadOnly Property AnzahlTage As Integer
        Get
            ' Inclusive count: the + 1 counts both the first and the last day of the quarter.
            Return CInt(FktDate.DateDiff(FktDate.DateInterval.Day, FirstDay, LastDay, FktDate.FirstDayOfWeek.Monday, FktDate.FirstWeekOfYear.Jan1) + 1)
        End Get
    End Property

    <Attr.Daten.ColumnInfo>
    <ComponentModel.DataAnnotations.Display(Name:="Erster Tag", ShortName:="Beginn", Description:="")>
    Public ReadOnly Property FirstDay As Date
        Get
            ' Maps a quarter to its first month: quarter 3 gives (3 - 1) * 3 + 1 = 7.
            Return New Date(Jahr, (Quartal - 1) * 3 + 1, 1)
        End Get
    End Property

    <Attr.Daten.ColumnInfo>
    <ComponentModel.DataAnnotations.Display(Name:="Letzter Tag", ShortName:="Ende", Description:="")>
    Public ReadOnly Property LastDay As Date
        Get
            Return FktDate.Letzter_Tag_Im_Quartal(FirstDay)
        End Get
    End Property

#End Region


#Region "Ctor"
    Public Sub New()
        Me.New(DateTime.Now.Date)
    End Sub

    Public Sub New(Quartal As Integer, Jahr As Integer)
        AssignFrom(Quartal, Jahr)
    End Sub

    Public Sub New(Datum As Date)
        AssignFrom(Datum)
    End Sub

    Public Sub AssignFrom(Datum As Date)
        ' The quarter comes from the GetQuartal extension on the date.
        Me.Quartal = Datum.GetQuartal
        Me.Jahr = Datum.Year
    End Sub

    Public Sub AssignFrom(Quartal As Integer, Jahr As Integer)
        Me.Quartal = Quartal
        Me.Jahr = Jahr
    End Sub

#End Region

    Public Function GetQuartalNext() As QuartalJahr
        Dim res = DirectCast(Me.MemberwiseClone, QuartalJahr)
        res.AddQuartale(1)
        Return res
    End Function

    Public Function GetQuartalBefore() As QuartalJahr
        Dim res = DirectCast(Me.MemberwiseClone, QuartalJahr)
        res.AddQuartale(-1)
        Return res
    End Function

    Public Sub AddQuartale(ByVal Count As Integer)
        ' Same loop bounds as in MonatJahr: |Count| single steps up or down, and none for 0.
        Dim von = 1, bis = Count, incr = 1
        If Count < 0 Then
            von = Count * (-1)
            bis = 1
            incr = incr * (-1)
        End If
        For i = von To bis Step incr
            ' Bypasses the 1-to-4 check so that 0 or 5 can be seen and wrapped below. Example:
            ' quarter 4 of year 10 plus 1 gives 5, which becomes 1/11.
            Me._Quartal += incr

            Select Case Me.Quartal
                Case Is < 1
                    Me.Quartal = 4
                    Me.Jahr -= 1
                Case Is > 4
                    Me.Quartal = 1
                    Me.Jahr += 1
            End Select
        Next
    End Sub

    Public Function GetAnzahlArbeitsTage() As Integer
        Return GetVonBis.GetAnzahlArbeitsTage
    End Function

    Public Function GetVonBis() As DateVonBis
        ' Uses the same first-month formula as FirstDay and asks FktDate for the Quartal interval.
        Return FktDate.Erster_Letzter_Tag_Datum(New Date(Jahr, (Quartal - 1) * 3 + 1, 1), FktDate.DateIntervall.Quartal)
    End Function

    Public Overrides Function ToString() As String
        Return $"{Quartal}/{Jahr}"
    End Function

    Public Overrides Function Equals(obj As Object) As Boolean
        ' Reference equality here; value comparison happens only in the QuartalJahr overload.
        Return MyBase.Equals(obj)
    End Function

    Public Overloads Function Equals(obj As QuartalJahr) As Boolean
        If obj Is Nothing Then Return False
        Return obj.Quartal = Quartal AndAlso obj.Jahr = Jahr
    End Function

End Class
End Namespace
