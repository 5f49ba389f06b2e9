' Event data pairing the running action with its parameters, passed to Started and Finished
' handlers.
Namespace Actions
Public Class StartedEventArgs
    Inherits System.EventArgs

    Public Sub New(ByVal Action As ActionBase, ByVal Parameters As ActionParameters)
        Me.Action = Action
        Me.Parameters = Parameters
    End Sub

    Public ReadOnly Property Action As ActionBase

    Public ReadOnly Property Parameters As ActionParameters
End Class
End Namespace
