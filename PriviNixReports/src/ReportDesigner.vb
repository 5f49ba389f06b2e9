' Opens the file-based report designer, either modal or as an MDI child of Owner, and disposes
' this instance when the designer closes, which removes the shared event handlers of ReportBase.
Imports DorraLor.Reports.DesignerDatabase

Public Class ReportDesigner
    Inherits ReportBase

    Public Property FilenameLastFilesReports As String

    Public Sub DoShowDesigner(Modal As Boolean)
        Dim Dsg As New fReportDesignerFile()
        Dsg.Text = FormText
        Dsg.StartPosition = FormStartPosition.CenterParent
        Dsg.ShowInTaskbar = False
        Dsg.TopMost = False
        Dsg.WindowState = FormWindowState.Maximized

        Dsg.UcReportDesignerDatabase1.BtnLastFiles.Filename = FilenameLastFilesReports
        AddHandler Dsg.FormClosed, AddressOf EhFormClosed
        ' Non-modal display requires Owner to be an MDI container; in the modal case the form is
        ' disposed right after ShowDialog returns.
        If Modal = True Then
            Dsg.ShowDialog(Owner)
            Dsg.Dispose()
        Else
            Dsg.MdiParent = Owner
            Dsg.Show()
        End If
    End Sub

    ''' <summary>
    ''' After this, the instance no longer answers the shared report events.
    ''' </summary>
    Private Sub EhFormClosed(sender As Object, e As FormClosedEventArgs)
        Me.Dispose()
    End Sub

End Class
