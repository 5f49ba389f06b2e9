' Builds and runs SQL for common database chores on any ADO.NET DbConnection: checking that a
' SQLite data file exists, reading aggregate values, deriving the next sort or number value,
' filling an INSERT command and reseeding identity columns. The aggregate readers run their query
' through GetTableFromSql and use the result only when it has exactly one row. GetNextSortDb and
' GetNextNumberDb build on the single-value reader by asking for MAX and adding one. Callers pass
' their own connection and transaction, so the class keeps no state of its own.
Imports DorraLor.Ado

Public Class FktDb

  ''' <summary>
  ''' Checks if sqlite-file exist (if not a Ex.NoConnectionException(Filename) will be thrown).
  ''' </summary>
  Public Shared Sub CheckSqliteFilenameExist(ByVal ConnectionString As String)
    ' The check runs only when "sqlite" appears anywhere in the string, compared in lower case;
    ' strings for other providers pass without any check.
    Dim lowerConnectionString = ConnectionString.ToLower()
    If lowerConnectionString.Contains("sqlite") Then
      Dim connectionStringBuilder = New System.Data.Common.DbConnectionStringBuilder()
      ' The builder parses the key=value pairs and looks keys up ignoring case, so "Data Source"
      ' also matches the lower-case key below.
      connectionStringBuilder.ConnectionString = ConnectionString
      Dim key = "data source"
      If (Not connectionStringBuilder.ContainsKey(key)) Then
        Throw FktAllg.GetExNotShowDetail("Datasource is not set.")
      End If
      Dim Filename = CType(connectionStringBuilder(key), String)
      ' A relative file name is resolved against the process's current directory.
      If (Not System.IO.File.Exists(Filename)) Then
        Dim noConnEx = New Ex.NoConnectionException(String.Format("Sqlite-Datafile '{0}' not found", Filename), Filename)
        noConnEx.SetKeyDoNotShowDetail()
        Throw noConnEx
      End If
    End If
  End Sub

  Public Shared Sub Hole_DB_AggregatValues(
                                   ByVal DBConn As Common.DbConnection,
                                   ByVal Transaction As Common.DbTransaction,
                                   ByVal sFROM As String,
                                   ByVal AggregatValues As Helpers.AggregatValueLst,
                                   ByVal sWhere As String, ByVal WHERE_ParametersDB As IEnumerable(Of ParameterDB))
    ' Each aggregate becomes one select item aliased by its own field name, so its value can be
    ' read back by FieldName below; two entries give two comma-separated items such as SUM(...) AS
    ' Amount, MAX(...) AS Sort.
    Dim sSQL = ""
    For Each AggregatValue In AggregatValues
      Dim FN_Aggregieren = AggregatValue.FieldName
      If (sSQL <> "") Then sSQL &= ", "
      sSQL &= AggregatValue.AggregatFunction.ToString() & "(" & FN_Aggregieren.EK() & ") AS " & FN_Aggregieren
    Next
    Dim Sql = String.Format("SELECT {0} FROM {1}", sSQL, sFROM)
    If WHERE_ParametersDB Is Nothing Then WHERE_ParametersDB = New ParameterDB() {}
    Sql.ThRef(sWhere, " Where ") 'If Where-Clause set.
    Dim Table = DBConn.GetTableFromSql(Transaction, Sql, WHERE_ParametersDB)
    ' Any row count other than one, including zero, sets every entry to its StandardForDbNull; a
    ' NULL value in the single row falls back to the same default through GetValue.
    If Table.Rows.Count = 1 Then
      Dim row = Table.Rows(0)
      For Each AggregatValue In AggregatValues
        AggregatValue.Result = CDbl(row.GetValue(AggregatValue.FieldName, AggregatValue.StandardForDbNull))
      Next
    Else
      For Each AggregatValue In AggregatValues
        AggregatValue.Result = AggregatValue.StandardForDbNull
      Next
    End If
  End Sub

  Public Shared Function Hole_DB_AggregatValue(
                ByVal DBConn As Data.Common.DbConnection,
                ByVal Transaction As Data.Common.DbTransaction,
                ByVal AggregatFunction As En.Aggregat,
                ByVal Tablename As String,
                ByVal FN_Aggregieren As String,
                ByVal Standard_Fuer_dbNull As Double) As Double

    Return Hole_DB_AggregatValue(DBConn, Transaction, AggregatFunction, Tablename, FN_Aggregieren, Standard_Fuer_dbNull, "", Nothing)

  End Function

  Public Shared Function Hole_DB_AggregatValue(
      ByVal DBConn As Data.Common.DbConnection,
      ByVal Transaction As Data.Common.DbTransaction,
      ByVal AggregatFunction As En.Aggregat,
      ByVal Tablename As String,
      ByVal FN_Aggregieren As String,
      ByVal Standard_Fuer_dbNull As Double, ByVal sWhere As String, ByVal WHERE_ParametersDB As IEnumerable(Of ParameterDB)) As Double

    Dim ERGEB = Standard_Fuer_dbNull
    ' COUNT of a column counts only its non-NULL values, so an empty table or an all-NULL column
    ' gives 0.
    Dim sSql = "SELECT COUNT(" & FN_Aggregieren.EK() & ") as iROWCount"
    If WHERE_ParametersDB Is Nothing Then WHERE_ParametersDB = New ParameterDB() {}
    sSql &= ", " & AggregatFunction.ToString() & "(" & FN_Aggregieren.EK() & ") AS dERGEB FROM " & Tablename
    sSql.ThRef(sWhere, " Where ") 'If Where-Clause set.

    Dim Table = DBConn.GetTableFromSql(Transaction, sSql, WHERE_ParametersDB)
    If Table.Rows.Count = 1 Then
      Dim Row = Table.Rows(0)
      Dim iROWCount = Row.GetInt("iROWCount", 0, DataRowVersion.Default)
      ' With no counted values the default is kept, so MAX over an empty table returns
      ' Standard_Fuer_dbNull instead of reading a NULL.
      If iROWCount > 0 Then
        ERGEB = Row.GetDouble("dERGEB", ERGEB, DataRowVersion.Default)
      End If
    End If
    Return ERGEB
  End Function
  Public Shared Function GetNextSortDb(
      ByVal DBConn As Data.Common.DbConnection,
      ByVal Transaction As Data.Common.DbTransaction,
      TB_Name As String,
      FN_SORT As String,
      ByVal sWhere As String) As Integer

    ' The default of -1 makes an empty result give 0; a current maximum of 4 gives 5.
    Dim iAktSort = Hole_DB_AggregatValue(DBConn, Transaction, En.Aggregat.MAX, TB_Name, FN_SORT, -1, sWhere, Nothing)
    Return CInt(iAktSort) + 1
  End Function

  Public Shared Function GetNextNumberDb(
          ByVal DBConn As Data.Common.DbConnection,
          ByVal Transaction As Data.Common.DbTransaction,
          ByVal Tablename As String,
          ByVal ColumnName As String,
          ByVal Standard_Fuer_dbNull As Double, ByVal sWhere As String, ByVal WHERE_ParametersDB As IEnumerable(Of ParameterDB), Optional MindestWert As Double = 0) As Double

    ' An empty result counts as Standard_Fuer_dbNull here.
    Dim AktWert = Hole_DB_AggregatValue(DBConn, Transaction, En.Aggregat.MAX, Tablename, ColumnName, Standard_Fuer_dbNull, sWhere, WHERE_ParametersDB)
    ' Below MindestWert the minimum itself is returned, not minimum + 1. For example, with
    ' MindestWert 1000 a max of 5 gives 1000 and a max of 1200 gives 1201. With the default 0 and
    ' Standard_Fuer_dbNull 0, an empty table gives 1.
    If AktWert < MindestWert Then
      AktWert = MindestWert
    Else
      AktWert += 1
    End If
    Return AktWert
  End Function
  ''' <summary>
  ''' INSERTs the record.
  ''' The CMD of the parameter will be filled.
  ''' </summary>
  Public Shared Sub AssignCommandInsert(ByVal CMD As Common.DbCommand, ByVal TableName As String, ByVal ColumnsWithValues As IEnumerable(Of ParameterDB), ByVal FNsNicht() As String)
    Dim sFNs = ""
    Dim sValues = ""
    For Each dbp In ColumnsWithValues
      Dim FN As String = dbp.FieldName
      Dim ParamName As String = dbp.ParameterName
      ' Excluded field names are matched ignoring case and leave no column, placeholder or
      ' parameter behind.
      If FNsNicht.Contains(FN, StringComparison.OrdinalIgnoreCase) Then Continue For
      ' Columns and placeholders grow together, so checking one of them is enough to place the
      ' commas in both.
      If sFNs <> "" Then
        sValues &= ", "
        sFNs &= ", "
      End If
      ' The placeholder uses ParameterName while the column list uses FieldName, so the two may
      ' differ, as with the "P" prefix from GetParameterName.
      sValues &= "@" & ParamName
      sFNs &= FN.EK
      Dim PRM As Common.DbParameter = CMD.CreateParameter()
      PRM.ParameterName = ParamName
      dbp.TO_DbParameter(PRM)
      CMD.Parameters.Add(PRM)
    Next
    CMD.CommandText = "INSERT INTO " & TableName.EK & " (" & sFNs & ") VALUES (" & sValues & ")"
  End Sub

  Public Shared Function GetParameterName(ByVal ColumnName As String, Optional ByVal Praefix As String = "P") As String
    ' With the default prefix, column "Id" gives "PId".
    Return String.Format("{0}{1}", Praefix, ColumnName)
  End Function

  Public Shared Sub ResetAutoIncrement(ByVal Connection As Common.DbConnection, ByVal Tablename As String, ByVal ThrowEx As Boolean, Optional ByVal NextId As Integer = 1)

    Try
      Using CMD = Connection.CreateCommand()
        ' Select Case True takes the first provider check that holds.
        Select Case True
          Case Connection.IsSqlConnection()
            ' SQL Server reseeds to one below NextId; for example, NextId 1 reseeds to 0.
            CMD.CommandText = String.Format("DBCC CHECKIDENT({0}, RESEED,{1})", Tablename.EK(), NextId - 1)
          Case Connection.IsOleDbConnection()
            ' For OLE DB the column name is fixed as Id, and the seed is NextId itself with a step
            ' of 1.
            CMD.CommandText = String.Format("ALTER TABLE {0} ALTER COLUMN {1} AUTOINCREMENT({2},1)", Tablename.EK(), "Id", NextId)
          Case Else
            Throw New Ex.ExceptionInfo(String.Format("Kein AutoReset-Sql für {0} vorhanden.", Connection.GetType.Name))
        End Select
        CMD.ExecuteNonQuery()
      End Using
    Catch ex As Exception
      ' With ThrowEx False, every failure, including an unsupported provider, is swallowed and the
      ' call returns normally.
      If ThrowEx Then Throw
    End Try

  End Sub
End Class
