' Lists the raw parts used in the project in a grid. When the handle is first created at runtime,
' the grid's columns are built from ResultUsedBlancWrapper and the navigator is linked; every
' refresh rebuilds the list and rebinds it.
Imports PriviNixDatabase
Imports DorraLor.Dx
Imports RensaBex
Imports DorviNix.Wrapper
Imports Objects = RensaBex
Imports CutOptiOnlineObjects
Imports DorviNix.Controls.Base
Imports DorraLor.Extensions

Namespace Controls
''' <summary>
''' User Control mit der Liste der im Projekt verwendeten Rohteile.
''' </summary>
Public Class UcOptiListUsedBlancs : Inherits UcBaseProject

#Region "Private-Methoden"

    ''' <summary>
    ''' Builds a new list from the current Project on each call, so each refresh reflects the
    ''' project's current state.
    ''' </summary>
    Private Function GetUsedBlancs() As ResultUsedBlancWrapperList
        Return New ResultUsedBlancWrapperList(Project)
    End Function

    Private Sub Me_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles MyBase.HandleCreatingFirstRuntime
        Me.InitView()
    End Sub

    Private Sub InitView()
        Dim columnInfos = FktColumnInfoGridView.PopulateGridColumnsFromColumnInfos(Of ResultUsedBlancWrapper)(Me.GvResultDetailUsedBlancs, Nothing, Nothing)

        ' NewItemRowPosition.None hides the grid's row for adding new items.
        Me.GvResultDetailUsedBlancs.Init_Allow(False, False, DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.None, True, False)
        Me.NavResultDetailUsedBlancs.Control = Me.GvResultDetailUsedBlancs
    End Sub

#End Region 'Private-Methoden

#Region "DoRefres"

    Protected Overrides Sub DoRefreshReal()
        MyBase.DoRefreshReal()
        ' Replacing the DataSource swaps the whole list rather than updating it in place.
        Me.BindingSource1.DataSource = Me.GetUsedBlancs()
    End Sub

#End Region 'DoRefres

End Class
End Namespace
