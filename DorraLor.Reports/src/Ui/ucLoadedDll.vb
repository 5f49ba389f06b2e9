Namespace Ui
Public Class ucLoadedDll

    ''' <summary>
    ''' The grid columns are built from the cDll column infos when the handle is first created, so
    ''' they exist before the data source is bound on first load.
    ''' </summary>
    Private Sub ucLoadedDll_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
        ' Folgende Fkt wird nur zur Laufzeit aufgerufen. Es empfiehlt sich, dort nur Dinge zu erledigen, die zur
        ' DesignZeit geladen werden sollen (zB Einlesen Fkt-Buttons aus Xml-Stream). 
        InitView()
    End Sub

    Private Sub ucLoadedDll_LoadFirstRuntime(sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
        ' Folgende Fkt wird nur zur Laufzeit aufgerufen!
        With GvDlls
            .ViewCaption = "geladene Assemblies"

            .OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.True
            DorraLor.Extensions.ExtensionsGridView.Init_Allow(GvDlls, False, False, DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.None, True, True)
            .OptionsBehavior.ReadOnly = True
            .OptionsView.ShowDetailButtons = False
            .OptionsDetail.EnableMasterViewMode = False
            .OptionsView.ShowViewCaption = True
        End With
        ' This is the same list the designer toolbox is filled from. The grid only displays it,
        ' since editing, new rows and detail views are switched off above.
        GrdDlls.DataSource = GlobalSettings.Dlls

    End Sub

    Private Sub InitView()

        With GvDlls
            Dim cols = DorraLor.Dx.FktColumnInfoGridView.PopulateGridColumnsFromColumnInfos(Of DorraLor.Reports.Helpers.cDll)(GvDlls, Nothing, Nothing)
        End With
    End Sub

End Class
End Namespace
