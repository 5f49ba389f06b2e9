Namespace Helpers
''' <summary>
''' Bundles flags, a message and an exception into one mutable object.
''' </summary>
Public Class IsHandeldArgs

    Public Property IsHandeld As Boolean
    Public Property IsOk As Boolean
    Public Property Message As String
    Public Property Exception As Exception

    Public Sub New()
    End Sub

End Class
End Namespace
