' Runs a two-step import from a chosen template into the open project. In step one, the template
' focused in UcImportGetVorlage1 and the Session are handed to ImportStep1. ImportStep1 may ask
' for files, which the form answers with a file dialog, and its result is shown in
' UcImportResult1. In step two, the rows the user selected in that grid go to ImportStep2,
' together with the template, project and Options. ImportStep2's events are re-raised as this
' form's own events, and a summary of the counts is shown at the end.
Imports CutOptiOnlineObjects
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports OpenFileDialog = System.Windows.Forms.OpenFileDialog
Imports DorraLor
Imports DorraLor.Dx.Forms
Imports DorraLor.Ex
Imports DorraLor.Extensions
Imports DorraLor.mFktDirekt
Imports DorviNix.Actions
Imports DorviNix.Actions.ImportStep1
Imports DorviNix.Actions.ImportStep2
Imports DorviNix.Controls

Namespace Forms

    Public Class ImportForm
        Inherits fBaseDx
        Public Sub New()
            InitializeComponent()
        End Sub
        ''' <summary>
        ''' Session must be set before reading a source, because DoQuelleLesen passes it to
        ''' ImportStep1; the project may stay Nothing, which IsOkCurrentProject reports.
        ''' </summary>
        Public Sub New(Session As DevExpress.Xpo.Session, OptionsImport As OptionsImport, OptiOnlineProject As OptiOnlineProject)
            Me.New()
            Me.Session = Session
            Options = OptionsImport.Clone(Of OptionsImport)
            Me.OptiOnlineProject = OptiOnlineProject
        End Sub
        ''' <summary>
        ''' These events are raised with the form as sender, so outer code subscribes once to the
        ''' form instead of to each ImportStep2 created per import run.
        ''' </summary>
        Public Event ClickedSaveOptionsToDefault As EventHandler
        Public Event ActionStep2 As EventHandler(Of ImportStep2.ActionStep2EventArgs)
        Public Event NeedToSaveImportesDatabaseRows As EventHandler(Of ImportStep2.NeedToSaveImportesDatabaseRowsEventArgs)
        Public Event NeedNewMaterialInfo As EventHandler(Of ImportStep2.NeedNewMaterialInfoEventArgs)

        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden),
            System.ComponentModel.Browsable(False)>
        Public Property Session As DevExpress.Xpo.Session

        Private _OptiOnlineProject As OptiOnlineProject
        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden),
            System.ComponentModel.Browsable(False)>
        Public Property OptiOnlineProject As OptiOnlineProject
            Get
                Return _OptiOnlineProject
            End Get
            Set(value As OptiOnlineProject)
                _OptiOnlineProject = value
            End Set
        End Property

        Friend ReadOnly Property IsOkCurrentProject As Boolean
            Get
                ' In the code shown, only the project label text depends on this check.
                Return Not OptiOnlineProject Is Nothing
            End Get
        End Property

        Private _Options As OptionsImport
        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden),
            System.ComponentModel.Browsable(False)>
        Public Property Options As OptionsImport
            Get
                ' Created on first read, so Options never returns Nothing even after the
                ' parameterless constructor.
                If _Options Is Nothing Then
                    _Options = New OptionsImport
                End If
                Return _Options
            End Get
            Set(value As OptionsImport)
                _Options = value
            End Set
        End Property


        Private Sub Me_LoadFirstRuntime(Sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
            If IsOkCurrentProject Then
                lblProjekt.Text = $"Projekt: {OptiOnlineProject.Source.ProjectName}"
            Else
                lblProjekt.Text = $"Projekt: kein Projekt geöffnet"
            End If

        End Sub

        Private Sub UcImportGetVorlage1_ClickedQuelleLesen() Handles UcImportGetVorlage1.ClickedQuelleLesen
            Me.TrySub(AddressOf DoQuelleLesen, True, Nothing)
        End Sub
        Private Sub UcImportResult1_ButtonClick(sender As Object, e As ucImportResult.ButtonClickEventArgs) Handles UcImportResult1.ButtonClick
            ' Only the two known button types start an action; any other button type returns
            ' without doing anything.
            Select Case e.TypButton
                Case ucImportResult.ButtonClickEventArgs.TypButtonEnum.SaveOptionsToDefault
                    Me.TrySub(AddressOf DoSaveOptionsToDefault, True, Nothing)
                Case ucImportResult.ButtonClickEventArgs.TypButtonEnum.Uebernehmen
                    Me.TrySub(AddressOf DoUebernehmen, True, Nothing)
                Case Else
                    Exit Sub
            End Select
        End Sub

        Private Sub EhNeedInfos(Sender As Object, e As ImportStep1.NeedInfosEventArgs)
            ' Dispatches on the runtime type of the event args; only file-path requests are
            ' answered, and other request kinds are left as raised.
            Select Case True
                Case TypeOf e Is NeedInfosFilePaths
                    Dim TypedEventArgs = DirectCast(e, NeedInfosFilePaths)
                    Dim Dialog As New OpenFileDialog
                    With Dialog
                        .CheckFileExists = True
                        .Multiselect = True
                        ' Pre-fills the dialog from the path returned by FirstOrNothingAs; for
                        ' example, C:\Imp\list.csv opens in C:\Imp with list.csv as the file name,
                        ' while an empty path leaves the dialog's defaults.
                        If TypedEventArgs.FilePathsToImport.Count > 0 Then
                            Dim LastPath = TypedEventArgs.FilePathsToImport.FirstOrNothingAs()
                            If Not LastPath = "" Then
                                .InitialDirectory = IO.Path.GetDirectoryName(LastPath)
                                .FileName = IO.Path.GetFileName(LastPath)
                            End If
                        End If
                        ' Any dialog result other than OK sets Cancel; the path list is replaced
                        ' only on OK, so cancelling keeps the previous list.
                        TypedEventArgs.Cancel = Not (.ShowDialog(Me) = DialogResult.OK)
                        If Not TypedEventArgs.Cancel Then
                            TypedEventArgs.FilePathsToImport = .FileNames
                        End If
                    End With
            End Select
        End Sub
        Private Sub DoQuelleLesen()
            Dim ImportVorlage = UcImportGetVorlage1.FocusedDrImportVorlage
            If ImportVorlage Is Nothing Then
                ' Without a focused template, nothing is read and an info-type exception is thrown
                ' to the caller.
                Throw New ExceptionInfo("Keine Vorlage gewählt", Typ.Info)
            End If
            Dim Parameter = New Parameter
            With Parameter
                .Session = Session
                .IdImportVorlage = ImportVorlage.Id
            End With
            Dim Action = New ImportStep1
            ' Attached before DoCreateImportResult, so file requests raised while the result is
            ' built reach the dialog.
            AddHandler Action.NeedInfos, AddressOf EhNeedInfos

            ' Errors are rethrown unchanged; on failure the assignment is skipped and the grid
            ' keeps its previous ImportResult.
            Try
                Dim ImportResult = Action.DoCreateImportResult(Parameter)
                UcImportResult1.ImportResult = ImportResult
            Catch ex As Exception
                Throw
            Finally

            End Try

        End Sub

        Private Sub DoUebernehmen()
            ' The licence check event is raised first, before the selection or the project is
            ' examined.
            CutOptiOnlineObjects.GlobalEvents.OnNeedLizenzCheck(Me, CutOptiOnlineObjects.En.UserActionEnum.ImportExec_2, Nothing)
            Dim Action = New ImportStep2
            Dim CurrentValues = New ImportStep2.CurrentValues
            CurrentValues.Project = OptiOnlineProject
            CurrentValues.ImportVorlageRow = UcImportGetVorlage1.FocusedDrImportVorlage
            CurrentValues.OptionsStep2 = Options
            CurrentValues.RowsToImport = UcImportResult1.GvImportResult.GetSelectedDataRows
            ' An empty grid selection shows a message and ends here, so ImportStep2 is never
            ' created with nothing to do.
            If CurrentValues.RowsToImport.Count = 0 Then
                mFktDirekt.MsgDX(Me, "Keine Daten für den Import gewählt.", MessageBoxIcon.Information, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' The template's target type decides who holds the imported data; only project-held
            ' targets run DoCheckWeiterMoeglich against the current project.
            Dim TargetHolder = FktAllg.GetTypImportTargetHolder(CurrentValues.ImportVorlageRow.TypImportTarget)
            If TargetHolder = En.TypImportTargetHolderEnum.Project Then FktAllg.DoCheckWeiterMoeglich(Me, OptiOnlineProject)

            Dim ImportResult = UcImportResult1.ImportResult
            ' All three handlers are attached before DoImportResult, so events raised during the
            ' import are forwarded to this form's subscribers.
            AddHandler Action.ActionStep2, AddressOf ActionStep2Handler
            AddHandler Action.NeedToSaveImportesDatabaseRows, AddressOf NeedToSaveImportesDatabaseRowsHandler
            AddHandler Action.NeedNewMaterialInfo, AddressOf NeedNewMaterialInfoHandler
            Action.DoImportResult(ImportResult, CurrentValues)
            Dim Message = "Import abgeschlossen."
            ' The imported count is always reported, but deleted and already-present counts only
            ' when above zero; for example, 5 imported, 0 deleted and 2 present gives lines for
            ' imported and present only.
            Message.ThRef($"{Action.Result.RowsCountImported} Datensätze importiert", vbCrLf)
            If Action.Result.RowsCountDeleted > 0 Then
                Message.ThRef($"{Action.Result.RowsCountDeleted} Datensätze gelöscht", vbCrLf)
            End If
            If Action.Result.RowsCountWasAvailable > 0 Then
                Message.ThRef($"{Action.Result.RowsCountWasAvailable} Datensätze waren bereits vorhanden", vbCrLf)
            End If
            mFktDirekt.MsgDX(Me, Message, MessageBoxIcon.Information, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
            ' The form closes only when the option asks for it, and only after the summary message
            ' has been shown.
            If CurrentValues.OptionsStep2.CloseFormAfterImport Then
                Me.Close()
            End If
        End Sub

        ''' <summary>
        ''' Passes the same event args on, so values a subscriber sets on them are seen by
        ''' ImportStep2.
        ''' </summary>
        Private Sub NeedNewMaterialInfoHandler(sender As Object, e As NeedNewMaterialInfoEventArgs)
            RaiseEvent NeedNewMaterialInfo(Me, e)
        End Sub

        Private Sub NeedToSaveImportesDatabaseRowsHandler(sender As Object, e As NeedToSaveImportesDatabaseRowsEventArgs)
            RaiseEvent NeedToSaveImportesDatabaseRows(Me, e)
        End Sub

        Private Sub ActionStep2Handler(sender As Object, e As ImportStep2.ActionStep2EventArgs)
            RaiseEvent ActionStep2(Me, e)
        End Sub
        Private Sub DoSaveOptionsToDefault()
            ' The form itself saves nothing; persisting the options is left to whoever handles
            ' this event.
            RaiseEvent ClickedSaveOptionsToDefault(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
