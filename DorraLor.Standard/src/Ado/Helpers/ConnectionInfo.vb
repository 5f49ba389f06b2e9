' Groups a database connection with an optional transaction so both can be passed together. The
' transaction is either given directly or, when FindTrans is True, taken from the connection's
' GetTransaction extension.
Imports DorraLor.Extensions

Namespace Ado.Helpers
Public Class ConnectionInfo
    Public Property Connection As Data.Common.DbConnection
    Public Property Transaction As Data.Common.DbTransaction

    Sub New()
    End Sub

    Sub New(ByVal Connection As Data.Common.DbConnection, ByVal FindTrans As Boolean)
        Me.Connection = Connection
        If (FindTrans = True) Then
            Transaction = Connection.GetTransaction
        End If
    End Sub

    Sub New(ByVal Connection As Data.Common.DbConnection, ByVal Transaction As Data.Common.DbTransaction)
        Me.Connection = Connection
        Me.Transaction = Transaction
    End Sub


End Class
End Namespace
