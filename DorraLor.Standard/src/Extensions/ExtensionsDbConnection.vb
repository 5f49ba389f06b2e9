' Extension methods on ADO.NET DbConnection build UPDATE, INSERT, SELECT and DELETE statements
' from column names, values and relations, and add helpers that open, close, copy and identify
' connections. Most builders create a command from the connection, bind the given transaction, add
' one provider parameter per value with an indexed name (ParUp, ParWh, ParIns, ParSel, Par) and
' join the conditions with AND. Non-query and scalar runs go through ExecuteWithEvents, while
' table results are filled by a DbDataAdapter type chosen by the caller or by the private
' RsDataAdapter. The array and DbBedingungLst overloads of UpdateDbFields, DeleteDbRows and
' SelectDbData each end in one worker that writes the SQL text, so changes to the statement shape
' belong there.
Imports System.Data.Common
Imports System.Text
Imports DorraLor.Ado
Imports DorraLor.En
Imports DorraLor.Helpers.Db

Namespace Extensions
''' <summary>
''' Erweiterungen für den Ado.Net-Datenzugriff
''' </summary>
Public Module ExtensionsDbConnection

      ''' <summary>
      ''' Minimal concrete DbDataAdapter, needed because DbDataAdapter is abstract; FillTableFromSql
      ''' uses it so callers need not name a provider-specific adapter type.
      ''' </summary>
      Private Class RsDataAdapter
         Inherits DbDataAdapter
         ''' <summary>
         ''' Stores the command as SelectCommand, the command that Fill runs.
         ''' </summary>
         Public Sub New(SelectCommand As DbCommand)
            Me.SelectCommand = SelectCommand
         End Sub
      End Class

      ''' <summary>
      ''' Gibt Texte mit Infos zur Connection zurück.
      ''' </summary>
      ''' <param name="Connection"></param>
      ''' <returns></returns>
      ''' <remarks></remarks>
      <Runtime.CompilerServices.Extension()> _
      Public Function GetTextInfos(ByVal Connection As DbConnection) As String
         ' Starts from the data source and database text, or the "no connection" text when
         ' Connection is Nothing; the State part is added only when a connection exists.
         Dim s = ExtensionsIDbConnection.Hole_Text_ConnAnzeige(Connection)
         If Connection IsNot Nothing Then
            ThRef(s, $"State={Connection.State.ToString()}", ", ")
         End If
         Return s
      End Function

      ''' <summary>
      ''' Gibt die zuletzt erzeuge Id eines "Autoincrement"-Feldes zurück.
      ''' Dazu muss ein Sql-Befehl, welcher einen Datensatz inserted und ein autoincrement Feld besitzt, vorher ausgeführt worden sein.
      ''' </summary>
      ''' <param name="Connection">Current Verbindung</param>
      ''' <param name="Transaction">Current Transaktion (optional)</param>
      <Runtime.CompilerServices.Extension()> _
      Public Function GetLastAutoID(ByVal Connection As DbConnection, ByVal Transaction As DbTransaction) As Integer
         Dim Cmd As DbCommand = Connection.CreateCommand()
         Cmd.Connection = Connection
         Cmd.Transaction = Transaction
         ' @@Identity is read on the same connection and transaction, so the insert must have run
         ' on this connection for the value to belong to it.
         Cmd.CommandText = "Select @@Identity"
         Dim ResScalar = Cmd.ExecuteWithEvents(TypDbCommandExecute.Scalar).ResultScalar
         ' A result whose type is not numeric yields -1 instead of a conversion error; a numeric
         ' result beyond the Integer range makes CInt throw an OverflowException.
         If ResScalar.GetType().IsNumeric() Then
            Return CInt(ResScalar)
         Else
            Return -1
         End If
      End Function

      ''' <summary>
      ''' Führt ein "Update" auf alle Datensätze der angegebenen "DbTable" aus, welche der Bedingung "BedingungWhere" entsprechen 
      ''' </summary>
      ''' <returns></returns>
      <Runtime.CompilerServices.Extension()> _
      Public Function UpdateDbFields(ByVal Connection As DbConnection, ByVal Transaction As DbTransaction,
                             ByVal TableName As String,
                             ByVal ColumnNamesUpdate As String(), ByVal ValuesUpdate As Object(),
                             ByVal ColumnNamesWhere As String(), ByVal RelationsWhere As String(), ByVal ValuesWhere As Object()) As Integer

         ' Element i of the three arrays forms condition i, so the arrays must be in the same
         ' order.
         Dim BedingungWhere = New DbBedingungLst(ColumnNamesWhere, RelationsWhere, ValuesWhere)
         Return UpdateDbFields(Connection, Transaction, TableName, ColumnNamesUpdate, ValuesUpdate, BedingungWhere)
      End Function
      ''' <summary>
      ''' Aktualisiert Felder einer Datentabelle.
      ''' </summary>
      ''' <returns></returns>
      <Runtime.CompilerServices.Extension()> _
      Public Function UpdateDbFields(ByVal Connection As DbConnection, ByVal Transaction As DbTransaction,
                             ByVal TableName As String,
                             ByVal ColumnNamesUpdate As String(), ValuesUpdate As Object(),
                             ByVal BedingungWhere As DbBedingungLst) As Integer
         ' Pairs column name i with value i into the value list handed to the worker overload.
         Dim BedUp = New DbValueLst(ColumnNamesUpdate, ValuesUpdate)
         Return UpdateDbFields(Connection, Transaction, TableName, BedUp, BedingungWhere)
      End Function

      ''' <summary>
      ''' Aktualisiert Felder (SqlDbValue) einer Datentabelle (SqlDbTree).
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function UpdateDbFields(ByVal Connection As DbConnection, ByVal Transaction As DbTransaction,
                             ByVal TableName As String, ByVal ValuesUpdate As DbValueLst, ByVal ValuesWhere As DbBedingungLst) As Integer

         ' A missing condition list becomes an empty one, so no WHERE clause is written and every
         ' row of the table is updated.
         If ValuesWhere Is Nothing Then ValuesWhere = New DbBedingungLst()

         Dim Cmd = Connection.CreateCommand()
         Cmd.Connection = Connection
         Cmd.Transaction = Transaction

         Dim strUpdate As String = ""
         ' Each value becomes "column = @ParUp{i}" with the value bound as a parameter, or, when
         ' UseValueAsParameter is False, "column = " followed by the value's text written into the
         ' SQL, which lets a value be an expression such as "OptimisticLockField + 1".
         For i As Integer = 0 To ValuesUpdate.Count - 1
            If strUpdate <> "" Then
               strUpdate = strUpdate & ", "
            End If
            Dim dbv As DbValue = ValuesUpdate(i)
            If dbv.UseValueAsParameter Then
               Dim ParName = "ParUp" & i
               Dim PUp = Cmd.CreateParameter()
               PUp.ParameterName = ParName
               PUp.Value = dbv.Value
               Cmd.Parameters.Add(PUp)
               strUpdate &= EK(dbv.ColumnName) & " = @" & ParName
            Else
               ' The literal branch calls ToString on the value, so a Nothing value here throws a
               ' NullReferenceException.
               strUpdate &= EK(dbv.ColumnName) & " = " & dbv.Value.ToString()
            End If
         Next

         Dim strWhere As String = ""
         ' Conditions are always bound as parameters; with (Id, "=", 5) and (Typ, "<>", 2) the
         ' clause reads EK(Id) =@ParWh0 AND EK(Typ) <>@ParWh1, with 5 and 2 bound to those names.
         For i As Integer = 0 To ValuesWhere.Count - 1
            Dim Where = ValuesWhere(i)
            ' The ParWh prefix differs from ParUp, so update and condition parameters with the
            ' same index never share a name.
            Dim ParName As String = "ParWh" & i
            Dim PWh = Cmd.CreateParameter()
            PWh.ParameterName = ParName
            PWh.Value = Where.Value
            Cmd.Parameters.Add(PWh)
            If strWhere <> "" Then
               strWhere &= " AND "
            End If
            strWhere &= EK(Where.ColumnName) & " " & Where.Relation & "@" & ParName
         Next

         Dim strCmd As String = "UPDATE " & EK(TableName) & " SET " & strUpdate
         ' Count on a String is the character count, which is non-zero only when at least one
         ' condition was written.
         If strWhere.Count > 0 Then
            strCmd &= " Where " & strWhere
         End If
         Cmd.CommandText = strCmd
         ' Returns the affected-row count reported for the non-query run.
         Return Cmd.ExecuteWithEvents(TypDbCommandExecute.NonQuery).Affected
      End Function

      ''' <summary>
      ''' Fügt einen neuen Datensatz (Row) in die Datentabelle ein.
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function InsertDbFields(ByVal Connection As DbConnection, ByVal Transaction As DbTransaction,
                             ByVal TableName As String, ByVal ColumnNamesUpdate As String(), ValuesUpdate As Object()) As Integer
         Dim Cmd = Connection.CreateCommand()
         Cmd.Connection = Connection
         Cmd.Transaction = Transaction

         Dim stColumnNamesEK As String = "" 'Column-Names
         Dim stValues As String = "" 'Values
         ' Every value is bound as parameter ParIns{i}; ValuesUpdate needs at least as many
         ' entries as ColumnNamesUpdate, otherwise indexing it throws. Columns {Name, Nr} with
         ' values {"A", 3} give INSERT INTO EK(T) (EK(Name), EK(Nr)) VALUES (@ParIns0, @ParIns1).
         For i As Integer = 0 To ColumnNamesUpdate.Count - 1
            Dim ParName As String = "ParIns" & i
            Dim PIns = Cmd.CreateParameter()
            PIns.ParameterName = ParName
            PIns.Value = ValuesUpdate(i)
            Cmd.Parameters.Add(PIns)
            If stColumnNamesEK <> "" Then
               stColumnNamesEK &= ", "
               stValues &= ", "
            End If
            stColumnNamesEK &= EK(ColumnNamesUpdate(i))
            stValues &= "@" & ParName
         Next
         Dim strCmd As String = $"INSERT INTO {EK(TableName)} ({stColumnNamesEK}) VALUES ({stValues})"
         Cmd.CommandText = strCmd
         Return Cmd.ExecuteWithEvents(TypDbCommandExecute.NonQuery).Affected
      End Function

      ''' <summary>
      ''' Gibt eine Spalte (einer Spalte "KeyField-Spalte" mit "KeyValue") zurück.
      ''' </summary>
      ''' <param name="Connection"></param>
      ''' <param name="TableName"></param>
      ''' <param name="ColumnName"></param>
      ''' <param name="KeyValue"></param>
      ''' <param name="KeyField">Name der Spalte des KeyValues (Id)</param>
      ''' <returns></returns>
      <Runtime.CompilerServices.Extension()> _
      Public Function GetDbFieldByKey(ByVal Connection As DbConnection, ByVal Transaction As DbTransaction, ByVal TableName As String, ByVal ColumnName As String, ByVal KeyValue As Object, Optional ByVal KeyField As String = "Id") As Object
         ' Builds the single condition KeyField = KeyValue and asks GetDbFields for just one
         ' column.
         Dim Where As New DbBedingungLst()
         Where.Add(KeyField, KeyValue, "=")
         Dim dta As List(Of Object) = GetDbFields(Connection, Transaction, TableName, {ColumnName}, Where)
         ' GetDbFields returns Nothing when no row matches, so the null-conditional index yields
         ' Nothing; a NULL field comes back as DBNull.Value.
         Return dta?(0)
      End Function

      ''' <summary>
      ''' Typed variant: a DBNull field gives StdNull. A missing row gives Nothing, which is not
      ''' DBNull, so StdNull is not used in that case and the Nothing result is returned as T.
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function GetDbFieldByKey(Of T)(ByVal Connection As DbConnection, ByVal Transaction As DbTransaction, ByVal TableName As String, ByVal ColumnName As String, ByVal KeyValue As Object, Optional ByVal StdNull As T = Nothing, Optional ByVal KeyField As String = "Id") As T
         Dim r As Object = GetDbFieldByKey(Connection, Transaction, TableName, ColumnName, KeyValue, KeyField)
         If Convert.IsDBNull(r) Then
            Return StdNull
         Else
            Return r
         End If
      End Function

      ''' <summary>
      ''' Gibt die angegebenen Namen der Spalten (ColumnNames).
      ''' </summary>
      ''' <param name="Connection">Connection</param>
      ''' <param name="Transaction">Transaction</param>
      ''' <param name="TableNameOrFrom">Table- oder Join-Abfrage.</param>
      ''' <param name="ColumnNames">Die Namen der Spalten.</param>
      ''' <param name="Where">Where</param>
      ''' <returns>Die Werte der angegebenen Namen der Spalten (ColumnNames).</returns>
      <Runtime.CompilerServices.Extension()> _
      Public Function GetDbFields(ByVal Connection As DbConnection, ByVal Transaction As DbTransaction, ByVal TableNameOrFrom As String, ByVal ColumnNames As IEnumerable(Of String), ByVal Where As DbBedingungLst) As List(Of Object)
         ' The Using block disposes the command after the reader has been read.
         Using Cmd = Connection.CreateCommand()

            Cmd.Connection = Connection
            Cmd.Transaction = Transaction

            Dim stColumnNames As String = ""
            Dim nColumnNames As Integer = 0
            ' nColumnNames counts the requested columns and later limits how many values are
            ' copied from the row.
            For Each colNam As String In ColumnNames
               If nColumnNames > 0 Then
                  stColumnNames &= ", "
               End If
               ThRef(stColumnNames, colNam, ", ")
               nColumnNames += 1
            Next

            Dim strWhere As String = ""
            ' Where is read directly, so it must not be Nothing here, unlike in UpdateDbFields;
            ' conditions are written with the same ParWh naming as there.
            For i As Integer = 0 To Where.Count - 1
               Dim Bedingung As DbBedingung = Where(i)
               Dim ParName = "ParWh" & i
               Dim PWh = Cmd.CreateParameter()
               PWh.ParameterName = ParName
               PWh.Value = Bedingung.Value
               Cmd.Parameters.Add(PWh)
               If strWhere <> "" Then
                  strWhere &= " AND "
               End If
               strWhere &= EK(Bedingung.ColumnName) & " " & Bedingung.Relation & "@" & ParName
            Next

            ' TableNameOrFrom is inserted without quoting, so it may hold a join expression
            ' instead of a single table.
            Dim strCmd As String = $"SELECT {stColumnNames} FROM {TableNameOrFrom}"
            If strWhere.Count > 0 Then
               strCmd &= " Where " & strWhere
            End If
            Cmd.CommandText = strCmd

            Using rdr = Cmd.ExecuteWithEvents(TypDbCommandExecute.Reader).ResultReader
               ' Only the first row is read; further matching rows are ignored, and no matching
               ' row returns Nothing rather than an empty list.
               If rdr.Read() Then
                  Dim rl As New List(Of Object)
                  For i As Integer = 0 To nColumnNames - 1
                     ' Values are read by position, so they come back in the order of ColumnNames.
                     rl.Add(rdr(i))
                  Next
                  Return rl
               End If
            End Using
            Return Nothing

         End Using
      End Function

      ''' <summary>
      ''' Setzt die angegebenen Namen der Spalten auf DBNull.
      ''' </summary>
      ''' <param name="Connection">Connection</param>
      ''' <param name="Transaction">Transaction</param>
      ''' <param name="TableName">Tabellen-Name</param>
      ''' <param name="Fns">Name der Spalten</param>
      ''' <param name="DbBedingungWhere">Where</param>
      ''' <returns>Anzahl geänderter Datensätze.</returns>
      <Runtime.CompilerServices.Extension()> _
      Public Function UpdateDbFieldsDbNull(ByVal Connection As DbConnection, ByVal Transaction As DbTransaction, ByVal TableName As String, ByVal Fns As IEnumerable(Of String), Optional ByVal DbBedingungWhere As DbBedingungLst = Nothing) As Integer
         ' Each listed column gets DBNull.Value; passing a Nothing condition list reaches the
         ' worker, which turns it into an empty list and updates every row.
         Dim Bedingungen As New DbValueLst()
         For Each fn As String In Fns
            Bedingungen.Add(fn, DBNull.Value)
         Next
         Return UpdateDbFields(Connection, Transaction, TableName, Bedingungen, DbBedingungWhere)
      End Function

      ''' <summary>
      ''' Erhöht alle Wert der Spalter "OptimisticLockField" (bei vorhandener Spalte). 
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function DoIncOptimisticLockFieldDbRows(ByVal Connection As DbConnection, ByVal Transaction As DbTransaction,
                             ByVal TableName As String, ByVal BedingungWhere As DbBedingungLst) As Integer
         Dim BedIncLck As New DbValueLst()
         ' The value is an SQL expression rather than data, so each matching row's counter rises
         ' by one in the database, e.g. 7 becomes 8; the code does not check that the column
         ' exists.
         BedIncLck.Add("OptimisticLockField", "OptimisticLockField + 1", False)
         Return UpdateDbFields(Connection, Transaction, TableName, BedIncLck, BedingungWhere)
      End Function

      ''' <summary>
      ''' Löscht die Zeilen, welche den Bedingungen entsprechen.
      ''' </summary>
      ''' <returns>Anzahl gelöschter Datensätze.</returns>
      <Runtime.CompilerServices.Extension()> _
      Public Function DeleteDbRows(ByVal Connection As DbConnection, ByVal Transaction As DbTransaction,
                                ByVal From As String, ByVal Bedingungen As DbBedingungLst) As Integer
         ' The condition list must not be Nothing. For an empty list the arrays get upper bound
         ' -1, i.e. length 0, so the next overload writes no WHERE and the DELETE removes every
         ' row.
         Dim ColumnNames(Bedingungen.Count - 1) As String
         Dim Relations(Bedingungen.Count - 1) As String
         Dim Values(Bedingungen.Count - 1) As Object
         For i As Integer = 0 To Bedingungen.Count - 1
            Dim Bedingung = Bedingungen(i)
            ColumnNames(i) = Bedingung.ColumnName
            Relations(i) = Bedingung.Relation
            Values(i) = Bedingung.Value
         Next
         Return DeleteDbRows(Connection, Transaction, From, ColumnNames, Relations, Values)
      End Function

      ''' <summary>
      ''' Löscht die Zeilen, welche den Bedingungen entsprechen.
      ''' </summary>
      ''' <returns>Anzahl gelöschter Datensätze.</returns>
      <Runtime.CompilerServices.Extension()> _
      Public Function DeleteDbRows(ByVal Connection As DbConnection, ByVal Transaction As DbTransaction,
                                ByVal From As String,
                                ByVal WhereColumnNames As String(), ByVal WhereColumnRelations As String(), ByVal WhereColumnValues As Object()) As Integer
         ' Column names are written as given, the relation defaults to "=" when the relations
         ' array is shorter, and parameters are named Par0, Par1 and so on. Names {A, B} with
         ' relations {"<"} give "A<@Par0 And B=@Par1".
         Dim where As String = ""
         Dim lstPars = New List(Of String)
         ' Nothing arrays are treated as empty, which leaves the WHERE clause empty and deletes
         ' all rows of From.
         If WhereColumnRelations Is Nothing Then WhereColumnRelations = {}
         If WhereColumnNames Is Nothing Then WhereColumnNames = {}
         For i As Integer = 0 To WhereColumnNames.Count - 1
            If where <> "" Then where &= " And "
            Dim FN As String = WhereColumnNames(i)
            Dim Par As String = $"Par{i}"
            Dim Relat As String = "="
            If WhereColumnRelations.Count > i Then Relat = WhereColumnRelations(i)
            where &= $"{FN}{Relat}@{Par}"
            lstPars.Add(Par)
         Next
         ' Parameter names and values are passed in the same order, so value i binds to Par{i};
         ' the values array needs at least as many entries as the names.
         Return DeleteDbRows(Connection, Transaction, From, lstPars.ToArray, WhereColumnValues, where)
      End Function

      ''' <summary>
      ''' Löscht die Datensätze, welche den Bedingungen entsprechen.
      ''' </summary>
      ''' <returns></returns>
      <Runtime.CompilerServices.Extension()> _
      Public Function DeleteDbRows(ByVal Connection As DbConnection, ByVal Transaction As DbTransaction,
                                ByVal From As String,
                                ByVal WhereParameterNames As String(), ByVal WhereParameterValues As Object(), ByVal Where As String) As Integer
         Dim Cmd = Connection.CreateCommand()
         Cmd.Connection = Connection
         Cmd.Transaction = Transaction

         ' Binds name i to value i; the Where text refers to these parameters with "@".
         For i As Integer = 0 To WhereParameterNames.Count - 1
            Dim ParName As String = WhereParameterNames(i)
            Dim PIns As DbParameter = Cmd.CreateParameter()
            PIns.ParameterName = ParName
            PIns.Value = WhereParameterValues(i)
            Cmd.Parameters.Add(PIns)
         Next
         ' An empty Where leaves the statement without a clause, so every row is deleted.
         If Where <> "" Then Where = " Where " & Where

         Dim strCmd As String = $"DELETE FROM {[From]}{Where}"
         Cmd.CommandText = strCmd
         Return Cmd.ExecuteWithEvents(TypDbCommandExecute.NonQuery).Affected
      End Function

      ''' <summary>
      ''' Sucht einen Datensatz (DataRow) in der Datentabelle mit der angegebenen Id.
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function FindDataRowInDbId(Of tDataAdapter As {New, DbDataAdapter})(
                             ByVal Connection As DbConnection, ByVal Transaction As DbTransaction,
                             ByVal TableName As String, ByVal Id As Object, ByVal ModeError1DRow As ModeError1DRow,
                             Optional ByVal FnId As String = "Id",
                             Optional ByVal OnlyFields As IEnumerable(Of String) = Nothing,
                             Optional ByRef resTable As DataTable = Nothing) As DataRow
         ' Searches with the single condition FnId = Id and no extra Where text.
         Return FindDataRowInDbValues(Of tDataAdapter)(Connection, Transaction, TableName, {FnId}, {Id}, ModeError1DRow, "", OnlyFields, resTable)
      End Function

      ''' <summary>
      ''' Findet anhand der Werte im übergebenen Array-Values einen Datensatz.
      ''' </summary>
      ''' <param name="Connection">Connection</param>
      ''' <param name="Transaction">Transaction</param>
      ''' <param name="TableName">Table</param>
      ''' <param name="ColumnNames">Array-Names</param>
      ''' <param name="Values">Array-Values</param>
      ''' <param name="ModeError1DRow">Fehlerwarungsmodi</param>
      ''' <param name="Where">Where (zusätzliche Einschränkung)</param>
      ''' <param name="OnlyFields">Array-Feldnamen</param>
      ''' <param name="resTable">Ergebnis-Datentabelle</param>
      ''' <param name="Relations">Array-Relation (==, &lt;, &gt;)</param>
      ''' <returns>DataRow (oder Nothing)</returns>
      <Runtime.CompilerServices.Extension()> _
      Public Function FindDataRowInDbValues(Of tDataAdapter As {New, DbDataAdapter})(
                             ByVal Connection As DbConnection, ByVal Transaction As DbTransaction,
                             ByVal TableName As String, ByVal ColumnNames As String(), ByVal Values As Object(), ByVal ModeError1DRow As ModeError1DRow,
                             Optional ByVal Where As String = "",
                             Optional ByVal OnlyFields As IEnumerable(Of String) = Nothing,
                             Optional ByRef resTable As DataTable = Nothing, Optional ByVal Relations As String() = Nothing) As DataRow


         ' resTable is ByRef, so the caller gets the whole result table even when no single row is
         ' returned and can inspect its row count.
         resTable = SelectDbData(Of tDataAdapter)(Connection, Transaction, TableName, ColumnNames, Values, Where, OnlyFields, Relations)

         ' Exactly one row counts as found; zero or several rows fall through to the mode check.
         If resTable.Rows.Count = 1 Then Return resTable.Rows(0)

         ' Only the Error mode throws; any other mode returns Nothing.
         Select Case ModeError1DRow
            Case DorraLor.Extensions.ModeError1DRow.Error 'Fehler
               Throw New Exception("Datarow nicht gefunden (Count=" & resTable.Rows.Count())
         End Select
         Return Nothing
      End Function


      ''' <summary>
      ''' Gibt alle, den Bedingungen entsprechende Datensätze einer Datentabelle zurück.
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function SelectDbData(Of tDataAdapter As {New, DbDataAdapter})(
                             ByVal Connection As DbConnection, ByVal Transaction As DbTransaction,
                             ByVal TableName As String,
                             ByVal DbBedingungen As DbBedingungLst, Optional ByVal Where As String = "",
                             Optional ByVal OnlyFields As IEnumerable(Of String) = Nothing,
                             Optional ByVal OrderBy As String = "",
                             Optional ByVal From As String = "",
                             Optional ByVal NurFnVonTableName As Boolean = True) As DataTable
         ' Uses a plain DataTable as the result type.
         Return SelectDbData(Of DataTable, tDataAdapter)(Connection, Transaction, TableName, DbBedingungen, Where, OnlyFields, OrderBy, From, NurFnVonTableName)
      End Function

      ''' <summary>
      ''' Gibt Datensätze aus einer Tabelle, welche den Bedingungen entsprechen, zurück. (Bedingung müssen zusammenpassen.)
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function SelectDbData(Of tTable As {New, DataTable}, tDataAdapter As {New, DbDataAdapter})(
                             ByVal Connection As DbConnection, ByVal Transaction As DbTransaction,
                             ByVal TableName As String,
                             ByVal DbBedingungen As DbBedingungLst, Optional ByVal Where As String = "",
                             Optional ByVal OnlyFields As IEnumerable(Of String) = Nothing,
                             Optional ByVal OrderBy As String = "",
                             Optional ByVal From As String = "",
                             Optional ByVal NurFnVonTableName As Boolean = True) As tTable
         ' Splits the condition list into parallel arrays of names, values and relations;
         ' DbBedingungen must not be Nothing.
         Return SelectDbData(Of tTable, tDataAdapter)(Connection, Transaction, TableName,
                                            DbBedingungen.GetColumnNames().ToArray(),
                                            DbBedingungen.GetValues().ToArray(),
                                            Where, OnlyFields, DbBedingungen.GetRelations().ToArray(), OrderBy, From, NurFnVonTableName)
      End Function

      ''' <summary>
      ''' Gibt Zeilen einer Datentabelle, welche bei den Werten der Spalten passen, zurück.
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function SelectDbData(Of tDataAdapter As {New, DbDataAdapter})(
                             ByVal Connection As DbConnection, ByVal Transaction As DbTransaction,
                             ByVal TableName As String,
                             ByVal WhereColumnNames As String(), ByVal WhereValues As Object(),
                             Optional ByVal Where As String = "",
                             Optional ByVal OnlyFields As IEnumerable(Of String) = Nothing,
                             Optional ByVal Relations As String() = Nothing,
                             Optional ByVal OrderBy As String = "",
                             Optional ByVal From As String = "",
                             Optional ByVal NurFnVonTableName As Boolean = True) As DataTable
         ' Uses a plain DataTable as the result type.
         Return SelectDbData(Of DataTable, tDataAdapter)(Connection, Transaction, TableName, WhereColumnNames, WhereValues, Where, OnlyFields, Relations, OrderBy, From, NurFnVonTableName)
      End Function
      ''' <summary>
      ''' Gibt Zeilen einer Datentabelle, welche bei den Werten der Spalten passen, zurück.
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function SelectDbData(Of tTable As {New, DataTable}, tDataAdapter As {New, DbDataAdapter})(
                             ByVal Connection As DbConnection, ByVal Transaction As DbTransaction,
                             ByVal TableName As String, ByVal WhereColumnNames As String(), ByVal WhereValues As Object(),
                             Optional ByVal Where As String = "",
                             Optional ByVal OnlyFields As IEnumerable(Of String) = Nothing,
                             Optional ByVal Relations As String() = Nothing,
                             Optional ByVal OrderBy As String = "",
                             Optional ByVal From As String = "",
                             Optional ByVal NurFnVonTableName As Boolean = True) As tTable

         ' Nothing arrays become empty so that Count works below; a missing relation then defaults
         ' to "=".
         If Relations Is Nothing Then Relations = {}
         If OnlyFields Is Nothing Then OnlyFields = {}

         Dim Cmd As DbCommand = Connection.CreateCommand()
         Cmd.Connection = Connection
         Cmd.Transaction = Transaction

         Dim strWhere = ""
         ' Column names are written as given, without EK, so qualified names like T.Col work.
         ' Names {Nr, Datum} with relations {">"} give "Nr>@ParSel0 AND Datum=@ParSel1".
         For i As Integer = 0 To WhereColumnNames.Count - 1
            Dim WhereColumnName = WhereColumnNames(i)
            Dim ParName = "ParSel" & i
            Dim PWh As DbParameter = Cmd.CreateParameter()
            PWh.ParameterName = ParName
            PWh.Value = WhereValues(i)
            Cmd.Parameters.Add(PWh)
            Dim r = "="
            If Relations.Count > i Then r = Relations(i)
            If strWhere <> "" Then strWhere &= " AND "
            strWhere &= WhereColumnName & r & "@" & ParName
         Next
         ' Extra free Where text is joined with AND after the generated conditions, or stands
         ' alone when there are none.
         If Where <> "" Then strWhere &= If(strWhere <> "", " AND ", "") & Where

         Dim strCmd As String = "select "
         ' Without OnlyFields the select list is "TableName.*" when NurFnVonTableName is True, so
         ' a joined From still returns only the main table's columns, and "*" otherwise; listed
         ' fields are joined with ", " unquoted.
         If OnlyFields.Count = 0 Then
            If NurFnVonTableName Then
               strCmd &= $"{TableName}.*"
            Else
               strCmd &= "*"
            End If

         Else
            strCmd &= GetString(OnlyFields, ", ", "", "")
         End If
         ' An empty From falls back to the quoted table name; a given From, such as a join,
         ' replaces it while the select list still refers to TableName.
         If From = "" Then From = EK(TableName)
         strCmd &= " from " & From & If(strWhere <> "", " Where " & strWhere, "")
         If OrderBy <> "" Then strCmd &= " ORDER BY " & TrimOk(OrderBy)
         Cmd.CommandText = strCmd

         ' The table is filled by the caller's adapter type; the name is set afterwards so it
         ' matches TableName whatever the From text was.
         Dim tb = CreateTableFromCommand(Of tDataAdapter, tTable)(Cmd)
         tb.TableName = TableName
         Return tb
      End Function

      ''' <summary>
      ''' A new adapter is created per call and disposed after Fill; if the connection is closed,
      ''' Fill opens it and closes it again.
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function CreateTableFromCommand(Of tDataAdapter As {New, DbDataAdapter})(ByVal Command As DbCommand) As DataTable
         Using DataAdapter As DbDataAdapter = New tDataAdapter()
            DataAdapter.SelectCommand = Command
            Dim t = New DataTable()
            DataAdapter.Fill(t)
            Return t
         End Using
      End Function

      ''' <summary>
      ''' Same as the overload above, but creates tTable so a DataTable subclass can be filled.
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function CreateTableFromCommand(Of tDataAdapter As {New, DbDataAdapter}, tTable As {New, DataTable})(ByVal Command As DbCommand) As tTable
         Using DataAdapter As DbDataAdapter = New tDataAdapter()
            DataAdapter.SelectCommand = Command
            Dim t As tTable = New tTable()
            DataAdapter.Fill(t)
            Return t
         End Using
      End Function

      ''' <summary>
      ''' Joins the texts with Separator placed only between items, each wrapped in Davor and
      ''' Danach; {"A", "B"} with ", ", "[" and "]" gives "[A], [B]", and an empty sequence gives
      ''' "".
      ''' </summary>
      Private Function GetString(ByVal Texte As IEnumerable(Of String), ByVal Separator As String, ByVal Davor As String, ByVal Danach As String) As String
         Dim res As New StringBuilder()
         For Each s As String In Texte
            If res.Length > 0 Then res.Append(Separator)
            res.Append(Davor & s & Danach)
         Next
         Return res.ToString()
      End Function


      ''' <summary>
      ''' Gibt die laufende "Transaction" einer Connection (Provider-unabhängig) zurück (falls unterstützt).
      ''' </summary>
      ''' <param name="DbConn">Der Connection, welcher die "Transaction" ermittelt werden soll.</param>
      ''' <returns>Current-Transaction oder Nothing.</returns>
      ''' <remarks></remarks>
      <Runtime.CompilerServices.Extension()> _
      Public Function GetTransaction(ByVal DbConn As DbConnection) As DbTransaction
         ' Reads the non-public InnerConnection property by reflection, so the result depends on
         ' provider internals; types without it return Nothing.
         Dim t As Type = DbConn.GetType()
         Dim pi_A As System.Reflection.PropertyInfo = t.GetProperty("InnerConnection", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
         If Not (pi_A Is Nothing) Then
            Dim InnC As Object = pi_A.GetValue(DbConn, Nothing)

            Dim pi_Tr As System.Reflection.PropertyInfo = Nothing
            ' Select Case True runs the first case whose type name matches; any other provider
            ' returns Nothing.
            Select Case True
               Case t.Name.Contains("OleDbConnection")
                  ' For OleDb, the inner connection's non-public LocalTransaction holds the
                  ' transaction.
                  pi_Tr = InnC.GetType().GetProperty("LocalTransaction", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
                  Return If(pi_Tr Is Nothing, Nothing, pi_Tr.GetValue(InnC, Nothing))
               Case t.Name.Contains("SqlConnection")
                  ' For SqlClient, the inner connection's CurrentTransaction is not itself the
                  ' DbTransaction; its non-public Parent property yields it, and the
                  ' null-conditional keeps Nothing when no transaction is running.
                  pi_Tr = InnC.GetType().GetProperty("CurrentTransaction", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
                  Dim ct As Object = If(pi_Tr Is Nothing, Nothing, pi_Tr.GetValue(InnC, Nothing))
                  Dim pi_P As System.Reflection.PropertyInfo = ct?.GetType().GetProperty("Parent", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
                  Return If(pi_P Is Nothing, Nothing, pi_P.GetValue(ct, Nothing))
            End Select
         End If
         Return Nothing
      End Function

      ''' <summary>
      ''' Closed und Opend eine Verbindung.
      ''' </summary>
      ''' <param name="DbConn">Verbindungen.</param>
      ''' <remarks></remarks>
      <Runtime.CompilerServices.Extension()> _
      Public Sub ReOpen(ByVal DbConn As DbConnection)
         ' Closing first means Open starts a fresh session; closing an already closed connection
         ' raises no error.
         DbConn.Close()
         DbConn.Open()
      End Sub

      ''' <summary>
      ''' Öffnet die Connection DbConn, wenn sie nicht schon geöffnet ist.
      ''' </summary>
      ''' <param name="DbConn">Verbindungen</param>
      ''' <remarks></remarks>
      <Runtime.CompilerServices.Extension()> _
      Public Sub OpenIfNot(ByVal DbConn As DbConnection)
         ' Any state other than Open leads to an Open call.
         If DbConn.State <> ConnectionState.Open Then
            DbConn.Open()
         End If
      End Sub

      ''' <summary>
      ''' Schließt die Connection DbConn, wenn sie nicht bereits geschlossen ist.
      ''' </summary>
      ''' <param name="DbConn">Verbindung</param>
      ''' <remarks></remarks>
      <Runtime.CompilerServices.Extension()> _
      Public Sub CloseConn(ByVal DbConn As DbConnection)
         ' Nothing is ignored, a Closed connection is left alone, and any other state is closed.
         If DbConn IsNot Nothing Then
            Select Case DbConn.State
               Case ConnectionState.Closed
               Case Else
                  DbConn.Close()
            End Select
         End If
      End Sub

      ''' <summary>
      ''' Gibt eine Datentabelle (DataTable) für das Ergebnis eines Sql-Befehls zurück.
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function GetTableFromSql(
                                 ByVal Conn As DbConnection, ByVal Transaction As DbTransaction,
                                 ByVal Sql As String, ByVal ParametersDB As IEnumerable(Of ParameterDB)) As DataTable
         ' Uses a plain DataTable as the result type.
         Return GetTableFromSql(Of DataTable)(Conn, Transaction, Sql, ParametersDB)
      End Function

      ''' <summary>
      ''' Gibt den Tabellen-Typ (T) für das Ergebnis eines Sql-Befehls zurück.
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function GetTableFromSql(Of T As {DataTable, New})(
                                 ByVal Conn As DbConnection, ByVal Transaction As DbTransaction,
                                 ByVal Sql As String, ByVal ParametersDB As IEnumerable(Of ParameterDB)) As T
         ' Creates an empty table of type T and fills it.
         Dim NewTab = New T
         FillTableFromSql(Conn, Transaction, Sql, ParametersDB, NewTab)
         Return NewTab
      End Function

      ''' <summary>
      ''' Fügt Zeilen (Rows) der Datentabelle (Table) mit den Werten aus einem Sql-Befehl hinzu.
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function FillTableFromSql(
                                 ByVal Conn As DbConnection, ByVal Transaction As DbTransaction,
                                 ByVal Sql As String, ByVal ParametersDB As IEnumerable(Of ParameterDB),
                                 ByVal Table As DataTable) As Integer
         ' Counting rows before the fill makes the result the number of rows added, e.g. 10 before
         ' and 14 after gives 4; rows that Fill merges into existing ones by primary key are not
         ' counted.
         Dim n_Vorher = Table.Rows.Count
         Dim cmd As DbCommand = Conn.CreateCommand()
         ' CreateCommand already ties the command to Conn, so only text and transaction are set.
         cmd.CommandText = Sql
         cmd.Transaction = Transaction
         If Not ParametersDB Is Nothing Then
            For Each ParameterDB As ParameterDB In ParametersDB
               ParameterDB.AddTo_CommandPars(cmd, True)
            Next
         End If
         ' The private adapter runs cmd as its SelectCommand and is disposed after the fill.
         Using DataAdapter = New RsDataAdapter(cmd)
            DataAdapter.Fill(Table)
         End Using
         Return Table.Rows.Count - n_Vorher
      End Function

      ''' <summary>
      ''' Erzeugt eine Verbindung gleichen Typs mit der gleichen "ConnectionString" wie der Übergebene Connection.
      ''' </summary>
      ''' <param name="Conn">Connection</param>
      ''' <returns>Neue "Connection"</returns>
      <Runtime.CompilerServices.Extension()> _
      Public Function CreateNewConnection(ByVal Conn As DbConnection) As DbConnection
         ' Creates the same runtime type through its parameterless constructor and copies only
         ' ConnectionString; the new connection is closed. With providers that hide the password
         ' once opened, such as SqlClient without Persist Security Info, the copied string may
         ' lack it.
         Dim neu = CType(Activator.CreateInstance(Conn.GetType()), DbConnection)
         neu.ConnectionString = Conn.ConnectionString
         Return neu
      End Function

      ''' <summary>
      ''' Prüft ob es sich um eine Sql-Connection handelt.
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function IsSqlConnection(ByVal Conn As DbConnection) As Boolean
         ' Exact full-name comparison: derived types and same-named types in other namespaces
         ' return False, and the provider assembly need not be referenced.
         Dim Type As Type = Conn.GetType
         Return Type.FullName = "System.Data.SqlClient.SqlConnection"
      End Function

      ''' <summary>
      ''' Prüft ob es sich um eine Oledb-Connection handelt.
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function IsOleDbConnection(ByVal Conn As DbConnection) As Boolean
         ' Exact full-name comparison, as in IsSqlConnection.
         Dim Type As Type = Conn.GetType
         Return Type.FullName = "System.Data.OleDb.OleDbConnection"
      End Function

      ''' <summary>
      ''' Prüft ob es sich um eine SQLite-Connection handelt.
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Function IsSQLiteConnection(ByVal Conn As DbConnection) As Boolean
         ' Exact full-name comparison, as in IsSqlConnection.
         Dim Type As Type = Conn.GetType
         Return Type.FullName = "System.Data.SQLite.SQLiteConnection"
      End Function

      ''' <summary>
      ''' Setzt eine Tabelle auf die nächste ID-Nummer.
      ''' </summary>
      <Runtime.CompilerServices.Extension()> _
      Public Sub ResetAutoIncrement(ByVal Connection As DbConnection, ByVal Tablename As String, ByVal ThrowEx As Boolean, Optional ByVal NextId As Integer = 1)
         ' Hands all arguments unchanged to FktDb.ResetAutoIncrement.
         FktDb.ResetAutoIncrement(Connection, Tablename, ThrowEx, NextId)
      End Sub

End Module
End Namespace
