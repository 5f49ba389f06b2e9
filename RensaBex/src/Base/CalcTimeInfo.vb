' Holds the begin and end of a calculation as OLE Automation date numbers and offers them as dates
' and as a duration. The two stored doubles are the only state. The date and duration properties
' are worked out from them on every read. The setters go through SetValue, so each change raises
' the property-change events.
Imports IOptiObjects

Namespace Base
    <Serializable()>
    Public Class CalcTimeInfo
        Inherits RensaBex.Base.ObjectBase
        Implements ICalcTimeInfo
        Public Property BeginOleUtc As Double Implements ICalcTimeInfo.BeginOleUtc
            Get
                Return _BeginOleUtc
            End Get
            Set(ByVal Value As Double)
                SetValue(_BeginOleUtc, Value)
            End Set
        End Property
        Private _BeginOleUtc As Double

        Public Property EndOleUtc As Double Implements ICalcTimeInfo.EndOleUtc
            Get
                Return _EndOleUtc
            End Get
            Set(ByVal Value As Double)
                SetValue(_EndOleUtc, Value)
            End Set
        End Property
        Private _EndOleUtc As Double

        Public ReadOnly Property BeginUtc As Date Implements ICalcTimeInfo.BeginUtc
            Get
                ' FromOADate counts days from 30 December 1899, with the fraction giving the time
                ' of day, so 0.5 means noon on that base day and an unset 0 reads as midnight on
                ' it.
                Return Date.FromOADate(BeginOleUtc)
            End Get
        End Property
        Public ReadOnly Property EndUtc As Date Implements ICalcTimeInfo.EndUtc
            Get
                Return Date.FromOADate(EndOleUtc)
            End Get
        End Property
        Public ReadOnly Property Duration As TimeSpan Implements ICalcTimeInfo.Duration
            Get
                ' The result is negative when the end is earlier than the begin, and zero when
                ' neither value has been set.
                Return EndUtc.Subtract(BeginUtc)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return $"{Me.TimeCalculatedInMs.ToString} ms"
        End Function

    End Class
End Namespace
