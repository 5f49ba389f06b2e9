Imports DevExpress.Xpo

Namespace Xpo.Helpers

    ''' <summary>
    ''' verwaltet zentral die von Ihnen geladenen XPCollection's,es kann dann auf allen XPcollection ein Reload durchgeführt werden
    ''' </summary>
    Public Class XPCollectionLst
        Inherits SortedDictionary(Of String, DevExpress.Xpo.XPBaseCollection)

        Public Event XPCollectionCreated As EventHandler(Of XPCollectionCreatedEventArgs)
        Public Event XPCollectionCreating As EventHandler(Of XPCollectionCreatingEventArgs)

        ''' <summary>
        ''' Keys are the short type name. GetTable and GetTableColl therefore share one entry per
        ''' name, and a clash with another type makes the cast fail on reuse.
        ''' </summary>
        Public Function GetKey(Of T As {XPBaseObject, New})() As String
            Return GetType(T).Name
        End Function

        Public Function GetKeyColl(Of T As {XPBaseCollection, New})() As String
            Return GetType(T).Name
        End Function

        ''' <summary>
        ''' es wird die ClassInfo des XPBaseObject als Key benutzt, für die ClassInfo gibt es ein ClassInfoStore singleton, das 
        ''' beim deserialize.. gefüllt wird. Darum kann die ClassInfo nicht direkt benutzt werden als Key.
        ''' TableName,FullName wären geignet, aber da wird eine Instanz davon benötigt.
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTable(Of T As {XPBaseObject, New})() As XPCollection(Of T)
            Dim res As XPCollection(Of T) = Nothing
            Dim Key = GetKey(Of T)()
            ' Each collection is created once and then reused, so all callers of GetTable(Of T)
            ' share the same instance.
            If ContainsKey(Key) Then
                res = DirectCast(Me(Key), XPCollection(Of T))
            Else
                res = CreateTable(Of T)()
                Add(Key, res)
            End If
            Return res
        End Function

        Public Function GetTableColl(Of T As {XPBaseCollection, New})() As T
            Dim res As T
            res = Nothing
            Dim Key = GetKeyColl(Of T)()
            If ContainsKey(Key) Then
                res = DirectCast(Me(Key), T)
            Else
                res = CreateTableColl(Of T)()
                Add(Key, res)
            End If
            Return res
        End Function

        ''' <summary>
        ''' der Consumer nicht direkt mit XPCollection mit dem GetSession, sondern mit global CreateSession, so kann zentrale verwaltung
        ''' an eine gemeinsame session erfolgen.
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function CreateTable(Of T As {XPBaseObject, New})() As XPCollection(Of T)
            Dim res As XPCollection(Of T) = Nothing
            Dim ea As New XPCollectionCreatingEventArgs(GetKey(Of T)())
            RaiseEvent XPCollectionCreating(Me, ea)
            ' A Creating handler may supply the collection. Otherwise the parameterless
            ' constructor binds it to XPO's default session.
            If ea.XPBaseCollection Is Nothing Then
                res = New XPCollection(Of T)
            Else
                ' A supplied collection must be an XPCollection(Of T), otherwise this cast throws.
                res = DirectCast(ea.XPBaseCollection, XPCollection(Of T))
            End If
            ' Created fires for supplied and self-built collections alike.
            RaiseEvent XPCollectionCreated(Me, New XPCollectionCreatedEventArgs(ea.Key, res))
            Return res
        End Function

        Public Overridable Function CreateTableColl(Of T As {XPBaseCollection, New})() As T
            Dim res As T
            res = Nothing
            Dim ea As New XPCollectionCreatingEventArgs(GetKeyColl(Of T)())
            RaiseEvent XPCollectionCreating(Me, ea)
            If ea.XPBaseCollection Is Nothing Then
                res = New T
            Else
                res = DirectCast(ea.XPBaseCollection, T)
            End If
            RaiseEvent XPCollectionCreated(Me, New XPCollectionCreatedEventArgs(ea.Key, res))
            Return res
        End Function

        Public Overridable Sub ReloadAll()
            ' Reloads every collection created through this list.
            For Each xpc In Values
                xpc.Reload()
            Next
        End Sub

        Public Class XPCollectionCreatedEventArgs
            Inherits EventArgs

            Public ReadOnly Property XPBaseCollection As XPBaseCollection
            Public ReadOnly Key As String

            Friend Sub New(Key As String, XPBaseCollection As XPBaseCollection)
                Me.XPBaseCollection = XPBaseCollection
                Me.Key = Key
            End Sub
        End Class

        Public Class XPCollectionCreatingEventArgs
            Inherits EventArgs

            Public ReadOnly Key As String
            ''' <summary>
            ''' Set by a Creating handler. If it stays Nothing, the list builds the collection
            ''' itself.
            ''' </summary>
            Public Property XPBaseCollection As XPBaseCollection

            Friend Sub New(Key As String)
                Me.Key = Key
            End Sub
        End Class

    End Class

End Namespace
