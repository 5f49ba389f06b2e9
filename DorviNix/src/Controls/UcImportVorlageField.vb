' Edits the field mappings of an import template: a grid and a detail layout, bound to each other,
' show the ImportVorlageField rows of the template focused in the parent form's template list. A
' focus change in that list sets DrFocusedVorlage, which clears the source-field combo, refreshes
' the target-field lookups through Current_TypImportTarget and rebinds the grid. The template's
' Saved event refreshes the lookups again. The source type in _TypImportSource is read once when
' the handle is first created to decide which editors and toolbar buttons exist; for database
' sources, buttons run the stored query to fill the source-field combo or to check the entered
' names. The focused row's TypFieldValue decides which detail items are visible, and nested helper
' classes build cached, sorted lists of target properties by reflection.
Imports DevExpress.Data.Controls.ExpressionEditor
Imports DevExpress.XtraEditors.Repository
Imports DorraLor
Imports DorraLor.Dx
Imports DorraLor.Dx.Controls
Imports DorraLor.En
Imports DorraLor.Extensions
Imports DorraLor.Xpo
Imports DorviNix.En
Imports DorviNix.Forms
Imports DorviNix.DatenXpo

Namespace Controls
Public Class UcImportVorlageField
    Inherits Base.UcBase


    ''' <summary>
    ''' Lets AnpassenWoDrin find a refresh button it already added, so that each combo repository
    ''' item gets the button only once even if the method runs again.
    ''' </summary>
    Private Const TagRefreshDbFields As String = "RefreshDbFields"

    ''' <summary>
    ''' A single cache for the lifetime of the control: the list for each import target is built on
    ''' the first request and reused after that.
    ''' </summary>
    Private ReadOnly Property ComboSpaltenAll As New ComboSpalten

#Region "Properties"

    Private WithEvents _DrFocusedVorlage As ImportVorlage
    ''' <summary>
    ''' The setter ignores a reassignment of the same instance. Any other value, including Nothing,
    ''' runs DoChangedRowVorlage. Because the backing field is WithEvents, assigning it also moves
    ''' the Saved subscription to the new template.
    ''' </summary>
    Private Property DrFocusedVorlage As ImportVorlage
        Get
            Return Me._DrFocusedVorlage
        End Get
        Set(value As ImportVorlage)
            If Me._DrFocusedVorlage Is value Then Exit Property
            Me._DrFocusedVorlage = value
            Me.DoChangedRowVorlage()
        End Set
    End Property

    ''' <summary>
    ''' This field is reassigned on every focus change of the field grid. WithEvents then detaches
    ''' Changed from the previous row and attaches it to the new one.
    ''' </summary>
    Private WithEvents _DrFocused_ImportVorlageField As ImportVorlageField

    Friend ReadOnly Property FormImportVorlage As ImportVorlageForm
        Get
            ' Yields Nothing while the control is not on a form. On a form of any other type, the
            ' CType throws an InvalidCastException.
            Return CType(Me.FindForm, ImportVorlageForm)
        End Get
    End Property
    ''' <summary>
    ''' Must hold its final value before the handle is created, because the
    ''' HandleCreatingFirstRuntime handler reads it once to build the layout.
    ''' EnablenLaut_TypFieldValue reads it again later.
    ''' </summary>
    Public Property _TypImportSource As TypImportSourceEnum


    ''' <summary>
    ''' Reaches into the list control of the parent form, so this works only while the control is
    ''' hosted on an ImportVorlageForm.
    ''' </summary>
    Private ReadOnly Property GvVorlage As Grid.TView
        Get
            Return Me.FormImportVorlage.UcImportVorlageLst1.GvVorlage
        End Get
    End Property

    ' wird über das Event Saved von RsXPObject gesetzt
    Private _Current_TypImportTarget As TypImportTargetEnum? = Nothing
    ''' <summary>
    ''' With nullable values, = yields Nothing if either side is Nothing, and If treats that as
    ''' False. The setter therefore exits only when both sides hold the same non-null value. For
    ''' example, Nothing assigned over Nothing still runs DoFillComboSpalten.
    ''' </summary>
    Private Property Current_TypImportTarget As TypImportTargetEnum?
        Get
            Return Me._Current_TypImportTarget
        End Get
        Set(value As TypImportTargetEnum?)
            If Me._Current_TypImportTarget = value Then Exit Property
            Me._Current_TypImportTarget = value
            Me.DoFillComboSpalten
        End Set
    End Property

#End Region
    ''' <summary>
    ''' Order matters here: the columns and editors must exist before AnpassenWoDrin, which looks up
    ''' the DbSourceFieldName column's ColumnEdit. Appending the source type name to the layout key
    ''' keeps the Text and Datenbank variants apart.
    ''' </summary>
    Private Sub ucImportVorlageField_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
        Me.LayProv.DoAppendTextToKey(Me._TypImportSource.ToString)
        Me.InitViewAndEditors
        Me.AnpassenWoDrin

        ' Fills the radio group items from the values of TypFieldValueEnum.
        FktRadioGroup.Enum_Values_Auf_Items(Of TypFieldValueEnum)({Me.TypFieldValue})
    End Sub
    ''' <summary>
    ''' First takes over the template that is already focused in the list, then subscribes to later
    ''' focus changes. The ?. operators only guard the initial read; the AddHandler through
    ''' GvVorlage still needs the form and the list to be present.
    ''' </summary>
    Private Sub ucImportVorlageField_LoadFirstRuntime(Sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime

        DrFocusedVorlage = Me.FormImportVorlage?.UcImportVorlageLst1?.DrFocused
        AddHandler Me.GvVorlage.FocusedRowObjectChanged, AddressOf GvVorlage__FocusedRowObjectChanged
    End Sub

    ''' <summary>
    ''' View und Editors initialisieren
    ''' </summary>
    Private Sub InitViewAndEditors()
        ' BeginUpdate and EndUpdate wrap all column and navigator setup, so the view is redrawn
        ' only once.
        Dim View As Grid.TView = Me.GvImportVorlageField
        '==================================================================
        View.BeginUpdate
        ExtensionsGridView.Init_Allow(View, True, True, DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom, True, False)
        '==================================================================

        '==================================================================
        ' Spalten dem View hinzufügen
        Dim lstGci As List(Of FktColumnInfoGridView.ColumnInfoGridColumn) = FktColumnInfoGridView.PopulateGridColumnsFromColumnInfos(Of ImportVorlageField)(Me.GvImportVorlageField, Nothing, Nothing)

        Dim layoutControlitemColumnInfos As List(Of FktColumnInfoLayoutControl.LayoutControlItemColumnInfo) _
= FktColumnInfoLayoutControl.AssignColumnInfosToEditorsInLayoutControlGroups(Of ImportVorlageField)(New DevExpress.XtraLayout.LayoutControlGroup() {Me.lcgDetails}, Nothing, True)

        ' Liste der BaseEdits extrahieren
        Dim baseEdits As List(Of DevExpress.XtraEditors.BaseEdit) = ExtensionsLayoutControlHilfen.GetBaseEdits(layoutControlitemColumnInfos)

        ' BaseEdits an GridView binden
        Dim helper As New DorraLor.Dx.Helpers.BindBaseEditsToGridViewHelper(Me.GvImportVorlageField, baseEdits, True)
        '==================================================================

        '==================================================================
        'Commands hinzufügen
        With Me.NavImportVorlageField
            ' Ties the navigator to the field view, so its buttons act on that view and enable
            ' according to the EnablenWie value given for each button.
            .Control = Me.GvImportVorlageField

            ._Add_NavButtonAddNew("BtnAddNew", "neue Zeile erzeugen", -1, Nothing, False, DevExpress.XtraBars.BarItemPaintStyle.Standard, "", EnablenWie.EnabledIfEditable, Nothing)
            ._Add_ActionButtonCopy("CopyCurrent", 1, False, DevExpress.XtraBars.BarItemPaintStyle.Standard, Nothing, Nothing)

            ._Add_NavButtonDelete("BtnDeleteCurrentItem", "markierte Zeilen löschen", -1, Nothing, False, DevExpress.XtraBars.BarItemPaintStyle.Standard, "", EnablenWie.EnabledIfEditableAndFocusedRow, Nothing)
            ._Add_NavButtonDeleteAll("BtnDeleteAllItems", "alle Zeilen löschen", -1, Nothing, False, DevExpress.XtraBars.BarItemPaintStyle.Standard, "", EnablenWie.EnabledIfEditable, Nothing)
        End With

        ' Endupdate
        View.EndUpdate
    End Sub

    ''' <summary>
    ''' For Text sources, only the DB field item is hidden. For Datenbank sources, the text position
    ''' item is hidden and refresh and toolbar buttons are added. Any other source type changes
    ''' nothing here.
    ''' </summary>
    Private Sub AnpassenWoDrin()

        Select Case Me._TypImportSource
            Case TypImportSourceEnum.Text
                Me.lciDbSourceFieldName.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

            Case TypImportSourceEnum.Datenbank
                Me.lciTextPositionInSource1Base.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

                ' The detail editor and the grid column hold separate repository items, so both
                ' get the button. The For Each variable type requires both items to be
                ' RepositoryItemComboBox.
                For Each riCb As RepositoryItemComboBox In {Me.DbSourceFieldName.Properties, Me.GvImportVorlageField.Columns.ColumnByFieldName(NameOf(ImportVorlageField.DbSourceFieldName)).ColumnEdit}
                    Dim btn As DevExpress.XtraEditors.Controls.EditorButton = riCb.Buttons.FindByTag(TagRefreshDbFields, StringComparison.OrdinalIgnoreCase)
                    If btn Is Nothing Then
                        btn = New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Redo,
                                                   "füllt die List der Felder neu laut gespeicherter Abfrage")
                        riCb.Buttons.Add(btn)
                        AddHandler btn.Click, AddressOf Me.Btn_DbSourceFieldName_Click
                    End If
                Next

                ' CHECK und FillPopUp hinzufügen
                Dim posNav As Integer = Me.NavImportVorlageField._Hole_POS_Text

                Me.NavImportVorlageField._Add_BarButton("CHECK", "Test", posNav, My.Resources.check_16, True,
                                        DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph, "testet, ob alle angegebenen Feldnamen in der Datenbankabfrage enthalten sind",
                                        EnablenWie.EnabledIfFocusedRow, Nothing, Nothing)
                posNav += 1
                Me.NavImportVorlageField._Add_BarButton("FillPopUp", "Popup", posNav,
                                                        My.Resources.Fill_Down_16, False,
                                        DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph,
                                        "füllt das Popup-Menü für die Abfrage-Feldnamen neu laut aktueller Abfrage",
                                        EnablenWie.EnabledIfFocusedRow, Nothing, Nothing)

        End Select
    End Sub

#Region "Events Grid / Views und Handler"
    ''' <summary>
    ''' Reacts only to changes of TypFieldValue, so the detail layout switches as soon as the value
    ''' is edited, not only when the row focus changes.
    ''' </summary>
    Private Sub _DrFocused_ImportVorlageField_Changed(sender As Object, e As DevExpress.Xpo.ObjectChangeEventArgs) Handles _DrFocused_ImportVorlageField.Changed
        Try

            Select Case e.PropertyName
                Case NameOf(ImportVorlageField.TypFieldValue)
                    Me.EnablenLaut_TypFieldValue
            End Select

        Catch ex As Exception
            Dim i As Integer = 0
        End Try
    End Sub
    Private Sub GvImportVorlageField_FocusedRowObjectChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowObjectChangedEventArgs) Handles GvImportVorlageField.FocusedRowObjectChanged

        ' When no row is focused this becomes Nothing. EnablenLaut_TypFieldValue then leaves every
        ' value editor hidden.
        Me._DrFocused_ImportVorlageField = CType(e.Row, ImportVorlageField)
        Me.EnablenLaut_TypFieldValue
    End Sub

    ''' <summary>
    ''' This handler is attached by hand in LoadFirstRuntime, because the view belongs to the
    ''' sibling list control.
    ''' </summary>
    Private Sub GvVorlage__FocusedRowObjectChanged(Sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowObjectChangedEventArgs)
        ' Massgeblich ist das Event der View Vorlagenliste
        Me.DrFocusedVorlage = CType(e.Row, ImportVorlage)
    End Sub

    ''' <summary>
    ''' Event Saved aus DorraLor.Xpo.RsXPObject
    ''' </summary>
    Private Sub _DrFocusedVorlage_Saved(sender As Object, e As EventArgs) Handles _DrFocusedVorlage.Saved
        ' After a save the template's target type may have changed. The property setter refills
        ' the target-field lookups unless the old and new values are the same non-null value.
        Me.Current_TypImportTarget = Me._DrFocusedVorlage.TypImportTarget
    End Sub

    Private Sub Btn_DbSourceFieldName_Click(sender As Object, e As EventArgs)
        ' Runs through TrySub, which receives any exception DoFillComboDbSourceFieldNamesFromQuery
        ' rethrows with its added message.
        ExtensionsControlDx.TrySub(Me, AddressOf Me.DoFillComboDbSourceFieldNamesFromQuery, True, Nothing)
    End Sub

    Private Sub NavImportVorlageField_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles NavImportVorlageField.ItemClick
        ' These items exist only for Datenbank sources, so other sources never reach these cases.
        Select Case e.Item.Name
            Case "CHECK"
                ExtensionsControlDx.TrySub(Me, AddressOf Me.DoCheckDbSourceFieldNamesOK, True, Nothing)
                Exit Sub
            Case "FillPopUp"
                ExtensionsControlDx.TrySub(Me, AddressOf Me.DoFillComboDbSourceFieldNamesFromQuery, True, Nothing)
        End Select
    End Sub
    Private Sub btnEditFormel_Click(sender As Object, e As EventArgs) Handles btnEditFormel.Click
        ExtensionsControlDx.TrySub(Me, AddressOf Me.DoExpressionEdit, True, Nothing)
    End Sub
    Private Sub btnTestFormel_Click(sender As Object, e As EventArgs) Handles btnTestFormel.Click
        ExtensionsControlDx.TrySub(Me, AddressOf Me.DoExpressionTestSyntax, True, Nothing)
    End Sub

#End Region

#Region "Laut Events"
    ''' <summary>
    ''' The order is deliberate. The target type is set first so the lookups are refilled. The
    ''' source-field combo is then cleared, because its names came from the previous template's
    ''' query. Last, the grid is rebound; a Nothing template leaves it without a data source.
    ''' </summary>
    Private Sub DoChangedRowVorlage()

        If Me.DrFocusedVorlage Is Nothing Then
            Me.Current_TypImportTarget = Nothing
        Else
            Me.Current_TypImportTarget = Me.DrFocusedVorlage.TypImportTarget
        End If

        Me.SetComboDbColumns(Nothing)

        Me.GrdImportVorlageField.DataSource = Me.DrFocusedVorlage?.Felder

    End Sub

#End Region
    ''' <summary>
    ''' Reads TypImportTarget from the template directly rather than from Current_TypImportTarget. A
    ''' null target makes ItemByTypImportTarget return Nothing, which empties both lookups.
    ''' </summary>
    Private Sub DoFillComboSpalten()
        Dim drV As ImportVorlage = Me.DrFocusedVorlage
        If drV Is Nothing Then Exit Sub

        Dim lstComboSpalten As ComboSpaltenLst = Me.ComboSpaltenAll.ItemByTypImportTarget(drV.TypImportTarget)

        For Each riLookUp As RepositoryItemLookUpEdit In {Me.TargetFieldName.Properties,
                                                          CType(GvImportVorlageField.Columns.ItemByFieldName("TargetFieldName").ColumnEdit, RepositoryItemLookUpEdit)}
            riLookUp.DataSource = lstComboSpalten
        Next

    End Sub

    ''' <summary>
    ''' fillt die Combobox DbSourceFieldName mit Feldnamen, die in der jeweiligen Import-Datenbank-Abfrage durch Testen erechnet werden<br/>
    ''' </summary>
    Private Sub DoFillComboDbSourceFieldNamesFromQuery()
        ' The open cell editor is closed before the combo items are replaced underneath it.
        Dim drVorlage As ImportVorlage = Me.DrFocusedVorlage
        If drVorlage Is Nothing Then Exit Sub
        ' verhindern Bindungsfehler
        Me.GvImportVorlageField.CloseEditor()

        Try

            ' Runs the template's stored query against its own connection string. The result
            ' column names, sorted alphabetically, become the combo items, and a message reports
            ' their count. If the query fails, the combo is left as it was and the exception is
            ' rethrown with a prefixed text.
            Dim rt As DevExpress.DataAccess.Native.Sql.ResultTable _
                = FktSqlQuery.DoExecuteSqlDataSource(drVorlage.DbConnectionString, "Import", drVorlage.DbQueryXml, True, Nothing, Nothing).ResultTable

            Dim lst As New List(Of String)
            For Each col As DevExpress.DataAccess.Native.Sql.ResultColumn In rt.Columns
                lst.Add(col.Name)
            Next
            lst.Sort()

            Me.SetComboDbColumns(lst)

            mFktDirekt.MsgDX(Me, $"Es wurden {lst.Count} Feldnamen geselesen.", MessageBoxIcon.Information, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ExtensionsException.InsertExMessage(ex, "Daten können für die aktuelle Abfrage nicht abgefufen werden.", vbCrLf)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Check, ob  Feldnamen in der Abfra enthahlten sind
    ''' </summary>
    Private Sub DoCheckDbSourceFieldNamesOK()
        ' ValidateChildren commits pending detail edits before Felder is read. Only rows with Use
        ' set and TypFieldValue Datenquelle are checked. If there are none, a message is shown and
        ' no query runs.
        Dim drV As ImportVorlage = Me.DrFocusedVorlage
        If drV Is Nothing Then Exit Sub

        Me.ValidateChildren

        Dim lst As New List(Of String)
        For Each dri As ImportVorlageField In drV.Felder
            If dri.Use Then
                If dri.TypFieldValue = TypFieldValueEnum.Datenquelle Then
                    lst.Add(dri.DbSourceFieldName)
                End If
            End If
        Next

        If lst.Count = 0 Then
            mFktDirekt.MsgDX(Me, $"Es sind keine zu importierenden Felder angegeben.", MessageBoxIcon.Information, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Dim lstFn As New List(Of String)

        ' The query XML is taken here from GetDatabaseQuery's DxQueryXml. Each name that
        ' ItemByName does not find is collected; for example, the names A, B and C against a query
        ' returning A and C report only B.
        Dim DbQuery As DorraLor.Daten.DatabaseQuery = Me.DrFocusedVorlage.GetDatabaseQuery
        Dim rt As DevExpress.DataAccess.Native.Sql.ResultTable _
            = FktSqlQuery.DoExecuteSqlDataSource(drV.DbConnectionString, "Import", DbQuery.DxQueryXml, True, Nothing, Nothing).ResultTable

        For Each fieldName As String In lst
            Dim col As DevExpress.DataAccess.Native.Sql.ResultColumn = rt.Columns.ItemByName(fieldName)
            If col Is Nothing Then
                lstFn.Add(fieldName.HK1)
            End If
        Next

        If lstFn.Count <> 0 Then
            Dim msg As String = $"Die folgenden Feldnamen sind in der Abfrage nicht vorhanden{ExtensionsString.X2(vbCrLf)}{lstFn.GetTextToStrings(";")}"
            mFktDirekt.MsgDxEx(Me, msg)
        Else
            ExtensionsIWin32Window.MsgDX(Me, "OK.", MessageBoxIcon.Information, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
        End If


    End Sub

    ''' <summary>
    ''' The column list offered depends on the template's source. Text offers
    ''' FieldMaxTextColumnsCountExpression string columns, numbered from 1 and named by
    ''' GetExpressionFieldname. Datenbank offers the query's result columns with their types. Any
    ''' other source offers no columns.
    ''' </summary>
    Private Sub DoExpressionEdit()
        Dim drFocused As ImportVorlageField = Me._DrFocused_ImportVorlageField
        If drFocused Is Nothing Then Exit Sub


        Using exEditor As New DorraLor.Dx.Forms.fExpressionEditor
        Dim lst As List(Of ColumnInfo) = New List(Of ColumnInfo)

        Select Case Me.DrFocusedVorlage.TypImportSource
            Case TypImportSourceEnum.Text
                For i As Integer = 1 To Co.FieldMaxTextColumnsCountExpression
                    Dim ci As New ColumnInfo
                    ci.Category = "Spalten"
                    ci.Name = FktAllg.GetExpressionFieldname(i)
                    ci.Description = $"die Spalte {i}"
                    ci.Type = GetType(String)
                    lst.Add(ci)
                Next

            Case TypImportSourceEnum.Datenbank
                Dim rt As DevExpress.DataAccess.Native.Sql.ResultTable
                Try

                    rt = FktSqlQuery.DoExecuteSqlDataSource(Me.DrFocusedVorlage.DbConnectionString, "Import", Me.DrFocusedVorlage.DbQueryXml, True, Nothing).ResultTable

                    Dim lstColumns As New List(Of String)
                    For Each col As DevExpress.DataAccess.Native.Sql.ResultColumn In rt.Columns
                        Dim ci As New ColumnInfo
                        ci.Category = "Fields"
                        ci.Name = col.Name
                        ci.Type = col.PropertyType
                        lst.Add(ci)
                    Next

                Catch ex As Exception
                    ExtensionsException.InsertExMessage(ex, "Daten können für die aktuelle Abfrage nicht abgefufen werden.", vbCrLf)
                    Throw
                End Try

        End Select

        exEditor.TExpressionEditor1.ExpressionEditorControl.Context.Columns.AddRange(lst)
        ' The editor opens with the row's current expression. The expression is written back and
        ' the row saved only when the dialog reports Uebernommen; otherwise the edit is discarded.
        exEditor.TExpressionEditor1.ExpressionEditorControl.Expression = Me._DrFocused_ImportVorlageField.ExpressionString
        exEditor.ShowDialog(Me)
        If exEditor.Uebernommen Then
            Me._DrFocused_ImportVorlageField.ExpressionString = exEditor.TExpressionEditor1.ExpressionEditorControl.Expression
            Me._DrFocused_ImportVorlageField.Save
        End If
        End Using
    End Sub

    ''' <summary>
    ''' Fills an empty data row with demo values for every column and evaluates the expression
    ''' against it. The OK message appears only if DoEvaluate does not throw; an error propagates to
    ''' TrySub instead. The evaluated value itself is not shown.
    ''' </summary>
    Private Sub DoExpressionTestSyntax()
        Dim drFocused As ImportVorlageField = Me._DrFocused_ImportVorlageField
        If drFocused Is Nothing Then Exit Sub

        Dim ev As Formeln.EvaluatorAndDrv = Me._DrFocused_ImportVorlageField.GetEvaluatorMitEmptyDatakRowView
        ev.DataRowView.Row.SetValueDemoToAllColumnsLautDataType(Nothing)

        Dim obj As Object = ev.DoEvaluate
        mFktDirekt.MsgDX(Me, "Ok", MessageBoxIcon.Information, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)

    End Sub

    ''' <summary>
    ''' Applies the same name list to the detail combo and the grid column combo.
    ''' DoChangedRowVorlage passes Nothing here whenever the template changes.
    ''' </summary>
    Private Sub SetComboDbColumns(Lst As IEnumerable(Of String))
        Dim rps As RepositoryItemComboBox() = {Me.DbSourceFieldName.Properties,
                                              CType(Me.GvImportVorlageField.Columns.ItemByFieldName(NameOf(ImportVorlageField.DbSourceFieldName)).ColumnEdit, RepositoryItemComboBox)}
        FktRpiCombo.Fill_Texte(rps, Lst, DevExpress.XtraEditors.Controls.TextEditStyles.Standard)
    End Sub

    ''' <summary>
    ''' All five value items are hidden first, then the ones matching the row's type are shown.
    ''' FesterWert shows the fixed text and the spacer. Expression shows the expression group.
    ''' Datenquelle shows either the DB field or the text position, depending on the source, plus
    ''' the spacer. With no focused row, everything stays hidden.
    ''' </summary>
    Private Sub EnablenLaut_TypFieldValue()
        Me.LacImportVorlageField.BeginUpdate

        FktLayoutControl.Visiblen(False,
                                  Me.lciTextPositionInSource1Base, Me.lciDbSourceFieldName, Me.lciFixValueText, Me.lcgAusdruck, Me.EmptySpaceItem1)

        If Me._DrFocused_ImportVorlageField IsNot Nothing Then
            Select Case Me._DrFocused_ImportVorlageField.TypFieldValue
                Case TypFieldValueEnum.FesterWert
                    Me.lciFixValueText.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                    Me.EmptySpaceItem1.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

                Case TypFieldValueEnum.Expression
                    Me.lcgAusdruck.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

                Case TypFieldValueEnum.Datenquelle
                    If Me._TypImportSource = TypImportSourceEnum.Datenbank Then
                        Me.lciDbSourceFieldName.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                    Else
                        Me.lciTextPositionInSource1Base.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                    End If
                    Me.EmptySpaceItem1.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            End Select
        End If

        Me.LacImportVorlageField.EndUpdate
    End Sub

    '' ##########################################################################################
#Region "XClassesHelper"
    ' Spaltennamen und FeldnamenFeldnamen für importziel TypImportTargetEnum im Rechnungstyp
    Friend Class ComboSpalten
        Inherits SortedDictionary(Of TypImportTargetEnum, ComboSpaltenLst)

        ''' <summary>
        ''' Builds a list lazily on the first request for each target and returns the same instance
        ''' on later requests. A null target returns Nothing and adds nothing.
        ''' </summary>
        Public Function ItemByTypImportTarget(TypImportTarget As TypImportTargetEnum?) As ComboSpaltenLst
            If TypImportTarget Is Nothing Then Return Nothing
            If Not Me.ContainsKey(TypImportTarget.Value) Then
                Dim lstSpalten As New ComboSpaltenLst(TypImportTarget.Value)
                Me.Add(TypImportTarget.Value, lstSpalten)
            End If
            Return Me(TypImportTarget.Value)
        End Function

    End Class

    ''' <summary>
    ''' Liste der nutzbaren Spalten und deren Caption für den aktuellen Import-Rechnungstyp (für Combo DatabaseTarget)<br/>
    ''' </summary>
    Friend Class ComboSpaltenLst
        Inherits List(Of ComboSpaltenItem)
        Friend ReadOnly TypImportTarget As TypImportTargetEnum

        ''' <summary>
        ''' Collects the public instance properties carrying the Import attribute on the type mapped
        ''' to the target. Sort then orders them by Caption through CompareTo.
        ''' </summary>
        Public Sub New(TypImportTarget As TypImportTargetEnum)
            Me.TypImportTarget = TypImportTarget

            Dim t As Type = FktAllg.GetTypeForTypImportTarget(TypImportTarget)
            Dim lstPis As Reflection.PropertyInfo() = FktClasses.GetProperties_Fuer_Attribute(Of DorraLor.Attributes.Import)(t, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
            For Each pi As Reflection.PropertyInfo In lstPis
                Me.Add(New ComboSpaltenItem(pi))
            Next

            Me.Sort
        End Sub

        Public Function GetItemByPropertyName(PropertyName As String) As ComboSpaltenItem
            ' FindFirst returns the first match. Because Caption is set to the property name, both
            ' lookups find the same item for the same text.
            Return Me.FindFirst(Function(x) x.PI.Name = PropertyName)
        End Function
        Public Function GetItemByCaption(Caption As String) As ComboSpaltenItem
            Return Me.FindFirst(Function(x) x.Caption = Caption)
        End Function

    End Class

    Friend Class ComboSpaltenItem
        Implements IComparable(Of ComboSpaltenItem)
        ''' <summary>
        ''' Uses culture-sensitive String.CompareTo on the captions. A Nothing argument would throw
        ''' here.
        ''' </summary>
        Public Function CompareTo(other As ComboSpaltenItem) As Integer Implements IComparable(Of ComboSpaltenItem).CompareTo
            Return Me.Caption.CompareTo(other.Caption)
        End Function
        ''' <summary>
        ''' PropertyInfo für Feldnamen (Targetfeldname)  im Rechnungstyp der Quelle (Selektierte Rechnung in Rechnungsliste)
        ''' </summary>
        Public Property PI As Reflection.PropertyInfo

        ''' <summary>
        ''' Caption, FeldName and ToString all return the property name; only TypeCaption reads
        ''' something else, the property type.
        ''' </summary>
        Public ReadOnly Property Caption As String
        Public Sub New(PI As Reflection.PropertyInfo)
            Me.PI = PI
            Me.Caption = PI.Name
        End Sub
        Public ReadOnly Property FeldName As String
            Get
                Return PI.Name
            End Get
        End Property
        Public ReadOnly Property TypeCaption As String
            Get
                Return PI.PropertyType.GetTypeCaption
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Me.PI.Name
        End Function
    End Class

#End Region


End Class

End Namespace
