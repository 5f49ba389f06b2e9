' Turns connection strings into DevExpress DataAccess connection-parameter objects and edits their
' key/value parts. GetConnectionParameter chooses a database kind from the XpoProvider key, then
' from the Provider key, then from key patterns, and one of the private factory methods copies the
' matching parts into the parameter object. The part helpers use a ConnectionStringParser: they
' can list all keys, drop empty parts, or strip an Access or SQL Server XpoProvider entry.
Imports System.Collections.Generic
Imports System.Reflection
Imports DorraLor.Extensions
Imports DevExpress.DataAccess.ConnectionParameters
Imports DevExpress.Xpo.DB.Helpers

Namespace Xpo
Public Class FktConnectionsParameter
    Private Const KeyProvider As String = "xpoprovider"

    Private Shared Sub RemoveXpoProviderIfAccessOderSqlServer(ByRef ConnectionString As String)

        Dim cs As New DevExpress.Xpo.DB.Helpers.ConnectionStringParser(ConnectionString)
        Dim XpoProvider As String = cs.GetPartByName(KeyProvider)

        ' Only the MSAccess and MSSqlServer provider values are removed; for any other value, or
        ' none, the caller's string is left as it was.
        Select Case XpoProvider
            Case "MSAccess", "MSSqlServer"

                cs.RemovePartByName(KeyProvider)
                ConnectionString = cs.GetConnectionString

        End Select

    End Sub

    Public Shared Sub RemoveEmptyPartsFromConnectionString(ByRef ConnectionString As String)

        Dim cs As New ConnectionStringParser(ConnectionString)
        ' The loop walks this separate dictionary, not the parser, so removing parts from the
        ' parser inside the loop is allowed.
        Dim ps As Dictionary(Of String, String) = GetAllPartsInConnectionStringParser(cs)

        For Each kv As KeyValuePair(Of String, String) In ps
            ' Parts with an empty value are dropped: "Data Source=a.db;Password=" becomes just the
            ' Data Source part.
            If kv.Value = "" Then cs.RemovePartByName(kv.Key)
        Next
        ConnectionString = cs.GetConnectionString

    End Sub

    Public Shared Function GetAllPartsInConnectionStringParser(ByVal Parser As ConnectionStringParser) As Dictionary(Of String, String)

        Dim fi As System.Reflection.FieldInfo
        ' Reads the parser's non-public propertyTable field by reflection to get the key list, so
        ' this depends on that field's name and type inside ConnectionStringParser.
        fi = GetType(ConnectionStringParser).GetField("propertyTable", BindingFlags.NonPublic Or BindingFlags.Instance)

        Dim objTable As System.Collections.IDictionary = CType(fi.GetValue(Parser), System.Collections.IDictionary)

        Dim r As New Dictionary(Of String, String)

        For Each Key As String In objTable.Keys
            ' Values come through GetPartByName, so they are the same values the parser returns
            ' for single lookups.
            r.Add(Key, Parser.GetPartByName(Key))
        Next

        Return r
    End Function

    Public Shared Function GetConnectionParameter(ByVal ConnectionString As String) As DevExpress.DataAccess.ConnectionParameters.DataConnectionParametersBase

        Dim r As DevExpress.DataAccess.ConnectionParameters.DataConnectionParametersBase = Nothing

        Dim p As New DevExpress.Xpo.DB.Helpers.ConnectionStringParser(ConnectionString)
        Dim XpoProvider As String = p.GetPartByName("XpoProvider")
        ' An explicit XpoProvider decides first. MSSqlServer goes straight to SQL Server
        ' parameters. MSAccess or a missing key falls through to the Provider checks. Any other
        ' value returns Nothing.
        Select Case XpoProvider
            Case "MSSqlServer"
                r = CreateMsSqlConnectionParameters(p)

            Case "MSAccess", ""

                Dim ProviderPart As String = p.GetPartByName("Provider")

                ' Cases run in order: a Jet provider gives Access97, an ACE provider gives
                ' Access2007. Otherwise a string containing both "data source" and "initial
                ' catalog" anywhere is treated as SQL Server, and only after that the SQLite test
                ' runs. With no match r stays Nothing.
                Select Case True
                    Case ProviderPart.StartsWith("Microsoft.Jet.OLEDB", StringComparison.OrdinalIgnoreCase)
                        r = CreateAccess97ConnectionParameters(p)

                    Case ProviderPart.StartsWith("Microsoft.ACE.OLEDB", StringComparison.OrdinalIgnoreCase)
                        r = CreateAccess2007ConnectionParameters(p)

                    ' The test looks at the whole string text, so "Data Source=srv;Initial
                    ' Catalog=Db" matches even without a Provider key.
                    Case ConnectionString.Contains("data source", StringComparison.OrdinalIgnoreCase) AndAlso ConnectionString.Contains("initial catalog", StringComparison.OrdinalIgnoreCase)
                        r = CreateMsSqlConnectionParameters(p)

                    Case FktConnectionString.IsForSQLite(ConnectionString)
                        r = CreateSQLiteConnectionParameters(p)

                End Select

        End Select
        Return r

    End Function

    Private Shared Function CreateMsSqlConnectionParameters(ByVal Parser As DevExpress.Xpo.DB.Helpers.ConnectionStringParser) As MsSqlConnectionParameters
        Dim r As New MsSqlConnectionParameters

        '### Parameter und deren ConnectionString-Parts :https://www.connectionstrings.com/ ###
        Dim IntegratedSecurity As String = Parser.GetPartByName("integrated security")
        ' Any non-empty value other than "false" or "no" selects Windows authentication.
        If IntegratedSecurity <> "" AndAlso Not IntegratedSecurity.Trim().Equals("false", StringComparison.OrdinalIgnoreCase) AndAlso Not IntegratedSecurity.Trim().Equals("no", StringComparison.OrdinalIgnoreCase) Then
            ' For example, "Integrated Security=SSPI" or "True" gives Windows, while "False", " no
            ' " or an absent key gives SqlServer authentication.
            r.AuthorizationType = MsSqlAuthorizationType.Windows
        Else
            r.AuthorizationType = MsSqlAuthorizationType.SqlServer
        End If
        ' Database, server, user and password are copied whatever the authentication type, so a
        ' Windows-auth string can still carry a user id.
        r.DatabaseName = Parser.GetPartByName("initial catalog")
        r.ServerName = Parser.GetPartByName("data source")
        r.UserName = Parser.GetPartByName("user id")
        r.Password = Parser.GetPartByName("Password")

        Return r
    End Function

    Private Shared Function CreateAccess97ConnectionParameters(ByVal Parser As DevExpress.Xpo.DB.Helpers.ConnectionStringParser) As Access97ConnectionParameters
        Dim r As New Access97ConnectionParameters

        '### Parameter und deren ConnectionString-Parts :https://www.connectionstrings.com/ ###
        r.UserName = Parser.GetPartByName("user id")
        ' The OLE DB Data Source part is the database file path.
        r.FileName = Parser.GetPartByName("data source")
        r.Password = Parser.GetPartByName("Password")

        Return r
    End Function

    Private Shared Function CreateAccess2007ConnectionParameters(ByVal Parser As DevExpress.Xpo.DB.Helpers.ConnectionStringParser) As Access2007ConnectionParameters
        Dim r As New Access2007ConnectionParameters

        '### Parameter und deren ConnectionString-Parts :https://www.connectionstrings.com/ ###
        r.FileName = Parser.GetPartByName("data source")
        r.Password = Parser.GetPartByName("Password")

        Return r

    End Function

    Private Shared Function CreateSQLiteConnectionParameters(ByVal Parser As DevExpress.Xpo.DB.Helpers.ConnectionStringParser) As SQLiteConnectionParameters
        Dim r As New SQLiteConnectionParameters

        '### Parameter und deren ConnectionString-Parts :https://www.connectionstrings.com/ ###
        r.FileName = Parser.GetPartByName("data source")
        r.Password = Parser.GetPartByName("Password")

        Return r

    End Function

End Class
End Namespace
