Imports System.Reflection
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DorraLor.En
Imports DorraLor.Helpers.Db
Imports DorraLor.Standard.Std
Imports DorraLor.Xpo

Namespace Extensions
    Public Module ExtensionsXPBaseObject

        ''' <summary>
        ''' Looked up once and kept for the lifetime of the module.
        ''' </summary>
        Private _Fi_state As FieldInfo = Nothing
        Private ReadOnly Property Fi_state As FieldInfo
            Get
                If _Fi_state Is Nothing Then
                    _Fi_state = GetType(XPBaseObject).GetField("_state", BindingFlags.Instance Or BindingFlags.NonPublic)
                End If
                Return _Fi_state
            End Get
        End Property

        ''' <summary>
        ''' Reads XPO's private _state field by reflection. If that field is missing, Fi_state is
        ''' Nothing and GetValue throws.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension>
        Public Function GetState(ByVal obj As XPBaseObject) As StateXPBaseObject
            Return CType(Fi_state.GetValue(obj), StateXPBaseObject)
        End Function

        <System.Runtime.CompilerServices.Extension>
        Public Function IsEditing(ByVal obj As XPBaseObject) As Boolean
            ' This is an exact state compare, so Changed or ChangedNonPersistent objects are not
            ' Editing.
            Return GetState(obj) = StateXPBaseObject.Editing
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Function IsChanged(ByVal obj As XPBaseObject) As Boolean
            ' ChangedNonPersistent does not count here, only Changed.
            Return GetState(obj) = StateXPBaseObject.Changed
        End Function


        <System.Runtime.CompilerServices.Extension()>
        Public Sub SetNothingToFields(ByVal obj As XPBaseObject, ByVal FieldNames As IEnumerable(Of String))
            For Each FieldName As String In FieldNames
                ' Only sets the members; nothing is saved.
                obj.SetMemberValue(FieldName, Nothing)
            Next
        End Sub


        <System.Runtime.CompilerServices.Extension()>
        Public Function GetKeyFieldName(ByVal obj As XPBaseObject) As String
            Return obj.ClassInfo.KeyProperty.Name
        End Function

        ''' <summary>
        ''' Wen es den Row noch nicht gibt, weil nicht gespeichert, dann liefert diese Methode bei einer NextNumberColumn den Wert -1.
        ''' Im Save kann man dann diesen Wert testen und beim reloaten VB-Code uses Reload, MergeOption.OverwriteChangesFirst) ausführen
        ''' Fals es keinen Row gibt, wird Nothing angenommen
        ''' </summary>
        ''' <param name="obj"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Runtime.CompilerServices.Extension()>
        Public Function GetKeyFieldValue(ByVal obj As XPBaseObject) As Object

            If obj Is Nothing Then
                Return Nothing
            End If

            Dim KeyFieldName As String = GetKeyFieldName(obj)
            Return obj.GetMemberValue(KeyFieldName)

        End Function

        ''' <summary>
        ''' When IsNumeric_Int holds for the key type, the object is new only for a negative key: -1
        ''' is new, 0 counts as saved, and a Nothing key converts to 0 and so also counts as saved.
        ''' For other key types the object is new when the key is Nothing.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function IsNewAndNotSaved(ByVal obj As XPBaseObject) As Boolean
            Dim tK As Type = obj.ClassInfo.KeyProperty.MemberType
            Dim vK As Object = obj.GetKeyFieldValue

            If tK.IsNumeric_Int Then
                Return CInt(vK) < 0
            End If

            Return Object.Equals(vK, Nothing)

        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Function GetNextSortValueInDb(obj As XPBaseObject, ColumnName As String) As Integer
            Return FktDatabase.GetDbNextValue(obj.Session, obj.ClassInfo.TableName, ColumnName, 1, Nothing)
        End Function

        <System.Runtime.CompilerServices.Extension>
        Public Function CreateNewCollectionWithFilterUse(Of T As XPBaseObject)(ByVal XpColl As XPCollection(Of T), Optional ByVal Use As Boolean = True, Optional ByVal FilterFieldname As String = "Use", Optional ByVal DeleteObjectOnRemove As Boolean = False) As XPCollection(Of T)
            ' Like GetRowsWithUseFilter, but DeleteObjectOnRemove is chosen by the caller and
            ' defaults to False.
            Dim CO As BinaryOperator = New BinaryOperator(FilterFieldname, Use)
            Dim XpC As New DevExpress.Xpo.XPCollection(Of T)(XpColl, CO)
            XpC.DeleteObjectOnRemove = DeleteObjectOnRemove
            Return XpC
        End Function

        <System.Runtime.CompilerServices.Extension>
        Public Function CreateNewCollection(Of T As XPBaseObject)(ByVal XpC As XPCollection(Of T), ByVal Filter As CriteriaOperator, ByVal DeleteObjectOnRemove As Boolean) As XPCollection(Of T)
            Dim NewXpC As New XPCollection(Of T)(XpC, Filter)
            NewXpC.DeleteObjectOnRemove = DeleteObjectOnRemove
            Return NewXpC
        End Function

        ''' <summary>
        ''' Speichert nur die Werte der FieldNames in der DB, notier Reflection und ohne XpCriteriaOperator für den Update
        ''' Es können Felder gespeichert werden, die nicht im XPOject bekannt sind, weil das XpObj evt schon gelöscht ist
        ''' </summary>
        ''' <param name="xpobj"></param>
        ''' <param name="FieldNames"></param>
        ''' <remarks></remarks>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub SaveOnlyFields(ByVal xpobj As XPBaseObject, ByVal FieldNames As IEnumerable(Of String), ByVal ChangeOptimisticLockField As Boolean)

            ' Writes with a direct UPDATE on the session's connection rather than through Save.
            ' The values come from the object in memory.
            Dim con As Global.System.Data.Common.DbConnection = xpobj.Session.DbConnection
            ' The session's open transaction, if any, is passed along with the update. Otherwise
            ' trans is Nothing.
            Dim trans As Global.System.Data.Common.DbTransaction = TryCast(xpobj.Session.GetSessionsProviderSql.Transaction, Global.System.Data.Common.DbTransaction)

            Dim lst As New DorraLor.Helpers.Db.DbValueLst

            'Achtung Ausnahmefeld OptimisticLockField
            For Each FieldName As String In FieldNames
                lst.Add(FieldName, xpobj.GetMemberValue(FieldName), True)
            Next

            ' Raising OptimisticLockField in the database makes sessions holding an older copy
            ' fail on their next save. This object's own copy also keeps the old value.
            If ChangeOptimisticLockField Then
                lst.Add(EK("OptimisticLockField"), EK("OptimisticLockField") & "+1", False)
            End If

            Dim w As New DbBedingungLst
            ' Only the key identifies the row; no other column is compared.
            w.Add(xpobj.GetKeyFieldName, xpobj.GetKeyFieldValue, "=")

            Dim Aff As Integer = con.UpdateDbFields(trans, xpobj.ClassInfo.TableName, lst, w)

            ' Exactly one row must change. 0 means the key was not found, for example because the
            ' row was deleted or never saved, and more than one means the key is not unique.
            If Aff <> 1 Then
                Throw FktException.GetEx("Felder konnten nicht gespeichert werden",
                                         {"Type", "IdField", "IdValue"},
                                         {xpobj.GetType, xpobj.GetKeyFieldName, xpobj.GetKeyFieldValue})
            End If

        End Sub

        ''' <summary>
        ''' Pruft ob Objekt mit Id gefunden wurde, wenn nicht, Exeption auslösen
        ''' </summary>
        ''' <typeparam name="T">Typ des Objekts</typeparam>
        ''' <param name="XpObj">Das noch zu prüfende Objekt</param>
        ''' <param name="Id">Die Id des gesuchten Objekts</param>
        ''' <param name="Was">Was wurde gesucht</param>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub CheckNothingFoundId(Of T As XPBaseObject)(ByVal XpObj As T, ByVal Id As Integer, Optional ByVal Was As String = "")
            ' Was defaults to the type name. The Id goes into Exception.Data under the
            ' ErrorCodeEnum.Id name so handlers can read it.
            If XpObj Is Nothing Then
                If Was = "" Then
                    Dim tp As Type = GetType(T)
                    Was = tp.Name
                End If

                Dim Msg As String = String.Format("Das Objekt '{0}' mit der Id={1} wurde nicht gefunden.", Was, Id.ToString)

                Dim Ex As New System.Exception(Msg)

                Ex.Data.Add(En.ErrorCodeEnum.Id.ToString, Id)

                Throw Ex
            End If

        End Sub


        ''' <summary>
        ''' Prüft ob das Objekt gefunden wurde, wenn nicht, wird eine Exeption ausgelößt
        ''' </summary>
        ''' <typeparam name="T">Object vom Typ T XpObj</typeparam>
        ''' <param name="XpObj">Objekt welches gefunden werden soll</param>
        ''' <param name="MsgTemplate">für Ausgabe Text Was wurde gesucht, was ist mit was gemeint</param>
        ''' <param name="Was">Name des Object welches gesucht wird</param>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub CheckNothingOrThrow(Of T As XPBaseObject)(ByVal XpObj As T, Optional ByVal MsgTemplate As String = "{was} wurde nicht gefunden.", Optional ByVal Was As String = "")
            If XpObj Is Nothing Then
                If Was = "" Then
                    Dim tp As Type = GetType(T)
                    Was = tp.Name
                End If

                ' {was} is replaced case-insensitively, so {WAS} in MsgTemplate works too.
                Dim Msg As String = ExtensionsString.Rpl(MsgTemplate, "{was}", Was, StringComparison.OrdinalIgnoreCase)

                Throw New Ex.DataNotFound1RowException(Msg, 0)
            End If
        End Sub
    End Module
End Namespace
