' Runs reads and small writes against the database behind an XPO session with SQL text rather than
' persistent objects. Every aggregate helper funnels into GetDbAggregatValues. It builds one
' SELECT and writes each result back into the AggregatValue objects passed in, so the next-number
' and count lookups are thin wrappers over it. Generic overloads take table names from the
' session's XPClassInfo. Refreshing collections raises a global event per persistent type found in
' the given types' assemblies and reads the reloaded count back from the event args.
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports DevExpress.Xpo.Metadata
Imports DorraLor.En
Imports DorraLor.Extensions
Imports DorraLor.Ex
Imports DorraLor.Helpers
Imports DorraLor.Helpers.Db


Namespace Xpo
Public Class FktDatabase
   ''' <summary>
   ''' Table and key column come from XPO's mapping of tOb, so the key values are read straight from
   ''' the mapped table.
   ''' </summary>
   Public Shared Function GetKeyList(Of tKey, tOb As XPBaseObject)(Session As Session) As List(Of tKey)
      Dim classinfo As XPClassInfo = Session.GetClassInfo(GetType(tOb))
      Return GetKeyList(Of tKey)(Session, classinfo.TableName, classinfo.KeyProperty.MappingField)
   End Function
   Public Shared Function GetKeyList(Of tKey)(Session As Session, TableName As String, KeyFieldName As String) As List(Of tKey)
      ' Brackets quote both names and each ']' inside a name is doubled, so a column a]b becomes
      ' [a]]b].
      Dim Sql As String = $"select [{KeyFieldName.Replace("]", "]]")}] from [{TableName.Replace("]", "]]")}]"
      Dim data As SelectedData = Session.ExecuteQuery(Sql)
      Dim ret As New List(Of tKey)
      Dim sr As SelectStatementResult = data.ResultSet.ElementAt(0)
      For Each r As SelectStatementResultRow In sr.Rows
         ' DirectCast needs the boxed value to be exactly of type tKey, so tKey must match the
         ' type the provider returns for the key column.
         Dim ID As tKey = DirectCast(r.Values(0), tKey)
         ret.Add(ID)
      Next
      Return ret
   End Function
   ''' <summary>
   ''' Same as the overload below, with names and values taken from the NameValueLst; a Nothing list
   ''' means no parameters.
   ''' </summary>
   Public Shared Function CreateListFromSql(Of T As New)(Session As Session,
                                                         Sql As String,
                                                         Parameter As NameValueLst,
                                                         Optional ThrowIfPropertyNotExist As Boolean = True,
                                                         Optional ThrowIfFieldnameInSqlNotExist As Boolean = False) As List(Of T)
      If Parameter Is Nothing Then
         Parameter = New NameValueLst
      End If
      Return CreateListFromSql(Of T)(Session, Sql, Parameter.GetNames, Parameter.GetValues, ThrowIfPropertyNotExist, ThrowIfFieldnameInSqlNotExist)
   End Function
   Public Shared Function CreateListFromSql(Of T As New)(Session As Session,
                                                         Sql As String,
                                                         Optional ParameterNames As String() = Nothing,
                                                         Optional ParameterValues As Object() = Nothing,
                                                         Optional ThrowIfPropertyNotExist As Boolean = True,
                                                         Optional ThrowIfFieldnameInSqlNotExist As Boolean = False) As List(Of T)
      If ParameterNames Is Nothing Then ParameterNames = {}
      If ParameterValues Is Nothing Then ParameterValues = {}
      Dim data As SelectedData = Session.ExecuteQueryWithMetadata(Sql, ParameterNames, ParameterValues)
      Dim Properties As New List(Of PropertyInfo)
      Dim Typ As Type = GetType(T)
      Dim sr As SelectStatementResult = data.ResultSet(0)
      Dim FieldNamesInSql(sr.Rows.Count - 1) As String
      ' The metadata result set has one row per result column in query order, and value 0 of each
      ' row is that column's name.
      For X As Integer = 0 To sr.Rows.Length - 1
         Dim FieldName As String = CStr(sr.Rows(X).Values(0))
         FieldNamesInSql(X) = FieldName
         ' GetProperty matches the name exactly, case included. When nothing matches and
         ' ThrowIfPropertyNotExist is False, Nothing is still added so that Properties stays
         ' aligned with the column positions.
         Dim PI As PropertyInfo = Typ.GetProperty(FieldName)
         If PI Is Nothing Then
            If ThrowIfPropertyNotExist Then
               Dim M As String = $"In Sql angegebenes Feld '{FieldName}' existiert als Property im Typ '{Typ.FullName}' nicht."
               Throw New RsException(M, DorraLor.Ex.Typ.Fehler, ShowDetails.Always)
            End If
         End If
         Properties.Add(PI)
      Next
      If ThrowIfFieldnameInSqlNotExist Then
         ' Reverse check: every public property of T, read-only ones included, must appear among
         ' the query's columns, compared ignoring case.
         For Each PI As PropertyInfo In Typ.GetProperties
            If Not FieldNamesInSql.Contains(PI.Name, StringComparison.OrdinalIgnoreCase) Then
               Dim M As String = $"Die Property '{Typ.Name}.{PI.Name}' ({PI.PropertyType.Name}) ist als Feld im Sql nicht vorhanden."
               Throw New RsException(M, DorraLor.Ex.Typ.Fehler, ShowDetails.Always)
            End If
         Next
      End If
      Dim sr1 As SelectStatementResult = data.ResultSet(1)
      Dim Result(sr1.Rows.Length - 1) As T
      For i As Integer = 0 To sr1.Rows.Length - 1
         Dim r As SelectStatementResultRow = sr1.Rows(i)
         Dim O As New T()
         For j As Integer = 0 To r.Values.Count - 1
            ' Column j goes to Properties(j), and columns without a matching property are skipped.
            ' Values are set as returned, so null stays Nothing and property types must accept the
            ' provider's value types.
            Dim PI As PropertyInfo = Properties(j)
            If PI IsNot Nothing Then
               Dim value As Object = r.Values(j)
               PI.SetValue(O, value)
            End If
         Next
         Result(i) = O
      Next
      Return New List(Of T)(Result)
   End Function
   ''' <summary>
   ''' Wraps one AggregatValue in a list, runs it, and reads the result that the call wrote back
   ''' into that same object.
   ''' </summary>
   Public Shared Function GetDbAggregatValue(Session As Session,
                                             FROM As String,
                                             ColumnName As String,
                                             AggregatFunction As Aggregat,
                                             StdDbNull As Double,
                                             ParameterLst As NameValueLst) As Double
      Dim Lst As New AggregatValueLst
      Dim A As New AggregatValue(ColumnName, AggregatFunction, StdDbNull)
      Lst.Add(A)
      GetDbAggregatValues(Session, FROM, Lst, ParameterLst)
      Return A.Result
   End Function
   ''' <summary>
   ''' FROM is placed as-is after the FROM keyword, so it can carry a WHERE clause whose @
   ''' parameters ParameterLst supplies.
   ''' </summary>
   Public Shared Sub GetDbAggregatValues(Session As Session,
                                         FROM As String,
                                         AggregatValues As IEnumerable(Of AggregatValue),
                                         ParameterLst As NameValueLst)
      'SELECT Sum (Preis), Count(*) from TabPreis WHERE Produkt_ID=@ID and DateTimeVon<=@Date and (DateTimeBis>@Date or DateTimeBis is Null)
      Dim Select_Columns As String = ""
      For Each AW As AggregatValue In AggregatValues
         If Select_Columns <> "" Then
            Select_Columns &= ", "
         End If
         ' A Sum and a Count give "Sum (…) AS alias1, Count (…) AS alias2", with the enum member's
         ' name used as the SQL function name.
         Select_Columns &= $"{AW.AggregatFunction.ToString} ({EK(AW.FieldName)}) AS {AW.AliasName}"
      Next
      Dim Sql As String = $"SELECT {Select_Columns} FROM {FROM}"
      Dim data As SelectedData
      If ParameterLst Is Nothing Then
         data = Session.ExecuteQuery(Sql)
      Else
         Dim Parameter As String() = ParameterLst.GetNames()
         Dim Werte As Object() = ParameterLst.GetValues()
         data = Session.ExecuteQuery(Sql, Parameter, Werte)
      End If
      Dim sr As SelectStatementResultRow = Nothing
      ' Only exactly one result set with exactly one row counts as a value. Anything else,
      ' including a missing ResultSet or Rows, sets every AggregatValue to its StandardForDbNull.
      If data.ResultSet?.Count = 1 Then
         Dim sr1 As SelectStatementResult = data.ResultSet(0)
         If sr1.Rows?.Count = 1 Then
            sr = sr1.Rows(0)
         End If
      End If
      If sr Is Nothing Then 'Keine Werte vorhanden, dann setzen wir durch
         For Each AV As AggregatValue In AggregatValues
            AV.Result = AV.StandardForDbNull
         Next
         Return
      Else
         Dim idx As Integer = 0
         ' Results are read by position, so AggregatValues must enumerate in the same order here
         ' as when the SELECT list was built.
         For Each AW As AggregatValue In AggregatValues
            Dim Wert As Object = sr.Values(idx)
            If Wert Is Nothing OrElse Convert.IsDBNull(Wert) Then
               AW.Result = AW.StandardForDbNull
            Else
               ' CType to Double requires a numeric result or text that converts to a number.
               AW.Result = CType(Wert, Double)
            End If
            idx += 1
         Next
      End If
   End Sub
   Public Shared Function GetDbNextValue(Of ClassType As XPBaseObject)(Session As Session, ColumnName As String, MindestWert As Double, ParameterLst As NameValueLst) As Integer
      Dim ClassInfo As XPClassInfo = Session.GetClassInfo(GetType(ClassType))
      Dim TableName As String = ClassInfo.TableName
      Return GetDbNextValue(Session, TableName, ColumnName, MindestWert, ParameterLst)
   End Function
   Public Shared Function GetDbNextValue(Session As Session, TableName As String, ColumnName As String, MindestWert As Double, ParameterLst As NameValueLst) As Integer
      ' Max uses -1 as the null default, so an empty table gives -1. With MindestWert 1, an empty
      ' table returns 1 and a maximum of 7 returns 8; a maximum below MindestWert returns
      ' MindestWert itself.
      Dim Ergebnis As Double = GetDbAggregatValue(Session, EK(TableName), ColumnName, Aggregat.Max, -1, ParameterLst)
      If Ergebnis < MindestWert Then
         Ergebnis = MindestWert
      Else
         Ergebnis += 1
      End If
      Return CInt(Ergebnis)
   End Function
   Public Shared Function GetCountInDb(Of ClassType As XPBaseObject, tValue)(Session As Session,
                                                                             ColumnName As String,
                                                                             Value As tValue) As Integer
      Dim ClassInfo As XPClassInfo = Session.GetClassInfo(GetType(ClassType))
      Dim TableName As String = ClassInfo.TableName
      Return GetCountInDb(Session, TableName, ColumnName, Value)
   End Function
   Public Shared Function GetCountInDb(Session As Session,
                                       TableName As String,
                                       ColumnName As String,
                                       Value As Object) As Integer
      Dim WhereParameter As New NameValueLst
      Dim ParameterName As String = "P1"
      WhereParameter.Add(New NameValue(ParameterName, Value))
      Dim Ergebnis As Double = GetDbAggregatValue(Session,
                                                  $"{EK(TableName)} where {ColumnName}=@{ParameterName}",
                                                  ColumnName,
                                                  Aggregat.Count,
                                                  -1,
                                                  WhereParameter)
      Return CInt(Ergebnis)
   End Function
   ''' <summary>
   ''' Raises ChangedXpCollection with a Refresh change for each XPBaseObject type's full name.
   ''' Whatever the handlers put into CountReloaded is captured into that type's RefreshResult.
   ''' </summary>
   Public Shared Function RefreshAllXpBaseCollections(Types As IEnumerable(Of Type)) As List(Of RefreshResult)
      Dim Lst As List(Of Type) = GetAllTypesOfXpBaseObjectInAssemblies(Types)
      Dim Ergebnis As New List(Of RefreshResult)
      Dim ChangedXPColl As GlobalEvents.ChangedXpCollectionEventArgs
      For Each T As Type In Lst
         ChangedXPColl = New GlobalEvents.ChangedXpCollectionEventArgs(T.FullName, GlobalEvents.ChangedXpCollectionEventArgs.ChangeTypEnum.Refresh)
         GlobalEvents.OnChangedXpCollection(Nothing, ChangedXPColl)
         Ergebnis.Add(New RefreshResult(T, ChangedXPColl.CountReloaded))
      Next
      Return Ergebnis
   End Function
   ''' <summary>
   ''' Immutable pair of a refreshed type and the count the event handlers reported.
   ''' </summary>
   Public Class RefreshResult
      Public ReadOnly Property Type As Type
      Public ReadOnly Property CountReloaded As Integer
      Public Sub New(Type As Type, CountReloaded As Integer)
         Me.Type = Type
         Me.CountReloaded = CountReloaded
      End Sub
   End Class
   Private Shared Function GetAllTypesOfXpBaseObjectInAssemblies(Types As IEnumerable(Of Type)) As List(Of Type)
      Dim AssemblyLst As New List(Of Assembly)
      For Each T As Type In Types
         ' Repeated assemblies are skipped so that types are not listed twice when several inputs
         ' share an assembly.
         If Not AssemblyLst.Contains(T.Assembly) Then
            AssemblyLst.Add(T.Assembly)
         End If
      Next
      Return GetAllTypesOfXpBaseObjectInAssemblies(AssemblyLst)
   End Function
   Private Shared Function GetAllTypesOfXpBaseObjectInAssemblies(Assemblies As IEnumerable(Of Assembly)) As List(Of Type)
      Dim Ergebnis As New List(Of Type)
      Dim typeXPBaseObject As Type = GetType(XPBaseObject)
      For Each Assembly As Assembly In Assemblies
         Ergebnis.AddRange(FktClasses.GetDerivedTypes(typeXPBaseObject, Assembly))
      Next
      Return Ergebnis
   End Function

   ''' <summary>
   ''' Bumps OptimisticLockField by one on every row matching BedingungWhere inside the given
   ''' transaction, and returns what UpdateDbFields reports. XPO compares this field on save, so
   ''' objects loaded before the bump hit a locking conflict on their next save.
   ''' </summary>
   Public Shared Function DoIncOptimisticLockFieldDbRows(Session As Session,
                                            Transaction As Data.Common.DbTransaction,
                                            TableName As String,
                                            BedingungWhere As DbBedingungLst) As Integer
      Dim Values As New DbValueLst
      ' The value is the SQL expression OptimisticLockField + 1, evaluated per row by the database
      ' rather than sent as a literal.
      Values.Add("OptimisticLockField", "OptimisticLockField + 1", False)
      Return Session.DbConnection.UpdateDbFields(Transaction, TableName, Values, BedingungWhere)
   End Function
End Class
End Namespace
