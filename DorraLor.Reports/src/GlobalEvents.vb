' Lets the report library hand work and notifications to the host application through shared
' events, which code can subscribe to without an instance. Library code calls the matching On...
' method, which raises the event; when nothing is subscribed, RaiseEvent does nothing. Several
' argument classes carry answers back: handlers set values on them, and callers read those values
' after the raise returns, as the functions that return their argument object make explicit.
' Shared events keep their subscribers referenced by the class, so handlers stay attached until
' they are removed.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout.Utils
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports.UserDesigner
Imports DorraLor.Reports.En
Imports DorraLor.Xpo.Daten

Public Class GlobalEvents

    Public Shared Event CreatingNewReport As EventHandler(Of CreatingNewReportEventArgs)

    Friend Shared Sub OnCreatingNewReport(ByVal Sender As Object, ByVal e As CreatingNewReportEventArgs)
        RaiseEvent CreatingNewReport(Sender, e)
    End Sub


    Public Class CreatingNewReportEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Settable, so a handler may set or replace the report; the caller that passed e sees the
        ''' change after OnCreatingNewReport returns.
        ''' </summary>
        Public Overloads Property Report As XtraReport

        Public Sub New()
        End Sub
        Public Sub New(ByVal Report As XtraReport)
            Me.Report = Report
        End Sub
    End Class


    Public Shared Event CreatedNewReport As EventHandler(Of CreatedNewReportEventArgs)

    ''' <summary>
    ''' This instance overload needs a GlobalEvents object: it wraps the report in new arguments,
    ''' raises them through the shared overload and returns those arguments to the caller.
    ''' </summary>
    Friend Function OnCreatedNewReport(ByVal Sender As Object, ByVal Report As XtraReport) As CreatedNewReportEventArgs
        Dim e As New CreatedNewReportEventArgs(Report)
        OnCreatedNewReport(Sender, e)
        Return e
    End Function

    Friend Shared Sub OnCreatedNewReport(ByVal Sender As Object, ByVal e As CreatedNewReportEventArgs)
        RaiseEvent CreatedNewReport(Sender, e)
    End Sub


    Public Class CreatedNewReportEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Read-only, so CreatedNewReport handlers can inspect the report but not swap it.
        ''' </summary>
        ReadOnly Property Report As XtraReport

        Public Sub New(ByVal Report As XtraReport)
            Me._Report = Report
        End Sub
    End Class


    ''' <summary>
    ''' Declared with its own signature instead of EventHandler, so handlers receive the report base
    ''' typed rather than as Object.
    ''' </summary>
    Public Shared Event GlobalDataSourceDemanded(ByVal XtraReportBase As XtraReportBase, ByVal e As EventArgs)

    Friend Shared Sub OnGlobalDataSourceDemanded(ByVal XtraReportBase As XtraReportBase, ByVal e As EventArgs)
        RaiseEvent GlobalDataSourceDemanded(XtraReportBase, e)
    End Sub

    Public Shared Event GlobalBeforePrint As EventHandler(Of System.Drawing.Printing.PrintEventArgs)

    Friend Shared Sub OnGlobalBeforePrint(ByVal Sender As XRControl, ByVal e As System.Drawing.Printing.PrintEventArgs)
        RaiseEvent GlobalBeforePrint(Sender, e)
    End Sub

    ''' <summary>
    ''' Handlers get only the argument object, with no sender.
    ''' </summary>
    Public Delegate Sub GlobalDatabaseSubreportNeedInfoEventHandler(ByVal e As DatabaseSubreportNeedInfoEventArgs)

    Public Shared Event GlobalDatabaseSubreportNeedInfo As GlobalDatabaseSubreportNeedInfoEventHandler

    ''' <summary>
    ''' Returns the same arguments after every handler has run; with no subscriber, the caller gets
    ''' TypHandled = OpenFormWithDvSubreports and ValueNew = Nothing.
    ''' </summary>
    Friend Shared Function OnGlobalDatabaseSubreportNeedInfo(context As System.ComponentModel.ITypeDescriptorContext, provider As System.IServiceProvider, value As Object) As DatabaseSubreportNeedInfoEventArgs
        Dim e As New DatabaseSubreportNeedInfoEventArgs(context, provider, value)
        RaiseEvent GlobalDatabaseSubreportNeedInfo(e)
        Return e
    End Function

    Public Shared Event CommandWithEventExecuted As EventHandler(Of CommandWithEventExecutedEventArgs)

    Public Shared Sub OnCommandWithEventExecuted(ByVal CommandHandlerDesigner As ICommandHandler, ByVal command As ReportCommand, ByVal args As Object(), ByVal XrDesigner As XRDesignMdiController)
        RaiseEvent CommandWithEventExecuted(CommandHandlerDesigner, New CommandWithEventExecutedEventArgs(CommandHandlerDesigner, command, args, XrDesigner))
    End Sub

    Public Class CommandWithEventExecutedEventArgs
        Inherits EventArgs

        Public ReadOnly Property CommandHandler As ICommandHandler
        Public ReadOnly Property command As ReportCommand
        ''' <summary>
        ''' Typed Object though it is filled from an Object() array, so consumers must cast it back
        ''' to read the items.
        ''' </summary>
        Public ReadOnly Property args As Object
        Public ReadOnly Property XrDesigner As XRDesignMdiController
        ''' <summary>
        ''' Evaluated at each access, so it gives whichever panel is active at that moment, not when
        ''' the command ran; a Nothing XrDesigner makes it throw.
        ''' </summary>
        Public ReadOnly Property Panel As XRDesignPanel
            Get
                Return XrDesigner.ActiveDesignPanel
            End Get
        End Property

        Public Sub New(CommandHandler As ICommandHandler, command As ReportCommand, args As Object(), XrDesigner As XRDesignMdiController)
            Me.CommandHandler = CommandHandler
            Me.command = command
            Me.args = args
            Me.XrDesigner = XrDesigner
        End Sub
    End Class

    Public Class DatabaseSubreportNeedInfoEventArgs
        Inherits EventArgs

        Public Enum enTypHandled
            Cancel = &H0
            ValueNew = &H1
            ObjectEditor = &H2
            OpenFormWithDvSubreports = &H3
        End Enum

        Public ReadOnly Property context As System.ComponentModel.ITypeDescriptorContext
        Public ReadOnly Property provider As System.IServiceProvider
        Public ReadOnly Property ValueOld As Object
        Public Property ValueNew As Object
        ''' <summary>
        ''' Defaults to OpenFormWithDvSubreports (3), not the enum's zero value Cancel, so a request
        ''' no handler touches reports OpenFormWithDvSubreports.
        ''' </summary>
        Public Property TypHandled As enTypHandled = enTypHandled.OpenFormWithDvSubreports


        Friend Sub New(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object)
            Me.context = context
            Me.provider = provider
            _ValueOld = value
        End Sub
    End Class

    Public Shared Event GlobalNeedApplicationFunctionResult As EventHandler(Of NeedApplicationFunctionResultEventArgs)

    Friend Shared Sub OnGlobalNeedApplicationFunctionResult(ByVal Sender As Object, ByVal e As NeedApplicationFunctionResultEventArgs)
        RaiseEvent GlobalNeedApplicationFunctionResult(Sender, e)
    End Sub

    Public Class NeedApplicationFunctionResultEventArgs
        Inherits EventArgs

        Public ReadOnly Property Result As DevExpress.DataAccess.Native.ObjectBinding.ResultTypedList
        Public ReadOnly Property FunctionName As String

        Public Sub New(FunctionName As String)
            Me._FunctionName = FunctionName
        End Sub
    End Class

    Public Shared Event ShowingReport As EventHandler(Of ShowingReportEventArgs)

    Public Shared Sub OnShowingReport(ByVal Sender As Object, ByVal MainForm As Form, ByVal DrReport As tbReports, ByVal XrReport As XtraReport, ByVal IsPreview As Boolean)
        Dim e As New ShowingReportEventArgs(MainForm, DrReport, XrReport, IsPreview)
        RaiseEvent ShowingReport(Sender, e)
    End Sub


    Public Class ShowingReportEventArgs
        Inherits EventArgs

        Public ReadOnly Property XrReport As XtraReport
        ''' <summary>
        ''' A read-only field rather than a property, so only the constructor can assign it.
        ''' </summary>
        Public ReadOnly DrReport As tbReports
        Public ReadOnly Property IsPreview As Boolean
        Public ReadOnly Property MainForm As Form

        Friend Sub New(ByVal MainForm As Form, ByVal DrReport As tbReports, ByVal XrReport As XtraReport, ByVal IsPreview As Boolean)
            Me._MainForm = MainForm
            Me._XrReport = XrReport
            Me.DrReport = DrReport
            Me._IsPreview = IsPreview
        End Sub
    End Class

End Class
