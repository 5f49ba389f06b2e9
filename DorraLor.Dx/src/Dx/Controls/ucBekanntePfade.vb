' A user control that lists replacement path entries in a grid and opens the folder of the entry
' the user picks. On first handle creation, columns are built from the entry type and the grid is
' bound to the list. On first load, the view's editing settings are applied. Clicking the path
' editor's button or double-clicking a valid row both run the same folder-opening routine through
' TrySub.
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Extensions

Namespace Dx.Controls
Public Class ucBekanntePfade
    Public Property DorraLorReplacePaths As Global.DorraLor.Helpers.ReplaceValueList = Nothing

    Private Sub ucBekanntePfade_HandleCreatedFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatedFirstRuntime
        Dim lstGridColumnInfosItems = FktColumnInfoGridView.PopulateGridColumnsFromColumnInfos(Of Global.DorraLor.Helpers.ReplaceValue)(GvPfade, Nothing, Nothing)
        ' Bound only once here, so DorraLorReplacePaths must be assigned before the handle is
        ' created; the property has no setter logic to rebind later.
        GrdPfade.DataSource = DorraLorReplacePaths
    End Sub

    Private Sub ucBekanntePfade_LoadFirstRuntime(Sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
        GvPfade.Init_Allow(False, False, NewItemRowPosition.Bottom, True, False)
        GvPfade._Spalten_ReadOnly_Alle_Ausser(True)

        GrdPfade.UseEmbeddedNavigator = False
    End Sub

    Private Sub RpiPath_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RpiPath.ButtonClick
        Me.TrySub(AddressOf DoOpenFolder, True, Nothing)
    End Sub


    Private Sub GvPfade_DoubleClickValidRow(sender As Object, e As Controls.Grid.TView.DoubleClickValidRowEventArgs) Handles GvPfade.DoubleClickValidRow
        Me.TrySub(AddressOf DoOpenFolder, True, Nothing)
    End Sub

    Private Sub DoOpenFolder()
        ' When no row is focused, such as in an empty list, Pfad is Nothing and nothing opens.
        Dim Pfad = DirectCast(GvPfade.GetFocusedRow(), Global.DorraLor.Helpers.ReplaceValue)
        If Pfad IsNot Nothing Then
            ' The folder opened is the entry's replacement value.
            WinForms.FktApi.OpenFolder(Pfad.ValueReplace)
        End If
    End Sub


End Class
End Namespace
