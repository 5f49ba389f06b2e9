' Builds XPO data layers, sessions and units of work from a connection string or an open
' DbConnection. The string path raises the global using-connection-string event first. It then
' runs the SQLite filename check on the string returned in the event args and only then asks
' XpoDefault for the layer. Sessions made this way are passed to the session-created event before
' being returned.
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports DorraLor.Helpers

Namespace Xpo
Public Class FktDataLayer
   Private Shared Sub CheckValidConnectionString(ConnectionString As String, autoCreationOption As AutoCreateOption)
      FktDb.CheckSqliteFilenameExist(ConnectionString)
   End Sub
   Public Shared Function GetDataLayer(ConnectionString As String,
                                autoCreationOption As AutoCreateOption,
                                Optional ExIfEmpty As Boolean = True) As IDataLayer
      ' An empty string throws only when ExIfEmpty is True; otherwise it still goes through the
      ' event and the check below.
      If ConnectionString = "" Then
         If ExIfEmpty Then
            Throw New Exception("ConnectionString can not be empty.")
         End If
      End If
      Dim Args As Global.DorraLor.GlobalEvents.UsingConnectionStringEventArgs = DorraLor.GlobalEvents.OnUsingConnectionString(Nothing, ConnectionString, En.ModeReadSave.Read, Nothing)
      CheckValidConnectionString(Args.ConnectionString, autoCreationOption)
      ' The string from the event args, not the parameter, is what gets opened, so a handler can
      ' substitute it.
      Return XpoDefault.GetDataLayer(Args.ConnectionString, autoCreationOption)
   End Function
   Public Shared Function GetDataLayer(DbConnection As Data.Common.DbConnection, autoCreationOption As AutoCreateOption) As IDataLayer
      Return XpoDefault.GetDataLayer(DbConnection, autoCreationOption)
   End Function
   Public Shared Function GetSession(ConnectionString As String, autoCreationOption As AutoCreateOption) As Session
      Dim Session As New Session(GetDataLayer(ConnectionString, autoCreationOption))
      ' Raised before the caller gets the session, so handlers see it before any query runs on it.
      GlobalEvents.OnSessionCreated(Nothing, Session)
      Return Session
   End Function
   Public Shared Function GetUnitOfWork(ConnectionString As String, autoCreationOption As AutoCreateOption) As UnitOfWork
      Dim Session As New UnitOfWork(GetDataLayer(ConnectionString, autoCreationOption))
      GlobalEvents.OnSessionCreated(Nothing, Session)
      Return Session
   End Function
End Class
End Namespace
