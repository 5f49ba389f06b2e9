' Collects single-character keystrokes from the owning form into ScanText and raises Scanned in
' one of two cases: Enter arrives while the collection timer is enabled, or that timer elapses
' holding more than MinCountOfChars characters. Only the two-argument constructor attaches a form,
' and it sets KeyPreview so the form sees keys before its focused control. Each raise enables
' TimerPause, and keys are ignored while it is running. StatusActiv gates all input.
Imports System.Windows.Forms
Imports DorraLor.Components
Imports DorraLor.Helpers

Namespace WinForms.Helpers
Public Class BarCodeScannerListener
    Inherits PropertyChangedBase

    'hört über KeyDown events Barcode lesegeräte ab und feuert dann Scanned an
    'whenever the keybord notifys an KeyDown event 
    'records the chars pressed and concats them
    'as soon as an Enter key is pressed
    'the Scanned event fires
    'or when the timer fires by an specific amout


    Public Class ScannedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Text As String
        Public Sub New(Text As String)
            Me.Text = Text
        End Sub
    End Class

    Public Event Scanned As EventHandler(Of ScannedEventArgs)
    Public Sub OnScanned(e As ScannedEventArgs)
        RaiseEvent Scanned(Me, e)
    End Sub

    Property StatusActiv As Boolean = False

    Private WithEvents Owner As Form
    Public Event ChangedStatus As EventHandler
    Public Property MinCountOfChars As Integer = 3

    ''' <summary>
    ''' Stopping the timer here means the next keystroke finds it disabled and starts a new buffer
    ''' instead of appending.
    ''' </summary>
    Public Property TimerInterval As Double
        Get
            Return Timer.Interval
        End Get
        Set(value As Double)
            Timer.Enabled = False
            Timer.Stop()

            Timer.Interval = value

        End Set
    End Property
    Public Property TimerPauseInterval As Double
        Get
            Return TimerPause.Interval
        End Get
        Set(value As Double)
            TimerPause.Enabled = False
            TimerPause.Interval = value

        End Set
    End Property

    Public Sub New()
        MyBase.New

        Timer.Interval = 100
        Timer.Enabled = False
        TimerPause.Interval = 500
        TimerPause.Enabled = False

    End Sub


    Public Sub New(Owner As Form, StatusActiv As Boolean)
        Me.New()

        Me.StatusActiv = StatusActiv
        Me.Owner = Owner
        Owner.KeyPreview = True

    End Sub

    Public Sub OnChangedStatus()
        RaiseEvent ChangedStatus(Me, System.EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' TimerPause is enabled before the handlers run, so keys arriving meanwhile are ignored, and
    ''' the buffer is cleared only after they return.
    ''' </summary>
    Public Sub OnScanned(Text As String)
        TimerPause.Enabled = True
        OnScanned(New ScannedEventArgs(Text))
        ScanText = ""
    End Sub

    Private WithEvents Timer As New RsTimer
    Private WithEvents TimerPause As New RsTimer

    Private ScanText As String = ""
    Private kc As New KeysConverter

    Private Sub Owner_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Owner.KeyDown
        If Not StatusActiv Then Exit Sub

        If TimerPause.IsRunning Then Exit Sub
        If My.Computer.Keyboard.CtrlKeyDown Then Exit Sub
        If My.Computer.Keyboard.AltKeyDown Then Exit Sub

        'eingabe
        If e.KeyCode = Keys.Enter AndAlso Timer.Enabled Then
            Timer.Enabled = False
            OnScanned(ScanText)

        Else

            ' e.KeyData includes modifiers, so only keys whose converted text is exactly one
            ' character, such as "5", are kept.
            Dim Text = kc.ConvertToString(e.KeyData)
            If Text.Length <> 1 Then Exit Sub
            If Not Timer.Enabled Then
                ScanText = ""
            End If
            Timer.Enabled = True
            ' Restarting on every key makes the interval measure the gap since the last keystroke,
            ' not since the first.
            Timer.Stop()
            Timer.Start()
            ScanText &= Text

        End If


    End Sub

    Private Sub Timer_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles Timer.Elapsed
        Timer.Enabled = False

        ' The comparison is strict: with MinCountOfChars 3, a four-character buffer is raised and
        ' a three-character one is discarded.
        If ScanText.Length > MinCountOfChars Then OnScanned(ScanText)
        ScanText = ""

    End Sub

End Class
End Namespace
