' Holds the parts of an OLE DB connection string for an Access database file and converts between
' those parts and the string. CS_From parses a string into MDB, MDW, User and PWD; CS_To builds
' one back, choosing the provider name through Hole_ProviderText. Every constructor sets the
' provider to Jet, and the shared GetConnectionString builds a string in one call.
Namespace Ado.MsAccess
<Serializable()>
Public Class MsAccessZugang

#Region "Public Shared Sub/Function"
    Public Shared Function Hole_ProviderText(ByVal OleDB_Provider As OleDB_Provider) As String
        Select Case OleDB_Provider
            Case OleDB_Provider.Jet
                Return "Microsoft.Jet.OLEDB.4.0"
            Case OleDB_Provider.ACE
                Return "Microsoft.ACE.OLEDB.12.0"
        End Select
        ' Reached for provider values not handled above, which gives an empty Provider entry in
        ' CS_To.
        Return ""
    End Function

    Public Shared Function GetConnectionString(ByVal MDB As String, Optional MDW As String = "", Optional User As String = "", Optional PWD As String = "") As String
        Dim Obj As New MsAccessZugang(MDB, MDW, User, PWD)
        Return Obj.CS_To
    End Function
#End Region

#Region "Properties"
    Public Property MDB As String
    Public Property MDW As String
    Public Property User As String
    Public Property PWD As String
    Public Property OleDB_Provider As OleDB_Provider
#End Region

#Region "Constructor"
    Sub New()
        OleDB_Provider = OleDB_Provider.Jet
    End Sub

    Sub New(ByVal ConnectionString As String)
        OleDB_Provider = OleDB_Provider.Jet
        CS_From(ConnectionString)
    End Sub

    Sub New(ByVal MDB As String, ByVal MDW As String, Optional User As String = "", Optional PWD As String = "")
        OleDB_Provider = OleDB_Provider.Jet
        Me.MDB = MDB
        Me.MDW = MDW
        Me.User = User
        Me.PWD = PWD
    End Sub
#End Region

#Region "Public Sub/Function"
    Sub Init(ByVal MDB As String, ByVal MDW As String, Optional ByVal User As String = "", Optional ByVal PWD As String = "")
        Me.MDB = MDB
        Me.MDW = MDW
        Me.User = User
        Me.PWD = PWD
    End Sub

    Sub CS_From(ByVal ConnectionString As String)
        Dim CSB As New Data.Common.DbConnectionStringBuilder()
        CSB.ConnectionString = ConnectionString
        ' A missing key clears its property to an empty string. The Provider key is not read, so
        ' OleDB_Provider keeps its current value.
        SetVar(CSB, MDB, "Data Source")
        SetVar(CSB, MDW, "Jet OLEDB:System database")
        SetVar(CSB, User, "User ID")
        SetVar(CSB, PWD, "Password")
    End Sub

    ''' <summary>
    ''' Var is ByRef so the property passed in is written back.
    ''' </summary>
    Private Sub SetVar(ByVal CSB As Data.Common.DbConnectionStringBuilder, ByRef Var As String, Key As String)
        If (CSB.ContainsKey(Key) = True) Then
            Var = CStr(CSB.Item(Key))
        Else
            Var = ""
        End If
    End Sub

    Public Function CS_To() As String
        Dim CSB As New Data.Common.DbConnectionStringBuilder()
        CSB("Data Source") = MDB
        CSB("Provider") = Hole_ProviderText(OleDB_Provider)
        ' Credentials are written only when a system database is set; with MDW empty or Nothing,
        ' the result has just Data Source, Provider and Mode.
        If (MDW <> "") Then
            CSB("Jet OLEDB:System database") = MDW
            CSB("User ID") = User
            CSB("Password") = PWD
        End If
        CSB("Mode") = "Share Deny None"

        Return CSB.ToString
    End Function
#End Region

End Class
End Namespace
