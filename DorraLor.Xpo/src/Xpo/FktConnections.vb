' Builds XPO connection objects from connection strings and inspects Access connection strings.
' Before connecting, each path first passes the string through
' DorraLor.GlobalEvents.OnUsingConnectionString, whose handlers may replace it. GetDataLayer then
' adds an XpoProvider key for Access strings before handing over to FktDataLayer. Helpers detect
' Access providers, read the Access file name and check that a session exists.
Imports DorraLor.Extensions
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports DevExpress.Xpo.DB.Helpers
Imports DorraLor.Daten
Imports System
Imports System.Data.Common
Imports System.Globalization

Namespace Xpo
    Public Class FktConnections

        Private Shared Sub ApassenConnectionStringRef(ByRef ConnectionString As String)
            ConnectionString = ApassenConnectionString(ConnectionString)
        End Sub

        Private Shared Function ApassenConnectionString(ConnectionString As String) As String
            ' The event is raised without a sender. The returned string is whatever
            ' ConnectionString holds on the event args after the handlers ran, which lets
            ' subscribers substitute the string.
            Dim e2 As DorraLor.GlobalEvents.UsingConnectionStringEventArgs = DorraLor.GlobalEvents.OnUsingConnectionString(Nothing, ConnectionString, Nothing, "")
            Return e2.ConnectionString
        End Function

        Public Shared Function GetConnectionStringAccess(ByVal FilenameMdb As String) As String
            Return DevExpress.Xpo.DB.AccessConnectionProvider.GetConnectionString(FilenameMdb)
        End Function
        Public Shared Function GetConnectionStringAccess(ByVal FilenameMdb As String,
                                                         ByVal UserName As String, ByVal UserPwd As String) As String
            Return DevExpress.Xpo.DB.AccessConnectionProvider.GetConnectionString(FilenameMdb, UserName, UserPwd)
        End Function

        Public Shared Function GetConnectionProvider(ConnectionString As String, autoCreationOption As AutoCreateOption) As IDataStore
            ' ConnectionString is passed ByVal here, so the rewrite changes only this local copy,
            ' not the caller's variable.
            ApassenConnectionStringRef(ConnectionString)
            Return XpoDefault.GetConnectionProvider(ConnectionString, autoCreationOption)
        End Function
        Public Shared Function GetDataLayer(ByVal ConnectionString As String, ByVal AutoCreateOption As DevExpress.Xpo.DB.AutoCreateOption) As IDataLayer

            ' The event rewrite comes before the provider check, so Access detection sees the
            ' final string.
            ApassenConnectionStringRef(ConnectionString)
            CheckAndAddXpoProvider(ConnectionString)

            Return FktDataLayer.GetDataLayer(ConnectionString, AutoCreateOption, True)
        End Function

        ''' <summary>
        ''' Gibt zurück ob die ConnectionString durch diese Funktion verändert wurde
        ''' </summary>
        Public Shared Function CheckAndAddXpoProvider(ByRef ConnectionString As String) As Boolean
            ' The string is rebuilt through DbConnectionStringBuilder only when a key is added;
            ' otherwise the caller's variable is left untouched.
            Dim ConnStrBuild As New DbConnectionStringBuilder
            ConnStrBuild.ConnectionString = ConnectionString
            Dim Key As String = "XpoProvider"

            If Not ConnStrBuild.ContainsKey(Key) Then

                Dim XpoProvider As String = ""
                Select Case True
                    ' Only Access strings get a provider name. For
                    ' "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=a.accdb" the key
                    ' XpoProvider=MSAccess is appended and True is returned. An existing
                    ' XpoProvider key, with any value, leaves everything unchanged and returns
                    ' False.
                    Case IsAccessConnection(ConnectionString)
                        XpoProvider = "MSAccess"
                End Select
                If XpoProvider <> "" Then
                    ConnStrBuild.Add(Key, XpoProvider)
                    ConnectionString = ConnStrBuild.ConnectionString
                    Return True
                End If

            End If

            Return False
        End Function

        Public Shared Function RemoveXpoProvider(ConnectionString As String) As String
            Dim ConnStrBuild As New DbConnectionStringBuilder
            ConnStrBuild.ConnectionString = ConnectionString
            Dim Key As String = "XpoProvider"

            ConnStrBuild.Remove(Key)
            Return ConnStrBuild.ConnectionString

        End Function

        Public Shared Function GetDbConnection(ByVal ConnectionString As String) As DbConnection
            ' AutoCreateOption.None keeps the schema untouched. CType throws InvalidCastException
            ' if the provider XPO returns is not a ConnectionProviderSql.
            Dim dbProv As ConnectionProviderSql = CType(GetConnectionProvider(ConnectionString, AutoCreateOption.None), ConnectionProviderSql)
            Return CType(dbProv.Connection, DbConnection)
        End Function

        Friend Shared Function GetXpoDefaultSession() As Session
            Dim s As Session = XpoDefault.Session
            ' Fails at once instead of handing a missing default session to callers.
            If s Is Nothing Then Throw New ArgumentNullException("XpoDefault.Session")
            Return s
        End Function

        Public Shared Function IsAccessConnection(ByVal ConnectionString As String) As Boolean

            Dim r As Boolean = False
            ' An empty string returns False without parsing.
            If ConnectionString <> "" Then

                Dim p As New ConnectionStringParser(ConnectionString)
                ' Lower-casing makes the substring checks case-insensitive, so
                ' "Microsoft.Jet.OLEDB.4.0" and "MICROSOFT.ACE.OLEDB.12.0" both count as Access.
                Dim ProviderPart As String = p.GetPartByName("Provider").ToLower(CultureInfo.InvariantCulture)
                Select Case True
                    Case ProviderPart.IndexOf("microsoft.ace.oledb") > -1
                        r = True
                    Case ProviderPart.IndexOf("microsoft.jet.oledb") > -1
                        r = True
                    Case Else
                        r = False
                End Select

            End If

            Return r
        End Function

        Public Shared Function GetAccessFilename(ByVal ConnectionString As String, ByVal Anpassen As Boolean) As String

            ' When Anpassen is False the string is parsed exactly as given, skipping the
            ' OnUsingConnectionString handlers.
            If Anpassen Then
                ApassenConnectionStringRef(ConnectionString)
            End If

            Dim p As New ConnectionStringParser(ConnectionString)
            ' The path is lower-cased, so "C:\Data\A.mdb" comes back as "c:\data\a.mdb"; compare
            ' it accordingly.
            Return p.GetPartByName("Data Source").ToLower(CultureInfo.InvariantCulture)
        End Function

        Friend Shared Sub CheckAndThrowSessionNotFoundInOnNeedSessionForType(ByVal Session As Session, ByVal Wofuer As String)
            If Session Is Nothing Then
                ' The message names Wofuer so the caller that found no session can be identified.
                Throw New Exception($"Keine Session gesetzt für '{Wofuer}' in Event 'DorraLor.Xpo.GlobalEvents.OnNeedSessionForType'")
            End If
        End Sub

    End Class
End Namespace
