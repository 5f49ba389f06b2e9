' Keeps begin and end times as OLE Automation date doubles and converts them back to Date on read.
Imports System.Runtime.CompilerServices

Public Module ExtensionsICalcTimeInfo

    <Extension> Public Sub Init(Value As ICalcTimeInfo, BeginDateUtc As Date, EndDateUtc As Date)
        Value.BeginOleUtc = BeginDateUtc.ToOADate
        Value.EndOleUtc = EndDateUtc.ToOADate
    End Sub
    <Extension> Public Function BeginDateUtc(Value As ICalcTimeInfo) As Date
        Return Date.FromOADate(Value.BeginOleUtc)
    End Function
    <Extension> Public Function EndDateUtc(Value As ICalcTimeInfo) As Date
        Return Date.FromOADate(Value.EndOleUtc)
    End Function

    <Extension> Public Function TimeCalculatedInMs(Value As ICalcTimeInfo) As Double
        ' Converts both back to Date and subtracts; an end 1.5 seconds after the begin gives about
        ' 1500, and an end before the begin gives a negative value.
        Return Value.EndDateUtc.Subtract(Value.BeginDateUtc).TotalMilliseconds
    End Function

End Module
