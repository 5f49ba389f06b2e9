' Property grid that can be switched to read-only at runtime. While ReadOnly is True, it swallows
' dialog keys. Through an application-wide message filter kept for the life of its window handle,
' it also drops message 516 aimed at the grid or any of its child controls.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace WinForms.Controls
<Description("Trs: ein Panel mit Transparent BackColor (_Transparenz)")>
Public Class ReadOnlyPropertyGrid
    Inherits PropertyGrid
    Implements IMessageFilter

    Private isReadOnly As Boolean

    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
        ' The filter is added on each handle creation and removed in OnHandleDestroyed, so
        ' recreating the handle keeps exactly one registration.
        Application.AddMessageFilter(Me)
    End Sub

    Protected Overrides Sub OnHandleDestroyed(ByVal e As EventArgs)
        Application.RemoveMessageFilter(Me)
        MyBase.OnHandleDestroyed(e)
    End Sub

    Public Property [ReadOnly] As Boolean
        Get
            Return isReadOnly
        End Get
        Set(ByVal value As Boolean)
            isReadOnly = value
        End Set
    End Property

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If isReadOnly Then
            ' Returning True marks the key as handled, so the base grid never acts on it.
            Return True
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If m.Msg = 516 Then
            ' FromChildHandle maps the window to its owning control, so messages for the grid's
            ' inner child windows are caught too.
            Dim target As Control = Control.FromChildHandle(m.HWnd)
            If isReadOnly AndAlso (target Is Me OrElse Me.Contains(target)) Then
                ' Returning True removes the message before it is dispatched to any control.
                Return True
            End If
        End If
        Return False
    End Function
End Class
End Namespace
