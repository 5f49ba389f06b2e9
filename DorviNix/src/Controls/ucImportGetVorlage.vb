' Shows the import templates of the import form's XPO session in a grid and lets the user filter
' them by import target with a lookup in the navigator bar. When the user asks to read the source,
' the control raises ClickedQuelleLesen. Columns and bar items are set up at handle creation. The
' grid is bound and the filter applied on first load. The lookup is bound to the form's options
' object, so a choice writes TypImportTargetFilter, whose PropertyChanged event brings the new
' filter back into this control. Everything here reaches the session and options through fImport,
' so the control only works while hosted on an ImportForm.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Xpo

Imports System.ComponentModel

Imports DorraLor
Imports DorraLor.Extensions
Imports DorraLor.Helpers
Imports DorraLor.WinForms
Imports DorraLor.WinForms.Extensions
Imports DorraLor.Dx
Imports DorraLor.Dx.Extensions
Imports DorraLor.Dx.FktColumnInfoGridView
Imports DorraLor.Components

Imports DorviNix.DatenXpo

Namespace Controls

Partial Public Class ucImportGetVorlage


    ''' <summary>
    ''' Raised by DoQuelleLesen after the focused template's target has been copied into the
    ''' options, so subscribers read the target from the options rather than from the event
    ''' arguments.
    ''' </summary>
    Event ClickedQuelleLesen As EventHandler

    Private RpiTypImportTarget As RepositoryItemLookUpEdit


    Friend ReadOnly Property fImport As DorviNix.Forms.ImportForm
        Get
            ' Before the control is placed on a form, FindForm returns Nothing and callers such as
            ' OptionsForm fail with a null reference; on a form of another type the CType throws.
            Return CType(FindForm(), DorviNix.Forms.ImportForm)
        End Get
    End Property


    Friend ReadOnly Property OptionsForm As DorviNix.Actions.OptionsImport
        Get
            Return fImport.Options
        End Get
    End Property


    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Browsable(False)>
    Friend ReadOnly Property TbImportVorlage() As XPCollection(Of ImportVorlage)
        Get
            ' Built once, on first access; later calls return the same collection, so the criteria
            ' and the project-based removal are not redone if OptiOnlineProject changes
            ' afterwards.
            If _tbImportVorlage Is Nothing Then
                _tbImportVorlage = New XPCollection(Of ImportVorlage)(fImport.Session)
                With _tbImportVorlage
                    ' Only templates flagged for the import form are loaded; with
                    ' DeleteObjectOnRemove False, RemoveItems below only drops them from this list
                    ' and leaves them in the database.
                    .Criteria.Add_Bool(NameOf(ImportVorlage.ShowInImportForm), True)
                    .DeleteObjectOnRemove = False
                    .Load()

                    ' Without an online project, templates held by a project are removed from the
                    ' list, matching the lookup entries removed in InitViewAndEditors.
                    If fImport.OptiOnlineProject Is Nothing Then
                        .RemoveItems(Function(x) x.TypImportTargetHolder = En.TypImportTargetHolderEnum.Project)
                    End If

                End With
            End If
            Return _tbImportVorlage
        End Get
    End Property
    Private WithEvents _tbImportVorlage As XPCollection(Of ImportVorlage)

    Friend ReadOnly Property FocusedDrImportVorlage() As ImportVorlage
        Get
            ' Returns Nothing when the grid has no focused row.
            Return CType(GvImportVorlagen.GetFocusedRow, ImportVorlage)
        End Get
    End Property


    Private Sub ucImportVorlagen_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
        InitViewAndEditors()

    End Sub


    Private Sub ucImportGetVorlage_LoadFirstRuntime(Sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
        GvImportVorlagen.Init_Allow(False, False, DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.None, True, False)
        GrdImportVorlagen.UseEmbeddedNavigator = False

        ' The filter is applied before the grid is bound, so the first rows shown are already
        ' filtered; this call also creates the collection.
        SetFilterTypImportTarget()
        GrdImportVorlagen.DataSource = TbImportVorlage

        With GvImportVorlagen
            ' Focuses the template marked as standard for its type, so it is preselected for
            ' DoQuelleLesen.
            .FindRowByNameValues({NameOf(ImportVorlage.IsStandardForTyp)}, New Object() {True}, True)
        End With

        ' The handler is not removed anywhere in this control, so the options object keeps a
        ' reference to it.
        AddHandler OptionsForm.PropertyChanged, AddressOf OptionsPropertyChangedHandler
    End Sub


    Private Sub OptionsPropertyChangedHandler(sender As Object, e As PropertyChangedEventArgs)
        Select Case e.PropertyName
            ' Only the target filter matters here; other option changes are ignored.
            Case NameOf(OptionsForm.TypImportTargetFilter)
                SetFilterTypImportTarget()
        End Select
    End Sub


    Private Sub SetFilterTypImportTarget()
        ' Filter works on the already loaded items in memory, unlike Criteria, which limits what
        ' is loaded from the database.
        If OptionsForm.TypImportTargetFilter = En.TypImportTargetFilterEnum.Alle Then
            TbImportVorlage.Filter = Nothing
        Else
            ' The cast relies on each filter member other than Alle sharing its numeric value with
            ' the matching target member; for a filter value of 2 the criterion becomes
            ' TypImportTarget = 2.
            Dim TypImportTarget As En.TypImportTargetEnum = CType(OptionsForm.TypImportTargetFilter, En.TypImportTargetEnum)

            ' Gefiltert nach ImportTarget
            TbImportVorlage.Filter = New BinaryOperator(NameOf(ImportVorlage.TypImportTarget), CInt(TypImportTarget))
        End If
    End Sub


#Region "InitViewAndEditors"
    Private Sub InitViewAndEditors()
        With GvImportVorlagen
            .BeginUpdate()

            Dim InfoNames() As String = {NameOf(ImportVorlage.Id),
                                         NameOf(ImportVorlage.NameVorlage),
                                         NameOf(ImportVorlage.TypImportTarget),
                                         NameOf(ImportVorlage.TypImportSource),
                                         NameOf(ImportVorlage.IsStandardForTyp),
                                         NameOf(ImportVorlage.Info),
                                         NameOf(ImportVorlage.InfoKurz)}

            Dim infListe As List(Of DorraLor.Dx.FktColumnInfoGridView.ColumnInfoGridColumn) = PopulateGridColumnsFromColumnInfos(Of ImportVorlage)(GvImportVorlagen, InfoNames, Nothing)

#Region "Spalten"
            ' Unbound string column whose name must match the Case in
            ' GvImportVorlagen_CustomUnboundColumnData, where its text is filled in.
            .Add_Column("Spalten", Nothing, "", False, "", -1, GetType(String), Nothing,
                        "Spalten, die mit der Vorlage importiert werden")
#End Region

            ' IsStandardForTyp is the only editable column; its edits are handled in
            ' GvImportVorlagen_CellValueChanged.
            ._Spalten_ReadOnly_Alle_Ausser(True, {NameOf(ImportVorlage.IsStandardForTyp)})
            ._Spalten_NotAllowEdit_WennReadOnly() ' Sonst sind die ReadOnly Spalten sichtbar als Editierbare

        End With


        With NavImportVorlagen
            .Control = GvImportVorlagen
            ' The lookup item is inserted at the position returned here.
            Dim Position As Integer = ._Hole_POS_Text()

            Dim bie_TypImportTarget As New BarEditItem
            With bie_TypImportTarget
                .Caption = "Import-Typ:"
                .PaintStyle = BarItemPaintStyle.CaptionGlyph
                RpiTypImportTarget = New RepositoryItemLookUpEdit
                .Edit = RpiTypImportTarget
                ' Lists the filter enum members; without an online project, members whose holder
                ' is Project are removed, mirroring the removal in TbImportVorlage.
                Dim cvlTypImportTarget As New ComboValueList_Enum(Of En.TypImportTargetFilterEnum)(False, DorraLor.En.TypEnumInLookUp.T7Name)
                If fImport.OptiOnlineProject Is Nothing Then
                    cvlTypImportTarget.RemoveMatch(Function(x As ComboValue) FktAllg.GetTypImportTargetHolder(CType(CInt(x.Value), En.TypImportTargetFilterEnum)) = En.TypImportTargetHolderEnum.Project)
                End If

                DorraLor.Dx.FktRpiLookUp.Fill_CVs(New RepositoryItemLookUpEdit() {RpiTypImportTarget}, cvlTypImportTarget, DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor, DevExpress.Utils.HorzAlignment.Near)
                .EditWidth = 80
                ' With OnPropertyChanged, choosing an entry writes TypImportTargetFilter at once,
                ' which raises PropertyChanged and reaches OptionsPropertyChangedHandler.
                FktDataBinding.Bind_Object_To_DataSource(bie_TypImportTarget, NameOf(BarEditItem.EditValue), fImport.Options, NameOf(fImport.Options.TypImportTargetFilter), DataSourceUpdateMode.OnPropertyChanged, "")
                Dim EA As Object = .EditValue
            End With
            ._Add_BarItem(bie_TypImportTarget, Position, Nothing)

            ' The name "Read" is what DoNavImportVorlagenItemClick dispatches on; the button is
            ' enabled only while a row exists.
            ._Add_BarButton("Read",
                            "Quelle lesen",
                            100,
                            My.Resources.import_16,
                            False,
                            DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph,
                            "",
                            DorraLor.En.EnablenWie.WennZeileVorhanden,
                            Nothing,
                            Nothing)


            ' The designer button gets the same enabling rule, and both routes end in
            ' DoQuelleLesen.
            .ButtonsToSetEnable.Add_Btn(BtnQuelleLesen, DorraLor.En.EnablenWie.WennZeileVorhanden)
        End With

        ' Closes the BeginUpdate opened at the start, after the navigator items are added.
        GvImportVorlagen.EndUpdate()
    End Sub


    Private Sub GvImportVorlagen_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles GvImportVorlagen.CustomUnboundColumnData
        If e.IsGetData Then
            Select Case e.Column.Name
                Case "Spalten"
                    Dim dr As ImportVorlage = CType(e.Row, ImportVorlage)
                    e.Value = dr.GetTextAllColumnsToImport
                Case Else
            End Select
        End If

    End Sub


    Private Sub GvImportVorlagen_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GvImportVorlagen.CellValueChanged
        Select Case e.Column.FieldName
            Case NameOf(ImportVorlage.IsStandardForTyp)
                ' Checking a template clears the flag on every other template in the collection
                ' with the same target and saves each one. For example, if A is the standard and B
                ' with the same target is checked, A is set to False and saved. Unchecking changes
                ' no other row.
                If CBool(e.Value) Then
                    Dim CurDrImportVorlage As ImportVorlage = GvImportVorlagen.GetRow(Of ImportVorlage)(e.RowHandle)
                    For Each DrImportVorlage As ImportVorlage In TbImportVorlage
                        If DrImportVorlage IsNot CurDrImportVorlage Then
                            If DrImportVorlage.TypImportTarget = CurDrImportVorlage.TypImportTarget Then
                                DrImportVorlage.IsStandardForTyp = False
                                DrImportVorlage.Save()
                            End If
                        End If
                    Next
                End If
        End Select
    End Sub


    Private Sub NavImportVorlagen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles NavImportVorlagen.ItemClick
        Me.TrySub1(Of ItemClickEventArgs)(AddressOf DoNavImportVorlagenItemClick, e, True, Nothing)
    End Sub


    Private Sub BtnQuelleLesen_Click(sender As Object, e As EventArgs) Handles BtnQuelleLesen.Click
        DoQuelleLesen()
    End Sub


    Private Sub DoNavImportVorlagenItemClick(e As ItemClickEventArgs)
        Select Case e.Item.Name
            Case "Read"

                DoQuelleLesen()

        End Select
    End Sub
#End Region


    Private Sub DoQuelleLesen()
        ' Fails with a null reference if no row is focused; the buttons are enabled only while
        ' rows exist. The options are updated before the event, so handlers see the new target.
        OptionsForm.TypImportTarget = FocusedDrImportVorlage.TypImportTarget
        RaiseEvent ClickedQuelleLesen(Me, System.EventArgs.Empty)
    End Sub

End Class
End Namespace
