' Creates or reuses a GridRelationXpoHelper for a grid's main view. When the view is a Grid.TView,
' the helper and row type are cached in its RsTags.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Dx.Components
Imports DorraLor.Dx.Controls
Imports DorraLor.En
Imports DorraLor.Extensions
Imports DorraLor.Interfaces
Imports DorraLor.Xpo.WinForms.Helpers

Namespace Extensions
Public Module mExtensionsGridView


    <Runtime.CompilerServices.Extension>
    Public Function CheckAndAddTag_GridRelationXpoHelper(GridView As GridView, RowType As Type) As GridRelationXpoHelper
        ' Only the main view gets a helper. Any other view of the grid returns Nothing.
        If GridView IsNot GridView.GridControl.MainView Then Return Nothing
        Dim t As Grid.TView = TryCast(GridView, Grid.TView)
        If t IsNot Nothing Then
            Dim Key As String = NameOf(Type)
            ' The row type is stored only on the first call. A later call with a different RowType
            ' keeps the first one.
            If Not t.RsTags.ContainsKey(Key) Then t.RsTags.Add(Key, RowType)
            Key = NameOf(GridRelationXpoHelper)
            ' A cached helper is returned, so each TView ends up with one helper.
            If t.RsTags.ContainsKey(Key) Then Return t.RsTags(Key)
            Dim Helper As GridRelationXpoHelper = SetGridRelationXpo(t, RowType)
            t.RsTags.Add(Key, Helper)
            Return Helper

        Else
            ' Other views are not cached, so each call builds a new helper.
            Return SetGridRelationXpo(GridView, RowType)
        End If


    End Function


    Private Function SetGridRelationXpo(GridView As GridView, RowType As Type) As GridRelationXpoHelper
        Return New GridRelationXpoHelper(GridView.GridControl, RowType, Nothing)
    End Function

End Module
End Namespace
