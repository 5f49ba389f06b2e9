Imports DevExpress.XtraGrid

Namespace Dx.Controls.Grid.Helpers
''' <summary>
''' Re-reads the data source each time the grid turns visible, so changes made while it was hidden
''' show up. Hiding triggers nothing.
''' </summary>
Public Class RefreshOnVisibleHelper

    Private WithEvents Grid As GridControl

    Public Sub New(ByVal Grid As GridControl)
        Me.Grid = Grid
    End Sub

    Private Sub Grid_VisibleChanged(sender As Object, e As EventArgs) Handles Grid.VisibleChanged
        If Grid.Visible Then
            Grid.RefreshDataSource()
        End If
    End Sub

    ' Du kannst nicht einfach Refresh aufrufen ( z.B. beim VisibleChanged Event - Kein FullRefresh - dieses muß im UI-Thread aufgerufen
    ' werden
    ' https://www.devexpress.com/Support/Center/Question/Details/QU765270/how-to-update-grid-from-a-separate-thread

    Private Sub RefreshGrid()
        If Grid.InvokeRequired Then
        Else
        End If
    End Sub

End Class
End Namespace
