' Session extensions for XPO: single-object lookups by criteria, factories for XPCollection
' instances, and raw SQL helpers that bypass object mapping. The lookups load an XPCollection and
' pass it to GetItem0IfCount1. The collection factories build on each other, each overload adding
' one setting (delete behaviour, criteria, sorting or a reload helper). GetRowForWhere chains
' GetRowIdForWhere with GetObjectByKey, so a row found by plain SQL comes back as a mapped object
' of type T.
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports DevExpress.Data.Filtering

Namespace Extensions
Public Module ExtensionsSession


#Region "GetObjectByCriteria"

    ' Gibt das Objekt zurück, dass die angegeben Kriterien erfüllt.
    <Runtime.CompilerServices.Extension()>
    Public Function GetObjectByCriteria(Of T As {XPBaseObject})(Session As Session,
                                      propertyName As String,
                                      value As Object,
                                      Optional type As BinaryOperatorType =
                                               BinaryOperatorType.Equal) As T

        Dim objects As New XPCollection(Of T)(Session)
        ' Builds a single comparison, with type defaulting to Equal; for example ("Name", "X")
        ' filters Name = 'X'.
        objects.Criteria = New BinaryOperator(propertyName, value, type)
        ' Load runs the query at this point, so the result reflects the database now rather than
        ' on first access.
        objects.Load()
        Return objects.GetItem0IfCount1

    End Function

    ' Gibt das Objekt zurück, dass die angegeben Kriterien erfüllt.
    <Runtime.CompilerServices.Extension()>
    Public Function GetObjectByCriteria(Of T As {XPBaseObject})(Session As Session, Criteria As CriteriaOperator) As T

        Dim objects As New XPCollection(Of T)(Session)
        objects.Criteria = Criteria
        objects.Load()
        Return objects.GetItem0IfCount1

    End Function

    ' Gibt das Objekt zurück, dass die angegeben Kriterien erfüllt.
    <Runtime.CompilerServices.Extension()>
    Public Function GetObjectByCriteria(Of T As {XPBaseObject})(Session As Session, CriteriaString As String) As T

        Dim objects As New XPCollection(Of T)(Session)
        ' The text uses XPO criteria syntax, for example "[Age] > 30".
        objects.CriteriaString = CriteriaString
        objects.Load()
        Return objects.GetItem0IfCount1

    End Function

#End Region


    <Runtime.CompilerServices.Extension()>
    Public Function GetSessionsProviderSql(Session As Session) As ConnectionProviderSql

        ' Each step uses ?., so a Nothing session, wrapper or nested layer yields Nothing instead
        ' of throwing; the provider returned is the one of the wrapped SimpleDataLayer.
        Dim Wrapper As DevExpress.Xpo.Helpers.DataLayerWrapperS18452 = Session?.DataLayer
        Dim Nested As SimpleDataLayer = Wrapper?.Nested

        Return Nested?.ConnectionProvider

    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function CreateXpCollectionMitReloadHelper(Of T As {XPBaseObject})(Session As Session, DeleteObjectOnRemove As Boolean) As XPCollection(Of T)

        ' Creation is delegated to CreateXpCollection, so the session and DeleteObjectOnRemove are
        ' set the same way as without the helper.
        Dim _listResult As XPCollection(Of T) = CreateXpCollection(Of T)(Session, DeleteObjectOnRemove)

        ' The helper receives the collection in its constructor; only the collection is returned
        ' to the caller.
        Dim XpoCollRelHelp As New DorraLor.Xpo.Helpers.XpCollectionReloadHelper(_listResult)

        Return _listResult

    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function CreateXpCollectionMitReloadHelper(Session As Session, XpoObjType As Type, Optional DeleteObjectOnRemove As Boolean = False) As XPCollection

        ' Non-generic variant for a type known only at run time; the session is assigned after
        ' construction, and DeleteObjectOnRemove defaults to False.
        Dim _listResult As New XPCollection(XpoObjType)
        _listResult.Session = Session
        _listResult.DeleteObjectOnRemove = DeleteObjectOnRemove

        Dim XpoCollRelHelp As New DorraLor.Xpo.Helpers.XpCollectionReloadHelper(_listResult)

        Return _listResult

    End Function

    ''' <summary>
    ''' Erstellt eine neue XPCollection.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function CreateXpCollection(Of T As {XPBaseObject})(Session As Session, DeleteObjectOnRemove As Boolean) As XPCollection(Of T)

        Dim _listResult As New XPCollection(Of T)(Session)
        ' When True, removing an item from the collection also deletes the persistent object.
        _listResult.DeleteObjectOnRemove = DeleteObjectOnRemove
        Return _listResult

    End Function

    ''' <summary>
    ''' Erstellt eine neue XPCollection mit der Kriterien <paramref name="Criteria"/> aus den angegebene Session <paramref name="Session"/>.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function CreateXpCollection(Of T As {XPBaseObject})(Session As Session, DeleteObjectOnRemove As Boolean, Criteria As CriteriaOperator) As XPCollection(Of T)

        Dim _listResult As XPCollection(Of T) = CreateXpCollection(Of T)(Session, DeleteObjectOnRemove)
        _listResult.Criteria = Criteria
        Return _listResult

    End Function

    ''' <summary>
    ''' Erstellt eine neue XPCollection mit der Kriterien <paramref name="Criteria"/> aus den angegebene Session <paramref name="Session"/>.
    ''' <para>Die gelesenen Daten soll mit dem Property <paramref name="SortPropertyName"/> mit einer Sorting-Order <paramref name="SortingDirection"/> geordnet werden.</para>
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function CreateXpCollection(Of T As {XPBaseObject})(Session As Session, DeleteObjectOnRemove As Boolean, Criteria As CriteriaOperator, SortPropertyName As String, SortingDirection As SortingDirection) As XPCollection(Of T)

        Dim _listResult As XPCollection(Of T) = CreateXpCollection(Of T)(Session, DeleteObjectOnRemove, Criteria)
        ' Uses the Sorting.Add extension from ExtensionsSortingCollection to add a single sort key
        ' to the new collection.
        _listResult.Sorting.Add(SortPropertyName, SortingDirection)
        Return _listResult

    End Function


    <Runtime.CompilerServices.Extension()>
    Public Function AddDataBaseAccessEventHelper(Session As Session, Key As String) As DorraLor.Xpo.Helpers.SessionDataBaseAccessEventHelper

        Return New DorraLor.Xpo.Helpers.SessionDataBaseAccessEventHelper(Key, Session)

    End Function


    <Runtime.CompilerServices.Extension()>
    Public Sub DeleteAndSave(Session As Session, XpColl As XPBaseCollection)

        ' Both the deletion and the following Save act on the whole collection through this
        ' session.
        Session.Delete(XpColl)
        Session.Save(XpColl)

    End Sub

    ''' <summary>
    ''' Verändert die Datenbank direkt und erhöht OptimisticLockField um 1
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function IncrementOptimisticLockFieldInDbWithSql(Session As Session, TableName As String) As Integer

        ' The column name is passed through EK before it is placed into the SQL text.
        Dim Fn As String = EK("OptimisticLockField")
        ' There is no WHERE clause, so every row of TableName has its OptimisticLockField raised
        ' by one; XPO objects already loaded from that table then fail their next optimistic-lock
        ' check.
        Dim Sql As String = $"UPDATE {TableName} SET {Fn} = {Fn}+1"

        ' Returns the number of affected rows reported by the database.
        Return Session.ExecuteNonQuery(Sql)

    End Function

    ' Gibt anhand der Verbindungseigenschaften den Informationstext zurück.
    <Runtime.CompilerServices.Extension()>
    Public Function GetTextCaption(Session As Session) As String

        ' "keine Verbindung" is returned when there is no session or no connection, and the same
        ' text is passed to Hole_Text_ConnAnzeige.
        Dim Conn = Session?.Connection

        If Conn Is Nothing Then Return "keine Verbindung"

        Return Conn.Hole_Text_ConnAnzeige("keine Verbindung")

    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function DbConnection(Session As Session) As Common.DbConnection

        ' TryCast yields Nothing when the connection is not a Common.DbConnection; a Nothing
        ' Session throws here, since no ?. is used.
        Return TryCast(Session.Connection, Common.DbConnection)

    End Function


#Region "GetRowIdForWhere"

    <Runtime.CompilerServices.Extension()>
    Public Function GetRowIdForWhere(Session As Session, From As String,
                                     WhereNames() As String, WhereValues() As Object,
                                     Optional FnId As String = "Id") As Integer

        ' The table name is wrapped in square brackets, while FnId is inserted unchanged.
        Dim Sql As String = $"select {FnId} from [{From}]"

        Dim WhereStr As String = ""
        Dim parameters As New QueryParameterCollection()

        ' Names and values are paired by index, so WhereValues needs at least as many entries as
        ' WhereNames. Condition idx uses placeholder @P{idx}, which matches the idx-th parameter
        ' added; two names give two conditions joined by And, using @P0 and @P1.
        For idx As Integer = 0 To WhereNames.Count - 1
            Dim WhereName As String = WhereNames(idx)
            Dim WhereValue As Object = WhereValues(idx)
            WhereStr.ThRef($"({EK(WhereName)} = @P{idx})", " And ")
            parameters.Add(New OperandValue(WhereValue))
        Next

        ' Empty WhereNames leave no parameters and no WHERE clause, so the query selects FnId from
        ' all rows and ExecuteScalar yields the first row's value.
        If parameters.Count > 0 Then Sql &= $" Where {WhereStr}"

        ' ExecuteScalar returns an Object, which is converted to Integer on return.
        Return Session.ExecuteScalar(Sql, parameters)

    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function GetRowForWhere(Of T As {XPBaseObject})(Session As Session, From As String,
                                     WhereNames() As String, WhereValues() As Object,
                                     Optional FnId As String = "Id") As T

        ' The id found by SQL is used as the key for GetObjectByKey, so FnId must name the key
        ' column of T's persistent class.
        Return Session.GetObjectByKey(Of T)(Session.GetRowIdForWhere(From, WhereNames, WhereValues, FnId))

    End Function

#End Region


End Module
End Namespace
