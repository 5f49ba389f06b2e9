' Provides a dialog for editing SMTP server settings and sending a test email to a chosen
' recipient. When the handle is first created, the layout editors are set up from column infos. On
' first load they are bound to the server info object and to a small parameter object that holds
' the recipient. The recipient is filled in from the sender address while it is still empty and
' the sender is a valid address. A test send goes DoSend, then DoSendAsync, then DoSendAsync1, and
' the outcome comes back through a shared IsHandeldArgs object that DoSend turns into a message
' box.
Imports System.ComponentModel
Imports System.Threading.Tasks
Imports DevExpress.XtraLayout
Imports DorraLor.Dx.Helpers
Imports DorraLor.Helpers
Imports DorraLor.Extensions
Imports DorraLor.Infos.Mail
Imports DorraLor.Dx


Namespace Dx.Forms
Public Class fSmtpServer
    ''' <summary>
    ''' Holds the recipient address. It raises change notifications through SetValue so that the
    ''' bound editor in LcgParameter follows changes made in code.
    ''' </summary>
    Public Class cParameter
        Inherits DorraLor.Helpers.PropertyChangedBase
        Private _ZielAdresse As String
        Public Property ZielAdresse As String
            Get
                Return _ZielAdresse
            End Get
            Set(value As String)
                SetValue(_ZielAdresse, value, NameOf(ZielAdresse))
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Declared WithEvents so that changes to FromAdress reach _SmtpServerInfo_PropertyChanged;
    ''' replacing the object moves that subscription to the new instance.
    ''' </summary>
    Private WithEvents _SmtpServerInfo As SmtpServerInfo

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property SmtpServerInfo As SmtpServerInfo
        Get
            ' Created lazily, so callers and the bindings never get Nothing even if no info was
            ' assigned.
            If _SmtpServerInfo Is Nothing Then
                _SmtpServerInfo = New SmtpServerInfo
            End If
            Return _SmtpServerInfo
        End Get
        Set(value As SmtpServerInfo)
            ' A newly assigned server info may carry a sender address, so the recipient is offered
            ' that address right away.
            _SmtpServerInfo = value
            CheckSetEmpfaenger()
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Parameter As New cParameter
    Public Property AppName As String

    ''' <summary>
    ''' Becomes True only through the OK button, so callers can tell acceptance apart from closing
    ''' the form any other way.
    ''' </summary>
    Public Property Uebernommen As Boolean = False

    Private _IsSending As Boolean
    ''' <summary>
    ''' The setter also refreshes the test button, which keeps it disabled while a send is running.
    ''' </summary>
    Private Property IsSending As Boolean
        Get
            Return _IsSending
        End Get
        Set(value As Boolean)
            _IsSending = value
            Me.EnablenButtons
        End Set
    End Property

    ''' <summary>
    ''' Created anew for each send in DoSendAsync and cancelled from the wait form's locker through
    ''' CanceledHandler.
    ''' </summary>
    Private cancelTokenSource As Threading.CancellationTokenSource
    Private token As Threading.CancellationToken


    Private Sub fConnections_HandleCreatedFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatedFirstRuntime
        Dim SmtpServerInfoOptions As New FktColumnInfoLayoutControl.AssignOptionsLayoutItem()
        SmtpServerInfoOptions.UseLciTextVisible = False
        ' Applies the SmtpServerInfo column infos to the editors in LcgServerDaten, with the
        ' layout item texts hidden.
        Dim LciList = FktColumnInfoLayoutControl.AssignColumnInfosToEditorsInLayoutControlGroups(Of Global.DorraLor.Infos.Mail.SmtpServerInfo)(New LayoutControlGroup() _
                {LcgServerDaten}, SmtpServerInfoOptions, False)
    End Sub


    Private Sub fSmtpServer_LoadFirstRuntime(Sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
        Dim Bindings = FktBaseEdits.BindBaseEditsInLayoutControlGroupToDataSource(LcgServerDaten, SmtpServerInfo, True)
        ' The server fields and the recipient field are bound to two separate data sources, one
        ' per layout group.
        Bindings = FktBaseEdits.BindBaseEditsInLayoutControlGroupToDataSource(LcgParameter, Parameter, True)
        Me.EnablenButtons
    End Sub

    Private Sub btnOK_Click_1(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Uebernommen = True
        Me.Close()
    End Sub

    Private Sub btnTestEmail_Click(sender As Object, e As EventArgs) Handles btnTestEmail.Click
        ' TrySub wraps the whole send, including the wait form and the result message.
        Me.TrySub(AddressOf DoSend, True, Nothing)
    End Sub

    Private Sub _SmtpServerInfo_PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Handles _SmtpServerInfo.PropertyChanged
        ' Only a change of the sender address can change the recipient default.
        If e.PropertyName = NameOf(SmtpServerInfo.FromAdress) Then
            CheckSetEmpfaenger()
        End If
    End Sub

    ''' <summary>
    ''' An address the user has already entered is never overwritten; only an empty recipient takes
    ''' the sender address, and only when that address passes CheckEMail.
    ''' </summary>
    Private Sub CheckSetEmpfaenger()
        If Parameter.ZielAdresse = "" Then
            If FktString.CheckEMail(SmtpServerInfo.FromAdress) Then
                Parameter.ZielAdresse = SmtpServerInfo.FromAdress
            End If
        End If
    End Sub

    Private Sub DoSend()

        Me.IsSending = True

        Dim WaitFromHelp As WaitFromHelper
        WaitFromHelp = New WaitFromHelper(Me) With {
        .ParentForm = Me}
        With WaitFromHelp
            .ParentForm = Me
            .Caption = "Warten"
            .Description = "Email versenden ..."
            Dim Locker As New fWaitForm.Locker
            ' Any property change on the locker is treated as a cancel request.
            AddHandler Locker.PropertyChanged, AddressOf CanceledHandler
            Dim Args As New DorraLor.Helpers.IsHandeldArgs
            Try
                .DoRun(AddressOf DoSendAsync, Locker, Args)
                ' The checks run in this order: an exception wins over success, and a validation
                ' message shows only when neither happened. With an invalid recipient, only
                ' Args.Message is set, so the third case shows that message.
                Select Case True
                    Case Args.Exception IsNot Nothing
                        Call MsgDxEx(Me, Args.Exception, DorraLor.Ex.ShowDetails.onDemand)
                    Case Args.IsOk
                        Call Me.MsgDX("Testmail wurde versendet.", MessageBoxIcon.Information, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
                    Case Args.Message <> ""
                        Call Me.MsgDX(Args.Message, MessageBoxIcon.Information, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
                End Select
            Catch ex As Exception
                Throw
            End Try
        End With
        Me.IsSending = False
    End Sub

    Private Sub CanceledHandler(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
        cancelTokenSource.Cancel()
    End Sub

    Private Sub DoSendAsync(ByVal Locker As fWaitForm.Locker, ByVal Args As IsHandeldArgs)
        ' A fresh token source is used for each send, so a cancel from an earlier run does not
        ' carry over.
        cancelTokenSource = New Threading.CancellationTokenSource()
        token = cancelTokenSource.Token
        token.ThrowIfCancellationRequested()
        Dim ex As Exception = Nothing
        ' Exceptions from the send are stored in Args instead of being thrown, so DoSend can
        ' report them through the first case of its Select.
        Dim work = Task.Run(Async Function()
                                Try
                                    Return Await DoSendAsync1(Args, token)
                                Catch exSend As Exception
                                    Args.Exception = exSend
                                    Return ""
                                End Try
                            End Function)
        ' Blocks until the background send finishes, so the Args fields are complete when DoRun
        ' returns.
        work.Wait()
    End Sub

    Private Sub EnablenButtons()
        btnTestEmail.Enabled = Not IsSending
    End Sub

    Private Async Function DoSendAsync1(Args As DorraLor.Helpers.IsHandeldArgs, token As Threading.CancellationToken) As Task(Of String)
        Dim Result As String = ""

        Dim EmpfaengerAdresse = Me.Parameter.ZielAdresse
        ' An invalid recipient ends the send early with only a message and leaves IsOk False.
        If Not FktString.CheckEMail(EmpfaengerAdresse) Then
            Args.Message = $"'{EmpfaengerAdresse}' ist keine gülltige Email-Adresse."
            Return ""
        End If
        Dim SmtpInfo = Me.SmtpServerInfo
        Dim Subject = "Test-Email"
        ' With AppName "Demo", the subject becomes "Test-Email von Demo"; with an empty AppName it
        ' stays "Test-Email".
        If Me.AppName <> "" Then
            Subject &= " von " & AppName
        End If

        Dim Mail As New Global.DorraLor.Infos.Mail.MailMessage()
        Mail.ToAdressList.Add(Me.Parameter.ZielAdresse)
        Mail.Subject = Subject
        ' The body names the sender and adds the current UTC time, formatted as
        ' day.month.two-digit year and hours:minutes:seconds.
        Mail.Body = $"Das ist eine Tast-Email von '{Me.SmtpServerInfo.FromAdress}'.{vbCrLf}DateUtc: {Date.UtcNow().ToString("dd.MM.yy HH:mm:ss")}"
        Mail.IsBodyHtml = False

        Dim SmtpClient = New DorraLor.Mail.SmtpSendMailKit
        _IsSending = True
        Result = Await SmtpClient.DoSendEmailAsync(Me.SmtpServerInfo, {Mail}, token)
        ' Reached only if DoSendEmailAsync completes without throwing; an exception skips this
        ' line and is recorded by the catch in DoSendAsync.
        Args.IsOk = True
        Return Result
    End Function


End Class
End Namespace
