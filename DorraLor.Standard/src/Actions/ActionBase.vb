' Runs an action through a fixed sequence. DoExecute sets the state properties and raises
' Starting, first on the instance and then through GlobalEvents, so either can cancel. It then
' raises Started, calls the subclass's DoActionIntern and records success or the caught exception.
' Finally it raises Finished. Subclasses supply only DoActionIntern; this class handles the state
' and the events.
Namespace Actions
Public MustInherit Class ActionBase

    Public Event Starting As EventHandler(Of StartingEventArgs)
    Public Event Started As EventHandler(Of StartedEventArgs)
    ''' <summary>
    ''' Receives the same StartedEventArgs object that was passed to Started.
    ''' </summary>
    Public Event Finished As EventHandler(Of StartedEventArgs)

    Public Property Exception As Exception = Nothing
    ''' <summary>
    ''' When True, a failing DoActionIntern is rethrown after StateResult and Exception are set, so
    ''' StateWorking stays Working and Finished is not raised.
    ''' </summary>
    Public Property ThrowOnException As Boolean = False

    Private _StateWorking As En.StateWorking = En.StateWorking.None
    Private _StateResult As En.StateResult = En.StateResult.None

    Public Property StateWorking As En.StateWorking
        Get
            Return _StateWorking
        End Get
        Private Set(value As En.StateWorking)
            _StateWorking = value
        End Set
    End Property

    Public Property StateResult As En.StateResult
        Get
            Return _StateResult
        End Get
        Private Set(value As En.StateResult)
            _StateResult = value
        End Set
    End Property

    Public Sub DoExecute(ByVal Owner As Object, ByVal Parameters As ActionParameters)

        ' Reset on every call; a cancelled run leaves StateWorking at Waiting and StateResult at
        ' None.
        StateWorking = En.StateWorking.Waiting
        StateResult = En.StateResult.None

        '===============================
        'Action Starting - Can be cancelled by setting e.Cancel to true

        Dim eStarting As New StartingEventArgs(Me, Parameters)
        RaiseEvent Starting(Owner, eStarting)
        If (eStarting.Cancel) Then
            'Action und Parameter werden ohne Exception verworfen.
            Exit Sub
        End If
        ' The global hook runs only if no instance handler already cancelled, and it sees the same
        ' args object.
        GlobalEvents.OnActionStarting(Owner, eStarting)
        If (eStarting.Cancel) Then
            'Action und Parameter werden ohne Exception verworfen.
            Exit Sub
        End If

        '===============================
        StateWorking = En.StateWorking.Working

        '===============================
        'Action started
        Dim eStarted As New StartedEventArgs(Me, Parameters)
        RaiseEvent Started(Owner, eStarted)

        '===============================
        'Do Action
        Try
            DoActionIntern(Owner, Parameters)
            StateResult = En.StateResult.Success
        Catch ex As Exception
            StateResult = En.StateResult.Error
            Me.Exception = ex
            If (ThrowOnException = True) Then
                Throw
            End If
        End Try
        '===============================
        StateWorking = En.StateWorking.Finished


        '===============================
        'Action finished
        RaiseEvent Finished(Owner, eStarted)

    End Sub
    ''' <summary>
    ''' Does the real work; any exception it throws is caught by DoExecute.
    ''' </summary>
    Protected MustOverride Sub DoActionIntern(ByVal Owner As Object, ByVal Parameters As ActionParameters)

End Class
End Namespace
