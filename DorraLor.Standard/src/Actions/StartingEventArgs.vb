' Extends the started event data with a Cancel flag that DoExecute checks after raising Starting.
Namespace Actions
Public Class StartingEventArgs
    Inherits StartedEventArgs

    Public Sub New(ByVal Action As ActionBase, ByVal Parameters As ActionParameters)
        MyBase.New(Action, Parameters)
    End Sub

    Public Property Cancel As Boolean
End Class
End Namespace
