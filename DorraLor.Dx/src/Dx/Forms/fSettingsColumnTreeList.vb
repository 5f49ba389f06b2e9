' Lets the user edit a DevExpress TreeList's column settings and view properties in a modal
' dialog. When the handle is created, the grid columns and layout editors are built. On load, the
' tree list is wrapped in a restore model, its column values are shown in the grid, and the
' editors are bound to its properties. On OK, the model is written back to the tree list between
' BeginUpdate and EndUpdate.
Imports DevExpress.XtraTreeList
Imports DorraLor.Extensions
Imports DorraLor.Dx.Controls.TreeList.Helpers
Namespace Dx.Forms
Public Class fSettingsColumnTreeList
    ''' <summary>
    ''' TreeList is assigned before ShowDialog because Load reads it. The form is returned after the
    ''' dialog closes.
    ''' </summary>
    Public Shared Function ShowForComponent(Owner As IWin32Window, TreeList As TreeList) As fSettingsColumnTreeList
        Dim form = New fSettingsColumnTreeList()
        form.TreeList = TreeList
        form.ShowDialog(Owner)
        Return form
    End Function

    Friend Property TreeList As TreeList = Nothing

    ''' <summary>
    ''' HandleCreated fires before Load, so BaseEdits is filled before Load binds it.
    ''' </summary>
    Private Sub fSettingsColumnView_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        InitViewAndEditors()
    End Sub

    Private BaseEdits As List(Of DevExpress.XtraEditors.BaseEdit)
    Private Daten As TreeListRestoreModel
    Private Sub fSettingsColumns_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Daten = New TreeListRestoreModel(TreeList)
        grdData.CreateControl()
        grdData.DataSource = Daten.ColumnValueLst
        gvData.BestFitColumns()

        FktBaseEdits.BindBaseEditsToObject(BaseEdits, Daten.PropsTreeList)
    End Sub

    Private Sub InitViewAndEditors()
        With gvData
            .BeginInit()
            .ViewCaption = "Spalten"

            Dim colInfoGrid = PopulateGridColumnsFromColumnInfos(Of ColumnValue)(gvData, Nothing, Nothing)

            Dim colInfoLayoutControl = FktColumnInfoLayoutControl.AssignColumnInfosToEditorsInLayoutControlGroups(Of PropsTreeList)(
                {LcgViewSettings}, Nothing, False)

            BaseEdits = ExtensionsLayoutControlHilfen.GetBaseEdits(colInfoLayoutControl)

            .EndInit()
        End With
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' Suspends tree list updates while the settings are applied. EndUpdate runs once TrySub
        ' returns.
        TreeList.BeginUpdate()
        Me.TrySub(AddressOf DoOk, True, Nothing)
        TreeList.EndUpdate()
    End Sub

    Private Sub DoOk()
        Daten.AssignToTreeList()
    End Sub
End Class
End Namespace
