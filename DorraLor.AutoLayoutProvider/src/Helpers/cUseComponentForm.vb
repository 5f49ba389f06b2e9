' Marks a form's layout dirty when its size or client size changes in the Normal window state
' only, so maximized or minimized sizes never count as changes. The flag is cleared once, when the
' form first becomes visible, and the WithEvents field is bound only when the component is a Form.
Namespace Helpers
Public Class cUseComponentForm
    Inherits cUseComponent

    Public Sub New()
    End Sub

    Private WithEvents Form As Form
    Public Overrides Sub ComponentAdded()
        If GetType(Form).IsAssignableFrom(Component.GetType) Then
            Form = CType(Component, Form)
            AddHandler Form.VisibleChanged, AddressOf EhVisibleChanged
        End If
    End Sub


    Private Sub Form_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Form.ClientSizeChanged
        If Not Form.WindowState = FormWindowState.Normal Then Exit Sub
        IsLayoutChanged = True
    End Sub

    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Form.SizeChanged
        If Not Form.WindowState = FormWindowState.Normal Then Exit Sub
        IsLayoutChanged = True
    End Sub

    Private Sub EhVisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Form.Visible Then
            RemoveHandler Form.VisibleChanged, AddressOf EhVisibleChanged
            IsLayoutChanged = False
        End If
    End Sub

End Class
End Namespace
