' Shows and edits the scripts of the import template focused in the template list on the parent
' ImportVorlageForm. When its handle is first created, the control takes over that list's grid
' view, so it receives the list's focus events. It also builds its own script grid columns, layout
' editors and navigator buttons at that point. When it first loads, it binds to the currently
' focused template. After that, every focus change in the list grid swaps the script grid's data
' source. Navigator clicks are passed through TrySub1 to DoNavFunctionsClick.
Imports DorraLor.Extensions

Namespace Controls
Public Class UcImportVorlageScripts
    Inherits Base.UcBase

#Region "Angaben zum Objekt"

    ''' <summary>
    ''' Declared WithEvents, so assigning the list control's view here also hooks its
    ''' FocusedRowObjectChanged event to the handler below.
    ''' </summary>
    Private WithEvents GvVorlage As DorraLor.Dx.Controls.Grid.TView
    Private WithEvents _DrFocusedVorlage As DorviNix.DatenXpo.ImportVorlage

    Private Property DrFocusedVorlage() As DorviNix.DatenXpo.ImportVorlage
        Get
            Return _DrFocusedVorlage
        End Get
        Set(ByVal Value As DorviNix.DatenXpo.ImportVorlage)
            ' Reference comparison skips rebinding when the same template is assigned again, such
            ' as a repeated focus event on the same row.
            If _DrFocusedVorlage Is Value Then
                Exit Property
            End If
            _DrFocusedVorlage = Value
            ' When no template is focused, the null-conditional yields Nothing and the script grid
            ' is left empty.
            GrdImportVorlageScripts.DataSource = DrFocusedVorlage?.Scripts
        End Set
    End Property

#End Region

    Friend ReadOnly Property FormImportVorlage As Forms.ImportVorlageForm
        Get
            ' The control relies on being hosted on an ImportVorlageForm, because the form found
            ' is returned as that type.
            Return Me.FindForm()
        End Get
    End Property

#Region "Initialisierung"

    Private Sub ucImportVorlageField_HandleCreatingFirstRuntime(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.HandleCreatingFirstRuntime
        ' This runs at handle creation, before Load, so the list view is hooked before the first
        ' binding. Unlike the Load handler, this line does not guard the form against Nothing.
        Me.GvVorlage = Me.FormImportVorlage.UcImportVorlageLst1.GvVorlage
        Me.InitViewAndEditors()
    End Sub

    Private Sub ucImportVorlageField_LoadFirstRuntime(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.LoadFirstRuntime
        ' This is the initial sync: the focus event only reports later changes, so the row already
        ' focused must be read here.
        Me.DrFocusedVorlage = Me.FormImportVorlage?.UcImportVorlageLst1?.DrFocused

        ' Enables editing in the script grid, with the new-item row placed at the bottom.
        DorraLor.Extensions.ExtensionsGridView.Init_Allow(Me.GvImportVorlageScripts, True, True, DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom, True, False)
    End Sub

#End Region

#Region "Create Controls"

    Private Sub InitViewAndEditors()
        With Me.GvImportVorlageScripts
            .BeginUpdate()

            ' Generates the grid columns from the column infos of the ImportVorlageScript type.
            Dim LC As List(Of DorraLor.Dx.FktColumnInfoGridView.ColumnInfoGridColumn) = DorraLor.Dx.FktColumnInfoGridView.PopulateGridColumnsFromColumnInfos(Of DorviNix.DatenXpo.ImportVorlageScript)(Me.GvImportVorlageScripts, Nothing, Nothing)

            ' Für ColumnInfos vom TYPE ImportVorlageScript
            Dim ColumnInfoBaseEdits As DorraLor.Dx.FktColumnInfoLayoutControl.ColumnInfoBaseEditLst = DorraLor.Dx.FktColumnInfoLayoutControl.CreateControlsForTypeInLayoutControlGroup(Of DorviNix.DatenXpo.ImportVorlageScript)(Me.lcgAllg, Nothing, Nothing, Nothing)
            ' The editors created in lcgAllg are collected so the helper below can bind them to
            ' the grid view's focused row.
            Dim beImportVorlageScripts As DevExpress.XtraEditors.BaseEdit() = ColumnInfoBaseEdits.GetBaseEdits().ToArray()

            ' Binden: Controls <-> GridVire
            Dim BindBaseEditsToGridView As New DorraLor.Dx.Helpers.BindBaseEditsToGridViewHelper(Me.GvImportVorlageScripts, beImportVorlageScripts, True)

            ' The navigator acts on the script grid view, so its standard add and delete buttons
            ' work on script rows.
            With Me.NavImportVorlageScripts
                .Control = Me.GvImportVorlageScripts

                ._Add_NavButtonAddNew("BtnAddNew", "neue Zeile erzeugen", -1, Nothing, False, DevExpress.XtraBars.BarItemPaintStyle.Standard, "", DorraLor.En.EnablenWie.immer, Nothing)
                ._Add_BTN_Copy2("COPY", "Kopieren", "COPYDET", "Kopieren mit Detaildaten", 1, Nothing, False)
                ._Add_NavButtonDelete("BtnDeleteCurrentItem", "markierte Zeilen löschen", -1, Nothing, False, DevExpress.XtraBars.BarItemPaintStyle.Standard, "", DorraLor.En.EnablenWie.wennZeilen, Nothing)
                ._Add_NavButtonDeleteAll("BtnDeleteAllItems", "alle Zeilen löschen", -1, Nothing, False, DevExpress.XtraBars.BarItemPaintStyle.Standard, "", DorraLor.En.EnablenWie.immer, Nothing)

                ' The custom buttons are placed after the position returned here, and nextPos is
                ' incremented before each one so they keep this order.
                Dim nextPos As Integer = ._Hole_POS_Text()

                nextPos += 1
                ._Add_BarButton("EditExpr", "Formel bearbeiten", nextPos, My.Resources.Resources.Formel_16, True, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu, "Script-Editor öffnen", DorraLor.En.EnablenWie.wennZeile, Nothing, Nothing)

                nextPos += 1
                ._Add_BarButton("ExcecuteSub", "Funktion Ausführen", nextPos, My.Resources.Resources.run_16, True, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu, "Script asführen für eine Zeile mit Demo-Werten", DorraLor.En.EnablenWie.wennZeile, Nothing, Nothing)
                nextPos += 1
                ._Add_BarButton("Delete", "Script löschen", nextPos, My.Resources.Resources.delete_16, True, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu, "löscht den Inhalt des Scriptes", DorraLor.En.EnablenWie.wennZeile, Nothing, Nothing)
            End With

            .EndUpdate()
        End With
    End Sub

#End Region


    Private Sub NavImportVorlageScripts_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles NavImportVorlageScripts.ItemClick
        Me.TrySub1(AddressOf Me.DoNavFunctionsClick, e, True, Nothing)
    End Sub

    Private Sub GvVorlage_FocusedRowObjectChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowObjectChangedEventArgs) Handles GvVorlage.FocusedRowObjectChanged
        ' e.Row arrives as Object and is assigned to the typed property, which rebinds the script
        ' grid.
        Me.DrFocusedVorlage = e.Row
    End Sub

    Private Sub DoNavFunctionsClick(ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

    End Sub
End Class
End Namespace
