' Runs a supplied handler once, the first time the control becomes visible, and then detaches from
' VisibleChanged.
Imports System.Windows.Forms

Namespace WinForms.Helpers
Public Class ControlFirstShownHelper
    Private Control As Control
    Private SubDoFirstShown As EventHandler
    
    Private mWurdeGezeigt As Boolean
    Public Property WurdeGezeigt As Boolean
        Get
            Return mWurdeGezeigt
        End Get
        Private Set(value As Boolean)
            mWurdeGezeigt = value
        End Set
    End Property

    
    Public Sub New(Control As Control, SubDoFirstShown As EventHandler)
        Me.Control = Control
        Me.SubDoFirstShown = SubDoFirstShown
        ' If the control is already visible here, the handler waits until it is hidden and shown
        ' again.
        AddHandler Control.VisibleChanged, AddressOf Control_VisibleChanged
    End Sub

    Private Sub Control_VisibleChanged(sender As Object, e As EventArgs)
        If WurdeGezeigt Then Exit Sub
        If Control.Visible Then
            ' Detaching and setting the flag before invoking keeps a visibility change inside the
            ' handler from running it twice.
            RemoveHandler Control.VisibleChanged, AddressOf Control_VisibleChanged
            WurdeGezeigt = True
            SubDoFirstShown.Invoke(Control, EventArgs.Empty)
        End If
    End Sub

End Class
End Namespace
