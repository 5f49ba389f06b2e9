Public Interface IAccount
    Property UserId As Integer
    Property LizenzKey As String
End Interface
