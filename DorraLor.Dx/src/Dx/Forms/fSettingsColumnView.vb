' Modal dialog that edits a DevExpress GridView's column values and view properties through a
' GridRestoreModel. Handle creation sets up the column list and the layout editors; Load then
' builds the model from the target view and binds it to both; OK writes the model back to the
' view.
Imports System.Windows.Forms
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraLayout
Imports DorraLor.Dx.Controls
Imports DorraLor.Dx.Controls.Grid.Helpers
Imports DorraLor.Extensions
Imports DorraLor.Debug.Extensions
Imports DevExpress.XtraEditors

Namespace Dx.Forms
Public Class fSettingsColumnView
  ''' <summary>
  ''' GridView must be set before ShowDialog, since Load reads it; the form is returned after it
  ''' closes.
  ''' </summary>
  Public Shared Function ShowForComponent(ByVal Owner As IWin32Window, ByVal GridView As DevExpress.XtraGrid.Views.Grid.GridView) As fSettingsColumnView
    Dim res = New fSettingsColumnView
    res.GridView = GridView
    res.ShowDialog(Owner)

    Return res
  End Function

  Friend Property GridView As DevExpress.XtraGrid.Views.Grid.GridView = Nothing

  Private Sub fSettingsColumnView_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
    InitViewAndEditors()
  End Sub

  Private Sub fSettingsColumns_Load(sender As Object, e As EventArgs) Handles Me.Load
    ' Runs after HandleCreated, so BaseEdits from InitViewAndEditors already exists for binding
    ' below.
    Daten = New GridRestoreModel(GridView)
    grdData.CreateControl()

    grdData.DataSource = Daten.ColumnValueLst
    gvData.BestFitColumns()

    FktBaseEdits.BindBaseEditsToObject(BaseEdits, Daten.PropsGridView)
  End Sub

  Private Sub InitViewAndEditors()
    With gvData
      .BeginInit()
      .ViewCaption = "Spalten"

      Dim colInfoGrid = FktColumnInfoGridView.PopulateGridColumnsFromColumnInfos(Of ColumnValue)(gvData, Nothing, Nothing)

      Dim lcgLst = {LcgViewSettings}
      Dim colInfoLayoutControl = FktColumnInfoLayoutControl.AssignColumnInfosToEditorsInLayoutControlGroups(Of PropsGridView)(lcgLst, Nothing, False)
      Me.BaseEdits = colInfoLayoutControl.GetBaseEdits

      Dim FieldNames = New String() {
          NameOf(ColumnValue.Visible),
          NameOf(ColumnValue.Width),
          NameOf(ColumnValue.Fixed)
      }
      .Init_CellValueToAllRows(DorraLor.Controls.Grid.Helpers.CellValueToAllRowsHelper.enMode.Feldnamen, FieldNames)

      .EndInit()
    End With
  End Sub

  Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
    ' Brackets the write-back so the target view refreshes once after all changes are assigned.
    GridView.BeginUpdate()
    Me.TrySub(AddressOf DoOk, True, Nothing)
    GridView.EndUpdate()
  End Sub

  Private Sub DoOk()
    Daten.AssignToGridView()
  End Sub

  Private BaseEdits As List(Of BaseEdit)
  Private Daten As GridRestoreModel
End Class
End Namespace
