' Sets up the global event handlers when the form's handle is first created at runtime.
Namespace DesignerDatabase
Partial Public Class fReportDesignerDatabase

    Private Sub Me_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
        GlobalEventHandlers.Init
    End Sub

End Class

End Namespace
