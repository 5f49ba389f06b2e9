' Shows an import result table in a grid with checkbox row selection, binds the import form's
' options to a layout group, and reports button presses to its owner through the ButtonClick
' event. Assigning ImportResult rebuilds the grid through SetDaten. SetDaten clears the old
' binding and columns, binds the new table, sets up editors for each column type, selects all rows
' and then updates which options are shown. On first handle creation the navigator and editors are
' set up before the first SetDaten runs, so a result assigned earlier is shown at that point. Both
' buttons go through OnButtonClick.
Imports DevExpress.XtraBars.Docking2010
Imports DorraLor.Dx
Imports DorraLor.Dx.FktColumnInfoLayoutControl
Imports DorraLor.Extensions

Namespace Controls

Public Class ucImportResult

    Public Event ButtonClick As EventHandler(Of ButtonClickEventArgs)

    ''' <summary>
    ''' Raises ButtonClick and then returns the args after every handler has run; both callers here
    ''' discard the returned value.
    ''' </summary>
    Private Function OnButtonClick(TypButton As ButtonClickEventArgs.TypButtonEnum) As ButtonClickEventArgs
        Dim E As New ButtonClickEventArgs(TypButton)

        RaiseEvent ButtonClick(Me, E)
        Return E

    End Function

    Public Class ButtonClickEventArgs
        Inherits EventArgs

        Public ReadOnly Property TypButton As TypButtonEnum

        Friend Sub New(TypButton As TypButtonEnum)
            Me.TypButton = TypButton
        End Sub

        Public Enum TypButtonEnum
            Uebernehmen
            SaveOptionsToDefault
        End Enum

    End Class

    ''' <summary>
    ''' DirectCast throws InvalidCastException when the hosting form is of another type. Before the
    ''' control sits on a form it returns Nothing, so handle creation needs the control placed on an
    ''' ImportForm first.
    ''' </summary>
    Friend ReadOnly Property fImport As Forms.ImportForm
        Get
            Return DirectCast(FindForm(), Forms.ImportForm)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    <System.ComponentModel.Browsable(False)>
    Friend Property ImportResult As Actions.ImportStep1.ImportResult
        Get
            Return _ImportResult
        End Get
        Set(value As Actions.ImportStep1.ImportResult)
            ' The setter rebuilds the grid at once. Assigning Nothing clears the columns and sets
            ' the header to "keine Daten".
            _ImportResult = value
            SetDaten()
        End Set
    End Property
    Private WithEvents _ImportResult As Actions.ImportStep1.ImportResult

#Region " Sub Me_HandleCreatingFirstRuntime "

    ''' <summary>
    ''' Editors and option binding come first, so a result assigned before the handle existed is
    ''' shown by the SetDaten call that follows.
    ''' </summary>
    Private Sub Me_HandleCreatingFirstRuntime(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreatingFirstRuntime
        InitViewAndEditors()
        FktBaseEdits.BindLayoutControlGroupToDataSource(fImport.Options, LcgOptions, True)

        SetDaten()

    End Sub

#End Region

#Region "Sub ucImportResult_LoadFirstRuntime "
    Private Sub ucImportResult_LoadFirstRuntime(sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
        DoVisiblenOptions()
    End Sub

#End Region

#Region " Sub InitViewAndEditors () "

    Private Sub InitViewAndEditors()
        With GvImportResult
            .BeginUpdate()
            With NavImportResult
                .Control = GvImportResult

                ._Add_BarButton("Import",
                                "übernehmen", 100, My.Resources.data_into_16,
                                False,
                                DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph,
                                "",
                                DorraLor.En.EnablenWie.vAnyRecord,
                                AddressOf BtnUebernehmen_Click,
                                Nothing)
                .ButtonsToSetEnable.Add_Btn(BtnImport, DorraLor.En.EnablenWie.vAnyRecord)
            End With

            ExtensionsGridView.Init_Allow(GvImportResult, False, True, DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.None, True, False)
            ExtensionsGridView.Init_Selection(GvImportResult, True, DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect, DevExpress.Utils.EditorShowMode.Click, 30)
            .EndUpdate()
        End With
        ExtensionsGrid.HideNavButtons(GrdImportResult)

        Dim OptionsLayout As New AssignOptionsLayoutItem
        OptionsLayout.OptionsBaseEdit.UseText = False

        Dim LCIsImportOptions = AssignColumnInfosToEditorsInLayoutControlGroups(Of Actions.OptionsImport)({LcgOptionsProject}, OptionsLayout, True)


    End Sub

#End Region

#Region " Sub SetDaten () "
    Private Sub SetDaten()
        ' The source and the columns are cleared first, so nothing from a previous table remains
        ' when the new one is bound or when none is given.
        BindingSource1.DataSource = Nothing
        GvImportResult.Columns.Clear()

        Dim tb = ImportResult?.TbImport
        If tb Is Nothing Then
            GvImportResult.Columns.Clear()
            NavImportResult.TxtHeader.Caption = "keine Daten"
        Else
            BindingSource1.DataSource = tb

            With GvImportResult
                .BeginDataUpdate()

                Try
                    For Each col As DataColumn In tb.Columns
                        ' Table columns without a grid column are skipped; ItemByFieldName
                        ' returns Nothing for them.
                        Dim gridColumn = GvImportResult.Columns.ItemByFieldName(col.ColumnName)
                        If gridColumn Is Nothing Then Continue For

                        ' Select Case True runs the first Case whose type test holds. ColImport
                        ' columns get a tooltip, and for an enum type a combo box whose items are
                        ' the enum's values; an enum with three members gives three items. ColInfo
                        ' columns get a tooltip and become read-only. Other columns keep their
                        ' defaults.
                        Select Case True
                            Case TypeOf col Is Actions.ImportStep1.TbImport.ColImport
                                Dim colI = DirectCast(col, Actions.ImportStep1.TbImport.ColImport)
                                Dim ci = colI.ColumnInfo
                                gridColumn.ToolTip = ci.ToolTip
                                If ci.DataType.IsEnum Then
                                    Dim ar = System.Enum.GetValues(ci.DataType)
                                    Dim rcb As New DevExpress.XtraEditors.Repository.RepositoryItemComboBox
                                    rcb.Items.AddRange(ar)
                                    gridColumn.ColumnEdit = rcb
                                    Continue For
                                End If

                                Continue For
                            Case TypeOf col Is Actions.ImportStep1.TbImport.ColInfo
                                Dim colI = DirectCast(col, Actions.ImportStep1.TbImport.ColInfo)

                                gridColumn.ToolTip = colI.ToolTip
                                gridColumn.OptionsColumn.ReadOnly = True
                                Continue For
                        End Select

                    Next

                    .OptionsView.ColumnAutoWidth = False
                    .BestFitColumns()
                    ' Selection is set up again after binding, this time with the Default editor
                    ' show mode instead of the Click mode used in InitViewAndEditors.
                    ExtensionsGridView.Init_Selection(GvImportResult, True, DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect, DevExpress.Utils.EditorShowMode.Default, 30)

                Catch ex As Exception
                    Throw

                Finally
                    ' The Finally block always ends the data update, so the grid is unlocked even
                    ' when column setup throws; the Catch rethrows the exception unchanged.
                    .EndDataUpdate()
                End Try

                ' All rows start out selected.
                .SelectAll()


                NavImportResult.TxtHeader.Caption = $"Ergebnis von Vorlage '{ImportResult.DrVorlage.NameVorlage}'"
            End With
        End If

        DoVisiblenOptions()

    End Sub

    ''' <summary>
    ''' The project options group is visible only when a table is bound and the template's target
    ''' holder is Project. LciCreateMaterialInProject is enabled only when a table is bound and
    ''' FktAllg.IsBlancOrCut accepts the target type. With no result both flags stay False, which
    ''' hides the group and disables the item.
    ''' </summary>
    Private Sub DoVisiblenOptions()
        Dim HatDaten = BindingSource1.DataSource IsNot Nothing
        Dim IstProjekt = False
        Dim IstBlancCut = False
        If ImportResult IsNot Nothing Then
            IstProjekt = ImportResult.DrVorlage.TypImportTargetHolder = En.TypImportTargetHolderEnum.Project
            IstBlancCut = FktAllg.IsBlancOrCut(ImportResult.DrVorlage.TypImportTarget)
        End If
        FktLayoutControl.Visiblen(HatDaten And IstProjekt, LcgOptionsProject)

        FktLayoutControl.Enablen_LCIs(HatDaten And IstBlancCut, LciCreateMaterialInProject)

    End Sub
#End Region

    Private Sub BtnUebernehmen_Click(sender As Object, e As EventArgs) Handles BtnImport.Click
        DorraLor.mFktDirekt.TrySub(Me, Sub() OnButtonClick(ButtonClickEventArgs.TypButtonEnum.Uebernehmen), True, Nothing)
    End Sub
    ''' <summary>
    ''' Custom buttons are identified by their Tag. Tag.ToString throws on a button with no Tag, and
    ''' only "SaveStd" triggers an action.
    ''' </summary>
    Private Sub LcgOptions_CustomButtonClick(sender As Object, e As BaseButtonEventArgs) Handles LcgOptionsProject.CustomButtonClick
        Select Case e.Button.Properties.Tag.ToString
            Case "SaveStd"
                DorraLor.mFktDirekt.TrySub(Me, Sub() OnButtonClick(ButtonClickEventArgs.TypButtonEnum.SaveOptionsToDefault), True, Nothing)
        End Select

    End Sub

End Class
End Namespace
