' Takes the rows accepted in the first import step and turns each into a new object of the
' configured target type. Each object is either appended to the project's materials, blancs or
' cuts, or handed to event handlers for saving to the database. DoImportResult wraps the work in
' the project's begin/end update and raises ImportStarted and ImportFinished, the second even on
' failure. A run picks a TargetInfos for the target type and may clear the project list. Then, per
' row, it creates an item, lets handlers fill defaults and copies the column values. Finally it
' either saves the item through NeedToSaveImportesDatabaseRows, or counts it and may create a
' missing material.
Imports CutOptiOnlineObjects
Imports RensaBex.OptiObjects
Imports DorviNix.Helpers
Imports System.Runtime.CompilerServices

Namespace Actions


Partial Public Class ImportStep2

#Region "Subklassen"


    ''' <summary>
    ''' Input of one run; the same instance goes into every event args raised during it, so handlers
    ''' reach the project and options through it.
    ''' </summary>
    Public Class CurrentValues

        Public Property Project As OptiOnlineProject
        Public Property OptionsStep2 As OptionsImport
        Public Property RowsToImport As List(Of DataRow)
        Public Property ImportVorlageRow As DatenXpo.ImportVorlage

    End Class

    ''' <summary>
    ''' RowsCountImported counts project rows and database rows reported Saved;
    ''' RowsCountWasAvailable counts database rows reported NotSaved.
    ''' </summary>
    Public Class ResultStep2

        Public Property RowsCountDeleted As Integer
        Public Property RowsCountImported As Integer
        Public Property RowsCountWasAvailable As Integer

    End Class

    ''' <summary>
    ''' Raised in this order: ImportStarted once, then for each row NeedDefaultValues (only with
    ''' AssignDefaultValuesBeforeImport), SetValue2ToNewItemBefore and SetValue2ToNewItemAfter, and
    ''' ImportFinished once at the end, also after an exception.
    ''' </summary>
    Public Enum ActionStep2Enum
        ImportStarted
        ImportFinished
        NeedDefaultValues
        SetValue2ToNewItemBefore
        SetValue2ToNewItemAfter
    End Enum

    Public Class ActionStep2EventArgs
        Inherits EventArgs
        ''' <summary>
        ''' The Friend setters let handlers read but not change Action and SourceRow.
        ''' </summary>
        Private _Action As ActionStep2Enum
        Public ReadOnly Property Step1Result As ImportStep1.ImportResult
        Public ReadOnly Property CurrentValues As CurrentValues
        Public Property Action As ActionStep2Enum
            Get
                Return _Action
            End Get
            Friend Set(value As ActionStep2Enum)
                _Action = value
            End Set
        End Property
        ''' <summary>
        ''' Nothing for ImportStarted and ImportFinished, otherwise the item being built for the
        ''' current row.
        ''' </summary>
        Public ReadOnly Property NewItem As Object
        ''' <summary>
        ''' Set only for the two SetValue2ToNewItem events; for the other actions it stays Nothing.
        ''' </summary>
        Private _SourceRow As DataRow
        Public Property SourceRow As DataRow
            Get
                Return _SourceRow
            End Get
            Friend Set(value As DataRow)
                _SourceRow = value
            End Set
        End Property
        Public Sub New(Step1Result As ImportStep1.ImportResult,
                       CurrentValues As CurrentValues,
                       Action As ActionStep2Enum,
                       NewItem As Object)
            _Step1Result = Step1Result
            _CurrentValues = CurrentValues
            Me.Action = Action
            _NewItem = NewItem
        End Sub
    End Class

    ''' <summary>
    ''' Raised once per row in a database import after the item is filled; the handler must persist
    ''' CurrentImportedRow and set SaveResult, which decides which Result counter grows.
    ''' </summary>
    Public Class NeedToSaveImportesDatabaseRowsEventArgs
        Inherits EventArgs
        Public ReadOnly Property CurrentValues As CurrentValues
        Public ReadOnly Property TargetInfos As TargetInfos
        Public Property SaveResult As SaveResultEnum = SaveResultEnum.None
        Public ReadOnly Property CurrentImportedRow As Object
            Get
                Return TargetInfos.CurrentTargetItem
            End Get
        End Property
        Public ReadOnly Property ImportedType As Type
            Get
                Return TargetInfos.Type
            End Get
        End Property
        ''' <summary>
        ''' The enum converts to Boolean by its number: None (0) gives False, Saved and NotSaved
        ''' give True, so a handler signals handling just by setting SaveResult.
        ''' </summary>
        Public ReadOnly Property Handled As Boolean
            Get
                Return SaveResult
            End Get
        End Property
        Public Sub New(CurrentValues As CurrentValues, TargetInfos As TargetInfos)
            _CurrentValues = CurrentValues
            _TargetInfos = TargetInfos
        End Sub
        Public Enum SaveResultEnum
            None
            Saved
            NotSaved
        End Enum

    End Class

    ''' <summary>
    ''' Raised when a blanc or cut refers to a material key the project lacks; a handler may adjust
    ''' or replace NewMaterial, which is added afterwards, or set Handled to True so nothing is
    ''' added.
    ''' </summary>
    Public Class NeedNewMaterialInfoEventArgs
        Inherits EventArgs
        Public ReadOnly Property CurrentValues As CurrentValues
        Public ReadOnly Property TargetInfos As TargetInfos
        Public ReadOnly Property SourceItem As RensaBex.Base.SourceItem
        Public ReadOnly Property Project As OptiOnlineProject
            Get
                Return CurrentValues.Project
            End Get
        End Property
        Public ReadOnly Property OptionsImport As OptionsImport
            Get
                Return CurrentValues.OptionsStep2
            End Get
        End Property
        Public Property Handled As Boolean
        Public Property NewMaterial As OptiOnlineMaterial
        Public Sub New(CurrentValues As CurrentValues, TargetInfos As TargetInfos, SourceItem As RensaBex.Base.SourceItem, NewMaterial As OptiOnlineMaterial)
            _CurrentValues = CurrentValues
            _TargetInfos = TargetInfos
            _SourceItem = SourceItem
            Me.NewMaterial = NewMaterial
        End Sub
    End Class

#End Region

    Public Event ActionStep2 As EventHandler(Of ActionStep2EventArgs)

    Private Sub OnActionStep2(e As ActionStep2EventArgs)
        RaiseEvent ActionStep2(Me, e)
    End Sub

    Public Event NeedToSaveImportesDatabaseRows As EventHandler(Of NeedToSaveImportesDatabaseRowsEventArgs)
    Friend Sub OnNeedToSaveImportesDatabaseRows(e As NeedToSaveImportesDatabaseRowsEventArgs)
        RaiseEvent NeedToSaveImportesDatabaseRows(Me, e)
    End Sub

    Public Event NeedNewMaterialInfo As EventHandler(Of NeedNewMaterialInfoEventArgs)
    Friend Sub OnNeedNewMaterialInfo(e As NeedNewMaterialInfoEventArgs)
        RaiseEvent NeedNewMaterialInfo(Me, e)
    End Sub

    ''' <summary>
    ''' Created once per instance and never reset: RowsCountDeleted is assigned, but the other two
    ''' counters keep growing over several DoImportResult calls on the same object.
    ''' </summary>
    Private _Result As New ResultStep2
    Public ReadOnly Property Result As ResultStep2
        Get
            Return _Result
        End Get
    End Property

    ''' <summary>
    ''' Chosen anew by DoItInTry for each run and used by every following step and event args; it
    ''' holds the target list and the item under construction.
    ''' </summary>
    Private TargetInfos As TargetInfos


    ''' <summary>
    ''' The Finally part ends the update and raises ImportFinished whether the run succeeds or
    ''' throws; the exception still reaches the caller.
    ''' </summary>
    Public Sub DoImportResult(Step1Result As ImportStep1.ImportResult, CurrentValues As CurrentValues)
        Try
            Dim evArgs = New ActionStep2EventArgs(Step1Result, CurrentValues, ActionStep2Enum.ImportStarted, Nothing)
            OnActionStep2(evArgs)
            CurrentValues.Project?.OnBeginEndUpdate(True)
            DoItInTry(Step1Result, CurrentValues)
        Catch ex As Exception
            Throw
        Finally
            CurrentValues.Project?.OnBeginEndUpdate(False)
            Dim evArgs = New ActionStep2EventArgs(Step1Result, CurrentValues, ActionStep2Enum.ImportFinished, Nothing)
            OnActionStep2(evArgs)
        End Try
    End Sub

    Private Sub DoItInTry(Step1Result As ImportStep1.ImportResult, CurrentValues As CurrentValues)
        ' Project targets append straight into the project's lists; the two database targets get a
        ' fresh empty list, so imported items stay local until a handler saves them.
        Select Case Step1Result.DrVorlage.TypImportTarget
            Case En.TypImportTargetEnum.Material
                TargetInfos = New TargetInfos(CurrentValues.Project.Source.Materials _
                                , GetType(OptiOnlineMaterial))
            Case En.TypImportTargetEnum.Rohling
                TargetInfos = New TargetInfos(CurrentValues.Project.Source.Blancs _
                            , GetType(OptiOnlineSourceBlanc))
            Case En.TypImportTargetEnum.Zuschnitt
                TargetInfos = New TargetInfos(CurrentValues.Project.Source.Cuts _
                            , GetType(OptiOnlineSourceCut))
            Case En.TypImportTargetEnum.MaterialDb
                TargetInfos = New TargetInfos(New List(Of PriviNixDatabase.CutOptiData.MaterialDb) _
                            , GetType(PriviNixDatabase.CutOptiData.MaterialDb))
            Case En.TypImportTargetEnum.SourceItemDb
                TargetInfos = New TargetInfos(New List(Of PriviNixDatabase.CutOptiData.SourceItemDb) _
                            , GetType(PriviNixDatabase.CutOptiData.SourceItemDb))
            Case Else
                Throw New DorraLor.Ex.ExceptionInfo("Typ nicht bekannt")
        End Select

        ' Old values are cleared only when the target lives in the project, so a database import
        ' never empties anything.
        Dim TypImportTargetHolder = FktAllg.GetTypImportTargetHolder(Step1Result.DrVorlage.TypImportTarget)
        If TypImportTargetHolder = En.TypImportTargetHolderEnum.Project Then
            CheckAndDoDeleteOldValues(Step1Result, CurrentValues)
        End If

        DoImportRows(Step1Result, CurrentValues)

    End Sub

    Private Sub CheckAndDoDeleteOldValues(Step1Result As ImportStep1.ImportResult, CurrentValues As CurrentValues)
        If Not CurrentValues.OptionsStep2.ClearBeforeImport Then
            Exit Sub
        End If

        ' Count is read before Clear: a list of 12 entries gives RowsCountDeleted 12. Without
        ' ClearBeforeImport the counter keeps its earlier value.
        Dim List = TargetInfos.TargetList
        Result.RowsCountDeleted = List.Count
        List.Clear()
    End Sub


    Private Sub DoImportRows(Step1Result As ImportStep1.ImportResult, CurrentValues As CurrentValues)
        ' The column list comes from the first row's table, so with no rows there is nothing to
        ' read; counters stay unchanged.
        If CurrentValues.RowsToImport.Count = 0 Then
            Exit Sub
        End If

        Dim ColsImports As New List(Of ImportStep1.TbImport.ColImport)
        ' Only columns of type ColImport are copied, and every row is taken to belong to the same
        ' table as the first one.
        For Each ColImportObj In CurrentValues.RowsToImport(0).Table.Columns
            Dim ColImport = TryCast(ColImportObj, ImportStep1.TbImport.ColImport)
            If ColImport IsNot Nothing Then
                ColsImports.Add(ColImport)
            End If
        Next
        ' Database or project mode is read from the options here, while DoItInTry derives the
        ' holder from the template.
        Dim IsDbImport = CurrentValues.OptionsStep2.TypImportTargetHolder = En.TypImportTargetHolderEnum.Database


        '-- Import der Daten starten
        TargetInfos.NewItemList.Clear()
        ' NewItemList, cleared just before, collects every item of this run. With three database
        ' rows reported Saved, Saved, NotSaved, the run gives RowsCountImported 2 and
        ' RowsCountWasAvailable 1.
        For Each row In CurrentValues.RowsToImport
            TargetInfos.CurrentTargetItem = TargetInfos.GetNewItem

            CheckAndSetStandardWerte(Step1Result, CurrentValues)

            UebernehmenImportValues(Step1Result, CurrentValues, ColsImports, row)

            TargetInfos.NewItemList.Add(TargetInfos.CurrentTargetItem)
            If IsDbImport Then
                Dim NeedSave = SaveToDatabase(CurrentValues)
                Select Case NeedSave.SaveResult
                    Case NeedToSaveImportesDatabaseRowsEventArgs.SaveResultEnum.Saved
                        Result.RowsCountImported += 1
                    Case NeedToSaveImportesDatabaseRowsEventArgs.SaveResultEnum.NotSaved
                        Result.RowsCountWasAvailable += 1
                End Select
            Else
                Result.RowsCountImported += 1
                ' Runs after the values were copied, so the check sees the item's final
                ' MaterialKey.
                DoCheckMaterialImportFuerProjekt(CurrentValues)
            End If
        Next

    End Sub

    Private Sub DoCheckMaterialImportFuerProjekt(CurrentValues As CurrentValues)
        If Not CurrentValues.OptionsStep2.CreateMaterialInProject Then
            Exit Sub
        End If
        If Not FktAllg.IsBlancOrCut(CurrentValues.ImportVorlageRow.TypImportTarget) Then
            Exit Sub
        End If

        Dim SourceItem = TryCast(TargetInfos.CurrentTargetItem, RensaBex.Base.SourceItem)
        If SourceItem Is Nothing Then
            Exit Sub
        End If
        ' Blancs or cuts without a material key need no material.
        If SourceItem.MaterialKey = "" Then
            Exit Sub
        End If

        ' The key match is exact and case-sensitive, so "abc" does not find material "ABC" and a
        ' second material is created. A later row with the same key finds the material added for
        ' an earlier row, unless a handler set Handled without adding it.
        Dim Material = CurrentValues.Project.Source.Materials _
            .FirstOrDefault(Function(x) String.Equals(x.Key, SourceItem.MaterialKey))
        If Material Is Nothing Then
            ' Defaults a handler sees and may change: two-dimensional, cut width 0.
            Dim NewMaterial = New OptiOnlineMaterial
            NewMaterial.Key = SourceItem.MaterialKey
            NewMaterial.Dimension = IOptiObjects.DimensionEnum.zweiDimensional
            NewMaterial.CutWidth = 0
            Dim EvArg = New NeedNewMaterialInfoEventArgs(CurrentValues, TargetInfos, SourceItem, NewMaterial)
            OnNeedNewMaterialInfo(EvArg)
            If Not EvArg.Handled Then
                ' The NewMaterial from the event args, possibly replaced by a handler, is added,
                ' and OnlyOneMaterialUse is set to False.
                EvArg.Project.Source.Materials.Add(EvArg.NewMaterial)
                EvArg.Project.Source.OnlyOneMaterialUse = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Throws when no handler set SaveResult to Saved or NotSaved, so a database import cannot
    ''' proceed without a saving handler.
    ''' </summary>
    Private Function SaveToDatabase(CurrentValues As CurrentValues) As NeedToSaveImportesDatabaseRowsEventArgs
        Dim EvArgs = New NeedToSaveImportesDatabaseRowsEventArgs(CurrentValues, TargetInfos)
        OnNeedToSaveImportesDatabaseRows(EvArgs)
        If Not EvArgs.Handled Then
            Dim Msg = "Handled muß True gesetzt werden bei Database-Import (wegen Sessionangabe)"
            Throw New Exception(Msg)
        End If
        Return EvArgs
    End Function

    Private Sub CheckAndSetStandardWerte(Step1Result As ImportStep1.ImportResult, CurrentValues As CurrentValues)
        If Not CurrentValues.OptionsStep2.AssignDefaultValuesBeforeImport Then
            Exit Sub
        End If

        ' The handler gets the fresh item before any imported value; row values then overwrite
        ' these defaults, except where the cell is DBNull.
        Dim evArgs = New ActionStep2EventArgs(Step1Result, CurrentValues, ActionStep2Enum.NeedDefaultValues, TargetInfos.CurrentTargetItem)
        OnActionStep2(evArgs)
    End Sub

    ''' <summary>
    ''' Copies the imported values of one row into CurrentTargetItem (column name = target property
    ''' name) and puts the item into the target list. An empty value (DBNull) keeps the item's
    ''' value. Handlers get SetValue2ToNewItemBefore and ...After with the source row.
    ''' </summary>
    Private Sub UebernehmenImportValues(Step1Result As ImportStep1.ImportResult, CurrentValues As CurrentValues,
                                        ColsImports As List(Of ImportStep1.TbImport.ColImport), Row As DataRow)
        Dim evArgs = New ActionStep2EventArgs(Step1Result, CurrentValues, ActionStep2Enum.SetValue2ToNewItemBefore, TargetInfos.CurrentTargetItem)
        evArgs.SourceRow = Row
        OnActionStep2(evArgs)

        For Each ColImport In ColsImports
            ' The row is indexed by the DataColumn object itself.
            Dim Value = Row(ColImport)
            If Value Is DBNull.Value Then Continue For
            TargetInfos(ColImport.ColumnName) = Value
        Next

        ' "Use" is set only when the import does not bring its own value for it.
        Const UseName As String = "Use"
        ' The column check ignores case, so a column named "USE" also keeps its own value.
        If CurrentValues.OptionsStep2.SetUseToTrue AndAlso TargetInfos.ContainsKey(UseName) _
            AndAlso Not ColsImports.Any(Function(x) String.Equals(x.ColumnName, UseName, StringComparison.OrdinalIgnoreCase)) Then
            TargetInfos(UseName) = True
        End If

        evArgs = New ActionStep2EventArgs(Step1Result, CurrentValues, ActionStep2Enum.SetValue2ToNewItemAfter, TargetInfos.CurrentTargetItem)
        evArgs.SourceRow = Row
        OnActionStep2(evArgs)

        ' The item joins TargetList only after the After event, so handlers see it completed but
        ' not yet listed.
        TargetInfos.TargetList.Add(TargetInfos.CurrentTargetItem)
    End Sub

End Class

End Namespace
