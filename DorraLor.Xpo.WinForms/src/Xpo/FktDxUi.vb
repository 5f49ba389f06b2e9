Imports DevExpress.DataAccess.ConnectionParameters
Imports DevExpress.Xpo.DB
Imports DevExpress.Xpo.DB.Helpers

Namespace Xpo
''' <summary>
''' Connection strings through the user: the connection dialog, and the DataAccess parameters of a
''' connection string.
''' </summary>
Public Class FktDxUi

    ''' <summary>
    ''' Lets the user pick the SQLite database file of the connection (a new file name may be
    ''' typed unless CheckFileExists). Returns "" when the dialog is cancelled.
    ''' </summary>
    Public Shared Function GetConnectionStringFromDialog(Owner As IWin32Window, ConnectionString As String, Optional CheckFileExists As Boolean = False) As String
        Using Dialog As New OpenFileDialog With {.Title = "Datenbank der Verbindung", .CheckFileExists = CheckFileExists,
                                                  .Filter = "SQLite-Datenbank|*.sqlite;*.sqlite3;*.db;*.db3;*.s3db;*.sl3|Alle Dateien|*.*"}
            Dim File As String = New ConnectionStringParser(If(ConnectionString, "")).GetPartByName("Data Source")
            If File <> "" Then
                Dialog.InitialDirectory = IO.Path.GetDirectoryName(IO.Path.GetFullPath(File))
                Dialog.FileName = IO.Path.GetFileName(File)
            End If
            If Dialog.ShowDialog(Owner) <> DialogResult.OK Then Return ""
            Return SQLiteConnectionProvider.GetConnectionString(Dialog.FileName)
        End Using
    End Function

    ''' <summary>
    ''' The DataAccess parameters of an XPO connection string (DorraLor.Xpo's answer; it knows a SQLite file
    ''' only without the XpoProvider=SQLite part, so that part is dropped first).
    ''' </summary>
    Public Shared Function GetConnectionParameter(ConnectionString As String) As DataConnectionParametersBase
        Dim Parser As New ConnectionStringParser(ConnectionString)
        If Parser.GetPartByName("XpoProvider").Equals(SQLiteConnectionProvider.XpoProviderTypeString, StringComparison.OrdinalIgnoreCase) Then
            Parser.RemovePartByName("XpoProvider")
        End If
        Return FktConnectionsParameter.GetConnectionParameter(Parser.GetConnectionString)
    End Function

End Class
End Namespace
