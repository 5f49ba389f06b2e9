' Mirrors database activity onto two indicator objects, one for loads and one for saves. The
' constructor subscribes to GlobalEvents.DataBaseAccess, and each event picks the load or save
' item from the event's mode. A Before event switches that item on and an After event counts it
' down. Each DataBaseAccessItem shows "on" while its activity counter is active or while a
' minimum-display timer is still running. A second timer, at twice that interval, forces the
' counter down when no After event arrives.
Imports System.Linq
Imports System.Collections
Imports System.Collections.Generic
Imports System.Timers
Imports DorraLor.En
Imports DorraLor.Extensions
Namespace Helpers
Public Class DataBaseAccessHelper
    Public LblLoad As DataBaseAccessItem
    Public LblSave As DataBaseAccessItem
    Private Keys As IEnumerable(Of String)
    ''' <summary>
    ''' When Keys is Nothing it becomes an empty array, which turns key filtering off so every event
    ''' is handled. LblLoad and LblSave may be Nothing; the handler then ignores events of that
    ''' mode.
    ''' </summary>
    Public Sub New(LblLoad As DataBaseAccessItem, LblSave As DataBaseAccessItem, Optional Keys As IEnumerable(Of String) = Nothing)
        If Keys Is Nothing Then Keys = New String() {}
        Me.LblLoad = LblLoad
        Me.LblSave = LblSave
        Me.Keys = Keys
        MustCheckKeys = Keys.Count > 0
        AddHandler GlobalEvents.DataBaseAccess, AddressOf EhDataBaseAccess
    End Sub
    ''' <summary>
    ''' VB runs field initializers before the constructor body, so this False never overwrites the
    ''' value set in New.
    ''' </summary>
    Private MustCheckKeys As Boolean = False
    Private Sub EhDataBaseAccess(Sender As Object, e As GlobalEvents.DataBaseAccessEventArgs)
        If MustCheckKeys = True Then
            ' Key matching ignores case, so with Keys {"Kunde"} an event key "KUNDE" is handled
            ' and "Artikel" is dropped.
            If Keys.Contains(e.Key, StringComparison.OrdinalIgnoreCase) = False Then Exit Sub
        End If
        ' Only a Load mode selects LblLoad; every other mode selects LblSave.
        Dim AccessItem As DataBaseAccessItem = If(e.ModeDataBaseAction = ModeDataBaseAction.Load, LblLoad, LblSave)
        If AccessItem Is Nothing Then Exit Sub
        Select Case e.Wann
            Case En.Wann.Before
                AccessItem.DoSetOnFromDb()
            Case En.Wann.After
                AccessItem.DoSetOffFromDb()
            Case Else
                Return
        End Select
    End Sub
    ''' <summary>
    ''' Zeroes both counters directly, without the Up/Down path.
    ''' </summary>
    Public Sub Reset()
        If LblLoad IsNot Nothing Then LblLoad.CounterActiv.CurrentValue = 0
        If LblSave IsNot Nothing Then LblSave.CounterActiv.CurrentValue = 0
    End Sub

    ''' <summary>
    ''' Subclasses supply SetOn/SetOff. Both are called only when the combined IsOn flag actually
    ''' flips. Timer callbacks run on timer threads, so SetOn/SetOff may be invoked off the caller's
    ''' thread.
    ''' </summary>
    Public MustInherit Class DataBaseAccessItem
        Private WithEvents Timer As New Timers.Timer
        Private WithEvents TimerTotalOff As New Timers.Timer
        Public MustOverride Sub SetOn()
        Public MustOverride Sub SetOff()
        Public Property MinimalOnTimeInMS() As Double
            Get
                Return Timer.Interval
            End Get
            Set(ByVal Value As Double)
                Timer.Interval = Value
            End Set
        End Property
        Public WithEvents CounterActiv As New CounterActiv
        Private _IsOnTimer As Boolean
        ''' <summary>
        ''' IsOnTimer and IsOnDataBase each recompute IsOn on change. IsOn is their OR, so the
        ''' indicator stays on until both are False.
        ''' </summary>
        Public Property IsOnTimer() As Boolean
            Get
                Return _IsOnTimer
            End Get
            Set(ByVal Value As Boolean)
                If _IsOnTimer = Value Then Exit Property
                _IsOnTimer = Value
                DoSetIsOn()
            End Set
        End Property
        Private _IsOnDataBase As Boolean
        Public Property IsOnDataBase() As Boolean
            Get
                Return _IsOnDataBase
            End Get
            Set(ByVal Value As Boolean)
                If _IsOnDataBase = Value Then Exit Property
                _IsOnDataBase = Value
                DoSetIsOn()
            End Set
        End Property
        Private _IsOn As Boolean
        Public Property IsOn() As Boolean
            Get
                Return _IsOn
            End Get
            Set(ByVal Value As Boolean)
                If _IsOn = Value Then Exit Property
                _IsOn = Value
                DoIsOnChanged()
            End Set
        End Property
        Private Sub DoSetIsOn()
            IsOn = IsOnTimer Or IsOnDataBase
        End Sub
        ''' <summary>
        ''' Example: 500 ms keeps the item on for at least 500 ms after each Before event. The
        ''' forced counter release then fires after 1000 ms unless a new Before event restarts it.
        ''' Both timers fire once only (AutoReset False).
        ''' </summary>
        Public Sub New(ByVal MinimalOnTimeInMS As Integer)
            Me.MinimalOnTimeInMS = MinimalOnTimeInMS
            Timer.AutoReset = False
            TimerTotalOff.Interval = MinimalOnTimeInMS * 2
            TimerTotalOff.AutoReset = False
        End Sub
        Private Sub Timer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer.Elapsed
            IsOnTimer = False
        End Sub

        ''' <summary>
        ''' Sets the counter to 1 and then counts down once, releasing activity whose After event
        ''' never came.
        ''' </summary>
        Private Sub TimerTotalOff_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TimerTotalOff.Elapsed
            TimerTotalOff.Stop()
            TimerTotalOff.Enabled = False
            CounterActiv.CurrentValue = 1
            DoSetOffFromDb()
        End Sub

        Private Sub CounterActiv_ChangedActiv(ByVal sender As Object, ByVal e As System.EventArgs) Handles CounterActiv.ChangedActiv
            IsOnDataBase = CounterActiv.IsActiv
        End Sub
        ''' <summary>
        ''' Stop-then-Start restarts the minimum-on period from now, so bursts of Before events
        ''' extend it. The release timer is restarted the same way.
        ''' </summary>
        Friend Sub DoSetOnFromDb()
            CounterActiv.Up()
            Timer.Stop()
            IsOnTimer = True
            Timer.Start()
            TimerTotalOff.Stop()
            TimerTotalOff.Enabled = True
            TimerTotalOff.Start()
        End Sub
        Friend Sub DoSetOffFromDb()
            CounterActiv.Down()
        End Sub
        Private Sub DoIsOnChanged()
            If IsOn = True Then
                SetOn()
            Else
                SetOff()
            End If
        End Sub
    End Class
End Class
End Namespace
