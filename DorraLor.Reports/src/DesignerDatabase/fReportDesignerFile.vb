Imports DorraLor.Reports.DesignerDatabase

Namespace DesignerDatabase
Public Class fReportDesignerFile

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Me_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles MyBase.HandleCreatingFirstRuntime

        ' should be global inited in startup
        GlobalEventHandlers.Init()


        ' Forces file mode at runtime, so the save commands take the file path whatever value the
        ' designer holds.
        UcReportDesignerDatabase1.LoadSaveTarget = En.LoadSaveTarget.File
    End Sub
End Class
End Namespace
