' Watches a SplitContainer and marks its layout dirty when the splitter moves or its size changes.
' The dirty flag is cleared once, on first becoming visible, so sizing during setup is not saved
' as a user change. The WithEvents field is bound only when the component is a SplitContainer. A
' right-click anywhere on the container opens the shared layout menu with save, delete and info
' actions and no extra items.
Imports System.ComponentModel
Namespace Helpers
Public Class cUseComponentSplitContainer
    Inherits cUseComponent

    Public Sub New()
    End Sub

    Private WithEvents SplitContainer As SplitContainer
    Public Overrides Sub ComponentAdded()
        If GetType(SplitContainer).IsAssignableFrom(Component.GetType) Then
            SplitContainer = CType(Component, SplitContainer)
            AddHandler SplitContainer.VisibleChanged, AddressOf EhVisibleChanged
        End If
    End Sub

    Private Sub SplitContainer_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer.SplitterMoved
        IsLayoutChanged = True
    End Sub

    ''' <summary>
    ''' Unlike the form wrapper, size changes count here whatever the window state.
    ''' </summary>
    Private Sub SplitContainer_ClientSizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitContainer.ClientSizeChanged
        IsLayoutChanged = True
    End Sub

    Private Sub SplitContainer_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitContainer.SizeChanged
        IsLayoutChanged = True
    End Sub

    Private Sub EhVisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
        If SplitContainer.Visible Then
            RemoveHandler SplitContainer.VisibleChanged, AddressOf EhVisibleChanged
            IsLayoutChanged = False
        End If
    End Sub

    Private Sub SplitContainer_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SplitContainer.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim Position As Point = SplitContainer.PointToScreen(e.Location)
            CreateAndShowLayoutContextMenu(Me, Position, AddressOf DoClickSave, Nothing, AddressOf DoClickDelete, AddressOf DoClickInfo, SplitContainer, Nothing)
        End If
    End Sub

End Class
End Namespace
