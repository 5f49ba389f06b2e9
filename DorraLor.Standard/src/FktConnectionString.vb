' Parses, rewrites and classifies database connection strings. Encryption renames each sensitive
' key (one containing a KeysToObscure term) by appending PostFixCrypted and stores the crypter's
' output as its value. Decryption finds those suffixed keys, strips the suffix and stores the
' decrypted value, so the two form a round trip through the same ICrypt. Both fall back to
' GlobalEvents.GetCrypter when no crypter is passed, and return the input unchanged when none is
' found or the string is empty. FktDataTable re-queries rows into an existing DataTable by id or
' WHERE clause, using a ConnectionInfo's connection and transaction.
Imports DorraLor.Extensions

Public Class FktConnectionString
    ''' <summary>
    ''' ByRef: the caller's variable is replaced with the builder's re-serialized string, so its
    ''' formatting may change even when nothing is removed.
    ''' </summary>
    Public Shared Sub RemoveEmptyPartsFromConnectionString(ByRef ConnectionString As String)
        Dim csb As New System.Data.Common.DbConnectionStringBuilder
        csb.ConnectionString = ConnectionString

        ' Keys are copied to a list first, because removing entries while enumerating the
        ' builder's live Keys collection would invalidate the enumeration.
        Dim LstRemove As New List(Of String)(csb.Keys.Cast(Of String))

        For Each Key In LstRemove
            If CStr(csb(Key)) = "" Then
                csb.Remove(Key)
            End If
        Next
        ConnectionString = csb.ConnectionString
    End Sub
    ''' <summary>
    ''' Splits on semicolons, then each part only at its first '=', so values may contain '='. For
    ''' example, "Pwd=a=b" gives key Pwd and value a=b. A part without '=' gets an empty value, and
    ''' surrounding double quotes are trimmed from values. A repeated key makes Add throw.
    ''' </summary>
    Private Shared Function GetAllKeys(Cs As String) As SortedDictionary(Of String, String)
        Dim tmpRetDict As New SortedDictionary(Of String, String)

        Dim lst = Helpers.QuotedLineSplitter.SplitLine(Cs, ";"c, Nothing)

        For Each K In lst
            Dim ar = K.Split({"="c}, 2)
            Dim Key = ar(0).Ok.Trim
            Dim Value = If(ar.Count > 1, ar(1).Ok.Trim.Trim(""""c), "")
            tmpRetDict.Add(Key, Value)
        Next

        Return tmpRetDict
    End Function

#Region "DeCrypt"
    ''' <summary>
    ''' Example: "Data Source=x;PasswordCrypted=Q" yields Password mapped to Crypter.DeCrypt("Q").
    ''' The result is rebuilt from the sorted dictionary, so key order may differ from the input.
    ''' When no crypted key exists, the original string is returned untouched rather than rebuilt.
    ''' </summary>
    Public Shared Function DoDeCryptConnectionString(Crypter As Interfaces.ICrypt, ConnectionString As String) As String
        If Crypter Is Nothing Then Crypter = GlobalEvents.GetCrypter(Nothing, False)

        Dim tmpRet As String = ConnectionString
        If Crypter IsNot Nothing Then
            If ConnectionString <> "" Then
                Dim Keys = GetAllKeys(ConnectionString)
                Dim CryptedKeys = GetCryptedKeys(Keys.Keys)
                If CryptedKeys.Count > 0 Then
                    For Each K In CryptedKeys
                        Dim D = Keys(K)
                        ' Drops the suffix by its length; if the undecorated key is already
                        ' present, the Add below throws.
                        Dim DeKey = K.Substring(0, K.Length - PostFixCrypted.Length)
                        Dim DeValue = Crypter.DeCrypt(D)
                        Keys.Remove(K)
                        Keys.Add(DeKey, DeValue)
                    Next
                    tmpRet = DictToCs(Keys)
                End If
            End If
        End If
        Return tmpRet
    End Function
    ''' <summary>
    ''' Case-insensitive substring test, so "passwordcrypted" qualifies as well as
    ''' "PasswordCrypted".
    ''' </summary>
    Private Shared Function IsKeyCrypted(Key As String) As Boolean
        Return Key.IndexOf(PostFixCrypted, StringComparison.OrdinalIgnoreCase) > -1
    End Function
    ''' <summary>
    ''' Values are written as stored, without re-quoting, so the quote trimming done by GetAllKeys
    ''' is not reversed.
    ''' </summary>
    Private Shared Function DictToCs(Dict As IDictionary(Of String, String)) As String
        Dim tmpRet = ""
        For Each D In Dict
            tmpRet.ThRef($"{D.Key}={D.Value}", ";")
        Next
        Return tmpRet
    End Function
#End Region

#Region "EnCrypt"

    ''' <summary>
    ''' Example: "Server=s;Password=abc" becomes Server=s plus PasswordCrypted set to
    ''' Crypter.EnCrypt("abc"). Sensitive keys are gathered into Dict first, because the builder
    ''' cannot be changed while its Keys are being enumerated.
    ''' </summary>
    Public Shared Function DoEnCryptConnectionString(Crypter As Interfaces.ICrypt, ConnectionString As String) As String
        If Crypter Is Nothing Then Crypter = GlobalEvents.GetCrypter(Nothing, False)
        Dim tmpRet As String = ConnectionString

        If Crypter IsNot Nothing Then
            If ConnectionString <> "" Then
                Dim KeysToObscure = FktConnectionString.KeysToObscure
                Dim SqlCsB As New System.Data.Common.DbConnectionStringBuilder
                Dim Dict As New Dictionary(Of String, String)
                SqlCsB.ConnectionString = ConnectionString
                For Each K As String In SqlCsB.Keys
                    If MussKeyCrypt(K) Then
                        Dict.Add(K, CStr(SqlCsB(K)))
                    End If
                Next
                For Each D In Dict.Keys
                    Dim KryptK = $"{D}{PostFixCrypted}"
                    Dim KryptV = Crypter.EnCrypt(Dict(D))
                    SqlCsB.Remove(D)
                    SqlCsB.Add(KryptK, KryptV)
                Next
                tmpRet = SqlCsB.ConnectionString
            End If
        End If
        Return tmpRet
    End Function
    ''' <summary>
    ''' Masks rather than encrypts: each sensitive key keeps its name but its value becomes
    ''' ReplaceString. Keys already carrying PostFixCrypted are left as they are.
    ''' </summary>
    Public Shared Function DoMakeConnectionStringObscure(ConnectionString As String) As String
        Dim tmpRet As String = ConnectionString
        If ConnectionString <> "" Then
            Dim KeysToObscure = FktConnectionString.KeysToObscure
            Dim SqlCsB As New System.Data.Common.DbConnectionStringBuilder
            SqlCsB.ConnectionString = ConnectionString
            Dim Keys As New List(Of String)
            For Each K As String In SqlCsB.Keys
                If MussKeyCrypt(K) Then Keys.Add(K)
            Next
            For Each K In Keys
                SqlCsB(K) = ReplaceString
            Next
            tmpRet = SqlCsB.ConnectionString
        End If
        Return tmpRet
    End Function
    ''' <summary>
    ''' True when the key contains any KeysToObscure term, ignoring case, and does not already
    ''' contain PostFixCrypted, which keeps encrypted keys from being encrypted again. For example,
    ''' "User Password" qualifies but "PasswordCrypted" does not.
    ''' </summary>
    Private Shared Function MussKeyCrypt(Key As String) As Boolean
        For Each K In KeysToObscure
            If Key.IndexOf(K, StringComparison.OrdinalIgnoreCase) >= 0 Then
                If Key.IndexOf(PostFixCrypted, StringComparison.OrdinalIgnoreCase) < 0 Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    Private Shared Function GetCryptedKeys(Keys As IEnumerable(Of String)) As List(Of String)
        Dim tmpRet As New List(Of String)
        For Each K In Keys
            If IsKeyCrypted(K) Then tmpRet.Add(K)
        Next
        Return tmpRet
    End Function

#End Region

    ''' <summary>
    ''' Removes a key from a connectionstring
    ''' </summary>
    ''' <param name="ConnectionString"></param>
    ''' <param name="Key"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function RemoveKey(ConnectionString As String, Key As String) As String
        Dim SqlCsB As New System.Data.Common.DbConnectionStringBuilder
        SqlCsB.ConnectionString = ConnectionString
        ' Even when the key is absent, the returned string is the builder's re-serialized form.
        If SqlCsB.ContainsKey(Key) Then
            SqlCsB.Remove(Key)
        End If
        Return SqlCsB.ConnectionString
    End Function
    ''' <summary>
    ''' Pure substring checks: it needs "data source" and "initial catalog", plus either both "user"
    ''' and "password" or "Integrated Security". For example, "Data Source=.;Integrated
    ''' Security=True;Initial Catalog=Db" returns True.
    ''' </summary>
    Public Shared Function IsForSqlServer(ConnectionString As String) As Boolean
        Dim tmp = ConnectionString.Ok

        If tmp.Contains("data source", StringComparison.OrdinalIgnoreCase) Then
            Dim bUserPwd = tmp.Contains("user", StringComparison.OrdinalIgnoreCase) And tmp.Contains("password", StringComparison.OrdinalIgnoreCase)
            Dim bIntegratedSecurity = tmp.Contains("Integrated Security", StringComparison.OrdinalIgnoreCase)
            If bUserPwd Or bIntegratedSecurity Then
                If tmp.Contains("initial catalog", StringComparison.OrdinalIgnoreCase) Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function
    Public Shared Function IsForMsAccess(ConnectionString As String) As Boolean
        Dim tmp = ConnectionString.Ok
        If tmp.Contains("data source", StringComparison.OrdinalIgnoreCase) Then
            ' Only Jet OLEDB provider strings are recognized; any other provider returns False.
            If tmp.Contains("Provider=Microsoft.Jet.OLEDB", StringComparison.OrdinalIgnoreCase) Then
                Return True
            End If
        End If
        Return False
    End Function

    Public Shared Property FileExtensionsSQLite As List(Of String) = New List(Of String)({".sqlite", ".sqlite3", ".db", ".db3", ".s3db", ".sl3"})
    Public Shared Function IsForSQLite(ConnectionString As String) As Boolean
        Try
            Dim csb As New System.Data.Common.DbConnectionStringBuilder
            ' The whole string is lowercased, so the extension matches the lowercase
            ' FileExtensionsSQLite entries. For example, "Data Source=C:\App.DB" yields ".db" and
            ' True. Any exception from parsing or path handling is swallowed and yields False.
            csb.ConnectionString = ConnectionString.ToLower
            Dim Key = "data source"
            If csb.ContainsKey(Key) Then
                Dim FullName As String = CStr(csb(Key))
                Dim ExtName = IO.Path.GetExtension(FullName)
                If FileExtensionsSQLite.Contains(ExtName) Then
                    Return True
                End If
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function

    Public Shared ReadOnly Property KeysToObscure As String() = New String() {"password", "OAuthClientSecret", "OAuthRefreshToken"}
    Public Shared ReadOnly Property PostFixCrypted As String = "Crypted"
    Private Shared ReadOnly Property ReplaceString As String
        Get
            Return "•".Xn(8)
        End Get
    End Property


End Class

Public Class FktDataTable

    ''' <summary>
    ''' Reloads ids in order and stops at the first one that does not load exactly one row; rows
    ''' loaded before it stay in the table. An empty IDs sequence returns True.
    ''' </summary>
    Public Shared Function NachladenIDs(Tb As DataTable, Conn As Ado.Helpers.ConnectionInfo,
                               IdFieldName As String, IDs As IEnumerable(Of Int32)) As Boolean

        For Each id In IDs
            If Not NachladenId(Tb, Conn, IdFieldName, id) Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Shared Function NachladenId(Tb As DataTable, Conn As Ado.Helpers.ConnectionInfo,
                                       IdFieldName As String, Id As Int32) As Boolean
        Dim ParaNewName = FktDb.GetParameterName(IdFieldName, "P")

        Dim Paras = New Ado.ParameterDBLst
        Paras.Add_Int(IdFieldName, Id, "=", "")
        Dim WHERE = Paras.GetSQLText_Where()

        Dim cntrow = NachladenWHERE(Tb, Conn, WHERE, Paras)
        ' Succeeds only when exactly one row was filled; zero or several matches count as failure.
        Return cntrow = 1
    End Function

    Public Shared Function NachladenWHERE(Tb As DataTable, Conn As Ado.Helpers.ConnectionInfo,
                                         WHERE As String, Parameters As Ado.ParameterDBLst) As Integer
        ' Selects only the table's existing columns so the filled rows fit its schema; a table
        ' without columns falls back to SELECT *.
        Dim AllCols = Tb.Columns.GetAllColumnNames.GetTextToStrings(", ")
        If AllCols = "" Then AllCols = "*"

        Dim sql = $"SELECT {AllCols} FROM {Tb.TableName.EK} WHERE {WHERE}"
        ' The WHERE text is inserted verbatim into the SQL, and only Parameters carry values; the
        ' row count comes from FillTableFromSql.
        Return Conn.Connection.FillTableFromSql(Conn.Transaction, sql, Parameters, Tb)
    End Function


End Class
