' Tracks controls whose window handles exist, driven by GlobalEvents messages. Once Init has
' subscribed, each handle-created message adds its control to the shared
' GlobalSettings.CreatedControls list. Each control leaves the list when its handle is destroyed.
' Every call to Init adds another subscription, so a control would then be added once per call.
Imports DorraLor.GlobalEvents
Imports DorraLor.WinForms.GlobalEvents

Namespace Lists
Public Class CreatedControlLst
    Inherits List(Of Control)

    Public Shared Sub Init()
        AddHandler GlobalEvents.Message, AddressOf EhMessage
    End Sub

    Private Shared Sub EhMessage(ByVal Sender As Object, ByVal e As MessageEventArgs)
        ' Matches the exact runtime type, so subclasses of the handle-created args fall to Case
        ' Else.
        Select Case e.GetType
            Case GetType(MessageControlHandleCreatedEventArgs)
                Dim O As MessageControlHandleCreatedEventArgs = CType(e, MessageControlHandleCreatedEventArgs)
                Dim CL As CreatedControlLst = DorraLor.WinForms.GlobalSettings.CreatedControls
                CL.Add(O.Control)
            Case Else
        End Select
    End Sub

    Public Overloads Sub Add(ByVal Control As Control)
        MyBase.Add(Control)
        ' Removal relies on HandleDestroyed firing; the handler then unsubscribes itself.
        AddHandler Control.HandleDestroyed, AddressOf Control_HandleDestroyed_Handler
    End Sub

    Private Sub Control_HandleDestroyed_Handler(ByVal sender As Object, ByVal e As EventArgs)
        ' Unsubscribing first means a handle that is later recreated comes back through a new
        ' message with a fresh handler instead of a stacked one.
        RemoveHandler CType(sender, Control).HandleDestroyed, AddressOf Control_HandleDestroyed_Handler
        Me.Remove(CType(sender, Control))
    End Sub

End Class
End Namespace
