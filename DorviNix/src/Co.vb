''' <summary>
''' Shared constants for expression field names and the text column limit.
''' </summary>
Public Class Co

    Public Const FieldNameExpression As String = "Field"
    Public Const FieldMaxTextColumnsCountExpression As Integer = 100

End Class
