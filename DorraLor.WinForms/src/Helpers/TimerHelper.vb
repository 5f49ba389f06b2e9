' Runs an action once after a delay, on the owner control's thread when an owner is given. The
' constructor starts a System.Timers.Timer, whose first Elapsed event sets WasTriggert, stops the
' timer and calls DoStartAction, which re-enters itself through Invoke when off the owner's
' thread.
Namespace Helpers
Public Class TimerHelper
    Private Action As System.Action
    Private Owner As Control

    Private _WasTriggert As Boolean = False
    Public ReadOnly Property WasTriggert As Boolean
        Get
            Return _WasTriggert
        End Get
    End Property

    Sub New(Action As System.Action, Owner As Control, IntervallMs As Double)
        Dim Timer1 As New System.Timers.Timer(IntervallMs)

        Me.Owner = Owner
        Me.Action = Action

        AddHandler Timer1.Elapsed, AddressOf EhElapsed
        Timer1.Enabled = True
        Timer1.Start()

    End Sub
    Private Sub EhElapsed(sender As Object, e As System.Timers.ElapsedEventArgs)
        If _WasTriggert Then Exit Sub
        _WasTriggert = True

        Dim Timer1 As System.Timers.Timer = DirectCast(sender, System.Timers.Timer)

        Timer1.Enabled = False
        Timer1.Stop()
        DoStartAction()
    End Sub

    Private Sub DoStartAction()
        ' Without an owner the condition is Nothing, which If treats as False, so the action runs
        ' on the timer's thread.
        If Owner?.InvokeRequired Then
            Owner.Invoke(Sub()
                             DoStartAction()
                         End Sub)
            Exit Sub
        End If

        Action.Invoke()
    End Sub

End Class
End Namespace
