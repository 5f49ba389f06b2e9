''' <summary>
''' Exposes one shared constant string, read through the class without creating an instance.
''' </summary>
Public Class Co
    Public Const Version As String = "v7"
End Class
