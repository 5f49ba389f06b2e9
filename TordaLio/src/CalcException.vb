''' <summary>
''' Raised when the calculation refuses its input (duplicate ids or keys, an unknown material,
''' sizes not greater than 0).
''' </summary>
Public Class CalcException
    Inherits Exception

    Public Sub New(Message As String, InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

    Friend Shared Sub DoEx(Message As String, InnerException As Exception)
        Throw New CalcException(Message, InnerException)
    End Sub

End Class
