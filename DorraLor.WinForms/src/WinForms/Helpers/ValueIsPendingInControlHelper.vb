' Holds a value for a control and raises MustHandleChanged only while the control is visible and
' the value differs from the one last handled. A value set while the control is hidden stays
' pending until VisibleChanged reports it visible. ValueOnLastChanged starts as a fresh Guid, so
' any first value, Nothing included, counts as new.
Imports System.Windows.Forms

Namespace WinForms.Helpers
Public Class ValueIsPendingInControlHelper
    Private WithEvents Control As Control
    Private DummiGuid As Guid = Guid.NewGuid()

    Private IsFirstSetValue As Boolean = True
    Private _IsPendingValue As Boolean = False
    Public Property IsPendingValue As Boolean
        Get
            Return _IsPendingValue
        End Get
        Private Set(value As Boolean)
            _IsPendingValue = value
        End Set
    End Property

    Public Event MustHandleChanged As EventHandler
    Private _ValueOnLastChanged As Object = DummiGuid
    Public Property ValueOnLastChanged As Object
        Get
            Return _ValueOnLastChanged
        End Get
        Private Set(value As Object)
            _ValueOnLastChanged = value
        End Set
    End Property
    Private _Value As Object = Nothing
    Public Property Value As Object
        Get
            Return _Value
        End Get
        Set(value As Object)

            'verhindert doppeltes durchlaufen des SetValue bpsp.: bei Shop.ValueIsPendingNettogewichtKgTextbox(sender As Object, e As System.EventArgs) Handles txtEinkaufspreisKg.LostFocus das Focus handling
            If Object.Equals(_Value, value) And Not IsFirstSetValue Then Exit Property
            ' The first assignment always passes the equality check, so even Nothing as a first
            ' value becomes pending.
            IsFirstSetValue = False

            _Value = value
            IsPendingValue = True
            CheckChanged()
        End Set
    End Property


    Public Sub New(Control As Control)
        MyBase.New
        Me.Control = Control
    End Sub
    Public Sub New(Control As Control, Value As Object)
        MyBase.New
        Me.Control = Control
        ' Held as pending only; nobody can have subscribed yet, so nothing is raised here.
        IsFirstSetValue = False
        ' This value is raised by the first CheckChanged that finds the control visible, for
        ' example on its next VisibleChanged.
        _Value = Value
        IsPendingValue = True
    End Sub

    Private Sub Control_VisibleChanged(sender As Object, e As System.EventArgs) Handles Control.VisibleChanged
        If Not Control.Visible Then Exit Sub
        CheckChanged()
    End Sub

    Private Sub CheckChanged()

        Select Case True
            Case Not IsPendingValue
                Exit Sub
            Case Not Control.Visible
                Exit Sub
            ' Example: changing 5 to 6 and back to 5 while hidden raises nothing on showing,
            ' because 5 equals the last handled value; the pending flag stays set.
            Case Object.Equals(Value, ValueOnLastChanged)
                Exit Sub
        End Select

        OnMustHandleChanged()

    End Sub

    Public Sub OnMustHandleChanged()

        ' Pending is cleared and the handled value recorded before raising, so handlers already
        ' see the new state.
        IsPendingValue = False

        ValueOnLastChanged = Value
        RaiseEvent MustHandleChanged(Me, System.EventArgs.Empty)


    End Sub


End Class
End Namespace
