' Counts nested activations. Up and Down, with Plus and Minus as aliases, change CurrentValue.
' IsActiv is true while the count is above zero, and ChangedActiv fires when the count reaches or
' leaves zero.
Namespace Helpers
Public Class CounterActiv
    Inherits PropertyChangedBase

    Public ReadOnly Property Name As String

    Public Event ChangedActiv As EventHandler

    Private _CurrentValue As Integer = 0
    Public Sub New()

    End Sub

    Public Sub New(ByVal Name As String)
        _Name = Name
    End Sub

    Public ReadOnly Property IsActiv As Boolean
        Get
            Return CurrentValue > 0
        End Get
    End Property
    Public Property CurrentValue As Integer
        Set(value As Integer)
            Dim OldCurrentValue As Integer = _CurrentValue
            Me.SetValue(Of Integer)(_CurrentValue, value, NameOf(CurrentValue))
            ' OldCurrentValue is read before SetValue so this check sees the previous count. Going
            ' 0→1 or 1→0 raises ChangedActiv, while 1→2 does not; setting 0 when the count is
            ' already 0 also raises it.
            If value = 0 OrElse OldCurrentValue = 0 Then
                RaiseEvent ChangedActiv(Me, System.EventArgs.Empty)
            End If
        End Set
        Get
            Return _CurrentValue
        End Get
    End Property

    Public Sub Up()
        CurrentValue += 1
    End Sub

    Public Sub Down()
        CurrentValue -= 1
    End Sub

    Public Sub Plus()
        Up()
    End Sub

    Public Sub Minus()
        Down()
    End Sub

    Public Overrides Function ToString() As String
        Return $"{Name}: {CurrentValue}"
    End Function
End Class

End Namespace
