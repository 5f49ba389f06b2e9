' Handles the report designer's save commands for one design panel, and saves to the database or
' to a file according to a target fixed at construction. CanHandleCommand accepts SaveFile in
' every case. It accepts SaveFileAs only when the control's target is not Database, and passes
' every other command to the next handler. HandleCommand sends the work through mFktDirekt.TrySub2
' with the panel's form. Each save path first calls DeMarkReport on the panel's report, then
' saves, then raises GlobalEvents.OnCommandWithEventExecuted.
Imports DorraLor.Reports.DesignerDatabase
Imports DevExpress.XtraReports.UserDesigner
Imports DorraLor.Reports.En

Namespace DesignerDatabase
Public Class CommandHandlerPanel
    Implements ICommandHandler
    Public ReadOnly Property XrDesigner As XRDesignMdiController
    Public ReadOnly Property Panel() As XRDesignPanel
    Public ReadOnly Property LoadSaveTarget As LoadSaveTarget
    Public ReadOnly Property UcReportDesignerDatabase As UcReportDesignerDatabase
    ''' <summary>
    ''' The designer controller is read from the control's ReportDesigner1 once, here, and kept for
    ''' every later command.
    ''' </summary>
    Public Sub New(UcReportDesignerDatabase As UcReportDesignerDatabase, panel As XRDesignPanel, LoadSaveTarget As LoadSaveTarget)
        _UcReportDesignerDatabase = UcReportDesignerDatabase
        _XrDesigner = UcReportDesignerDatabase.ReportDesigner1
        _Panel = panel
        _LoadSaveTarget = LoadSaveTarget
    End Sub
    Public Sub HandleCommand(ByVal command As ReportCommand, ByVal args() As Object) Implements DevExpress.XtraReports.UserDesigner.ICommandHandler.HandleCommand
        ' DoHandleCommand is not called directly; it is passed with the command, its arguments and
        ' the panel's parent form to mFktDirekt.TrySub2.
        mFktDirekt.TrySub2(_Panel.FindForm, AddressOf DoHandleCommand, command, args, True, Nothing)
    End Sub

    Private Sub DoHandleCommand(ByVal command As ReportCommand, ByVal args() As Object)
        Select Case command
            Case ReportCommand.SaveFile  '  Strg +S oder PG-Aufruf
                ' If the control has no current design panel, SaveFile does nothing and no
                ' executed event is raised.
                If UcReportDesignerDatabase.Current_XRDesignPanel Is Nothing Then
                    Exit Sub
                End If
                ' This uses the target passed to the constructor, not the control's current
                ' LoadSaveTarget. Any target other than Database or File saves nothing.
                Select Case LoadSaveTarget
                    Case En.LoadSaveTarget.Database
                        DoSaveReportToDb(command, args)
                    Case En.LoadSaveTarget.File
                        DoSaveReportToFile(command, args)
                End Select
            Case ReportCommand.SaveFileAs ' Datei schreiben
                DoSaveFileAs(command, args)

                ' Der Rest der Commands wird vom Panel-Handler abgearbeitet 
        End Select
    End Sub


    Private Sub DoSaveReportToDb(command As ReportCommand, args As Object())
        ' DeMarkReport always runs before the save call. Panel?.Report passes Nothing if Panel is
        ' Nothing.
        Components.DesignerMarker.DeMarkReport(Panel?.Report)
        UcReportDesignerDatabase.DoSaveReportToDb(Panel)
        GlobalEvents.OnCommandWithEventExecuted(Me, command, args, XrDesigner)
    End Sub
    Private Sub DoSaveReportToFile(command As ReportCommand, args As Object())
        Components.DesignerMarker.DeMarkReport(Panel?.Report)
        UcReportDesignerDatabase.DoSaveReportToFile(Panel)
        GlobalEvents.OnCommandWithEventExecuted(Me, command, args, XrDesigner)
    End Sub


    Private Sub DoSaveFileAs(command As ReportCommand, args As Object())

        Components.DesignerMarker.DeMarkReport(Panel?.Report)
        Dim Result = Panel.SaveReportAs
        ' The control updates its current last file after the panel's save-as returns.
        UcReportDesignerDatabase.DoSetCurrentLastFile()
        GlobalEvents.OnCommandWithEventExecuted(Me, command, args, XrDesigner)
    End Sub

    Function CanHandleCommand(ByVal command As ReportCommand, ByRef useNextHandler As Boolean) As Boolean Implements DevExpress.XtraReports.UserDesigner.ICommandHandler.CanHandleCommand
        ' Both flags start as "handled here"; the cases below reset them to decline a command.
        useNextHandler = False
        CanHandleCommand = True
        Select Case command
            Case ReportCommand.SaveFile
                ' we handle Save-Command for File or DB 
            Case ReportCommand.SaveFileAs
                ' Database mode declines save-as and passes it to the next handler.
                If UcReportDesignerDatabase.LoadSaveTarget = En.LoadSaveTarget.Database Then
                    ' in database-Mode use dx-Route
                    useNextHandler = True
                    CanHandleCommand = False
                End If
            Case Else
                ' Every command other than the two save commands goes to the next handler, for
                ' example opening a file.
                useNextHandler = True
                CanHandleCommand = False
        End Select

    End Function
End Class
End Namespace
