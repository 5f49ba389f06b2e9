Imports DevExpress.DataAccess.Sql

Namespace Xpo
Public Class FktSqlConnection

    ''' <summary>
    ''' Opens the connection of the string under the given connection name; throws the provider's
    ''' error when it cannot be opened.
    ''' </summary>
    Public Shared Sub DoTestConnection(ConnectionString As String, ConnectionName As String)
        Using DataSource As New SqlDataSource(ConnectionName, FktDxUi.GetConnectionParameter(ConnectionString))
            DataSource.ValidateConnection()
        End Using
    End Sub

End Class
End Namespace
