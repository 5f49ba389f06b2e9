' Adds an IsRunning flag to System.Timers.Timer. Start sets the flag, while Stop and each Elapsed
' event clear it. The methods are Shadows, so calls made through a base Timer reference bypass the
' flag.
Imports System.Diagnostics.CodeAnalysis
Imports System.Timers

Namespace Components

Public Class RsTimer
    Inherits System.Timers.Timer

    Private Sub Timer_Elapsed(sender As Object, e As ElapsedEventArgs) Handles Me.Elapsed
        IsRunning = False
    End Sub
    Public Sub New()
    End Sub

    Private _IsRunning As Boolean


    Public Property IsRunning As Boolean
        Get
            Return _IsRunning
        End Get
        Private Set(value As Boolean)
            _IsRunning = value
        End Set
    End Property

    Public Shadows Sub Start()
        IsRunning = True
        MyBase.Start()
    End Sub
    Public Shadows Sub [Stop]()
        IsRunning = False
        MyBase.Stop()

    End Sub
End Class


End Namespace
