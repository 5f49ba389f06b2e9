' Shows the project's unused cuts in a banded grid. Columns are built once from the
' ResultNotUsedCutWrapper column infos, and every refresh binds a newly built list for the current
' Project.
Imports DorraLor.Dx
Imports RensaBex
Imports DorviNix.Controls.Base
Imports DorviNix.Wrapper
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DorraLor.Extensions

Namespace Controls
Public Class UcOptiListNotUsedCuts
    Inherits UcBaseProject


#Region "Fields"


#End Region

#Region "Methods"

    Private Function GetNotUsedCuts() As ResultNotUsedCutWrapperList
        Return New ResultNotUsedCutWrapperList(Project)
    End Function
#End Region

    ''' <summary>
    ''' Runs InitView on this event, so grid setup stays apart from the data binding done in
    ''' DoRefreshReal.
    ''' </summary>
    Private Sub Me_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles MyBase.HandleCreatingFirstRuntime
        InitView()
    End Sub

    Private Sub InitView()
        Dim lstAllColumnInfo = FktColumnInfoGridView.PopulateGridColumnsFromColumnInfos(Of ResultNotUsedCutWrapper)(GvResultDetailNotUsedCuts, Nothing, Nothing)

        With GvResultDetailNotUsedCuts
            .Init_Allow(False, False, DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.None, True, False)
        End With

        ' Ties the navigator to the grid view so it works on the grid's rows.
        NavResultDetailNotUsedCuts.Control = GvResultDetailNotUsedCuts
    End Sub

    Protected Overrides Sub DoRefreshReal()
        MyBase.DoRefreshReal()
        ' Replaces the data source with a new list on every refresh instead of updating the old
        ' one.
        BindingSource1.DataSource = GetNotUsedCuts()
    End Sub
End Class
End Namespace
