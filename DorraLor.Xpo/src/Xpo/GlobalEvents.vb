' Shared events let library code ask the application for sessions and criteria and report session
' creation, collection changes, value changes and saves. Each event has a Sub that raises it with
' ready-made args. Function overloads build the args, raise the event and return that same
' instance, so the caller reads back whatever handlers wrote into it. Handlers answer only by
' changing the args, for example by setting Session, Criteria, CountReloaded or Cancel. Because
' the events are Shared, subscriptions last for the whole process, and with no subscriber the args
' come back with their defaults.
Imports DevExpress.Xpo

Namespace Xpo
Public Class GlobalEvents

#Region "Public Event SessionCreated"
    Public Shared Event SessionCreated As EventHandler(Of SessionCreatedEventArgs)
    ''' <summary>
    ''' raised in the Constructor of SessionBase before connecting 
    ''' To let a Form show a Message using the e.Session
    ''' </summary>
    Public Shared Sub OnSessionCreated(Sender As Object, e As SessionCreatedEventArgs)
        ' RaiseEvent on a Shared event with no handlers does nothing, so e reaches the caller
        ' unchanged.
        RaiseEvent SessionCreated(Sender, e)
    End Sub
    ''' <summary>
    ''' Returning the args instance that handlers saw lets the caller inspect anything a handler
    ''' stored on it.
    ''' </summary>
    Public Shared Function OnSessionCreated(Sender As Object, Session As Session) As SessionCreatedEventArgs
        Dim e As New SessionCreatedEventArgs(Session)
        OnSessionCreated(Sender, e)
        Return e
    End Function

    Public Class SessionCreatedEventArgs
        Inherits EventArgs

        Public ReadOnly Property Session As Session
        Public Sub New(Session As Session)
            Me.Session = Session
        End Sub
    End Class
#End Region

#Region "Event ChangedXpCollection"
    ''' <summary>
    ''' This event is declared with an inline signature rather than EventHandler(Of T), so handlers
    ''' must take exactly (Object, ChangedXpCollectionEventArgs).
    ''' </summary>
    Public Shared Event ChangedXpCollection(Sender As Object, e As ChangedXpCollectionEventArgs)
    Public Shared Sub OnChangedXpCollection(Sender As Object, e As ChangedXpCollectionEventArgs)
        RaiseEvent ChangedXpCollection(Sender, e)
    End Sub
    Public Shared Function OnChangedXpCollection(Sender As Object, XPBaseCollection As XPBaseCollection, ChangeTyp As ChangedXpCollectionEventArgs.ChangeTypEnum) As ChangedXpCollectionEventArgs
        Dim e As New ChangedXpCollectionEventArgs(XPBaseCollection, ChangeTyp)
        OnChangedXpCollection(Sender, e)
        Return e
    End Function
    ''' <summary>
    ''' Use this overload when only a type name is known; XPBaseCollection then stays Nothing in the
    ''' args.
    ''' </summary>
    Public Shared Function OnChangedXpCollection(Sender As Object, FullTypeName As String, ChangeTyp As ChangedXpCollectionEventArgs.ChangeTypEnum) As ChangedXpCollectionEventArgs
        Dim e As New ChangedXpCollectionEventArgs(FullTypeName, ChangeTyp)
        OnChangedXpCollection(Sender, e)
        Return e
    End Function

    ''' <summary>
    ''' if a RsXPCollection changed (change in Daten or reload o newSession)
    ''' </summary>
    Public Class ChangedXpCollectionEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' This is Nothing when the args were built from a type name only, so handlers must check
        ''' it before use.
        ''' </summary>
        Public ReadOnly Property XPBaseCollection As XPBaseCollection = Nothing
        Public ReadOnly Property ChangeTyp As ChangeTypEnum
        Public ReadOnly Property FullTypeName As String
        ''' <summary>
        ''' This is the only writable member, so a handler can pass a count back to the raiser
        ''' through it; it starts at 0.
        ''' </summary>
        Public Property CountReloaded As Integer = 0
        Public Sub New(XPBaseCollection As XPBaseCollection, ChangeTyp As ChangeTypEnum)
            ' The runtime type's FullName is used, so a subclass instance reports the subclass
            ' name. A Nothing collection throws here before anything is stored.
            Me.New(XPBaseCollection.GetType.FullName, ChangeTyp)
            _XPBaseCollection = XPBaseCollection
        End Sub
        Public Sub New(FullTypeName As String, ChangeTyp As ChangeTypEnum)
            _FullTypeName = FullTypeName
            _ChangeTyp = ChangeTyp
        End Sub
        Public Enum ChangeTypEnum
            AddedItem = 0
            RemovedItem = 1
            Refresh = 2
        End Enum
    End Class
#End Region

#Region "Event RequestSession"
    Public Shared Event NeedSessionForType(Sender As Object, e As NeedSessionForTypeEventArgs)
    ''' <summary>
    ''' Throws an Exception if Session stays Null in the Event and e.ThrowIfSessionIsNull is True
    ''' </summary>
    Public Shared Sub OnNeedSessionForType(Sender As Object, e As NeedSessionForTypeEventArgs)
        ' All handlers run before the check, and if several set Session the last assignment wins.
        RaiseEvent NeedSessionForType(Sender, e)
        ' A handler can avoid the exception by setting ThrowIfSessionIsNull to False, even if it
        ' leaves Session empty.
        If e.Session Is Nothing AndAlso e.ThrowIfSessionIsNull Then
            Dim ex As New Exception($"Der Event 'DorraLor.Xpo.GlobalEvents.OnNeedSessionForType' gibt keine Session zurück für Type={e.Type}.")
            ' Sender is added to the exception's Data so a catcher can tell which object asked for
            ' the session.
            ex.Data.Add("Sender", Sender)
            Throw ex
        End If
    End Sub
    ''' <summary>
    ''' The generic overload limits T to XPBaseObject subtypes and passes an empty Tag.
    ''' </summary>
    Public Shared Function OnNeedSessionForType(Of T As XPBaseObject)(Sender As Object) As NeedSessionForTypeEventArgs
        Return OnNeedSessionForType(Sender, GetType(T), "")
    End Function
    Public Shared Function OnNeedSessionForType(Sender As Object, Type As Type) As NeedSessionForTypeEventArgs
        Return OnNeedSessionForType(Sender, Type, "")
    End Function
    Public Shared Function OnNeedSessionForType(Sender As Object, Type As Type, Tag As String) As NeedSessionForTypeEventArgs
        ' ThrowIfSessionIsNull starts True, so every Function overload throws when no handler
        ' supplies a Session. To avoid that, build the args yourself, set the flag to False and
        ' call the Sub.
        Dim e As New NeedSessionForTypeEventArgs(Type) With {.Tag = Tag}
        OnNeedSessionForType(Sender, e)
        Return e
    End Function
    Public Class NeedSessionForTypeEventArgs
        Inherits EventArgs
        Public Property Tag As String = ""
        ''' <summary>
        ''' Type for the Session
        ''' </summary>
        Public ReadOnly Property Type As Type
        Public Sub New(Type As Type)
            Session = Nothing
            ThrowIfSessionIsNull = True
            _Type = Type
        End Sub
        Public Property Session As Session = Nothing
        ''' <summary>
        ''' Throw Exception if Session stays null after DorraLor.Xpo.GlobalEvents.OnNeedSessionForType
        ''' </summary>
        Public Property ThrowIfSessionIsNull As Boolean = True
    End Class
#End Region

#Region "Event NeedCriteriaForRepositoryItem"
    ''' <summary>
    ''' RepositoryItem of RSxCollection, Get currently only called in RsXPCollection(Of T).Get
    ''' </summary>
    Public Shared Event NeedCriteriaForRepositoryItem(Sender As Object, e As NeedCriteriaForRepositoryItemEventArgs)

    Public Shared Sub OnNeedCriteriaForRepositoryItem(Sender As Object, e As NeedCriteriaForRepositoryItemEventArgs)
        RaiseEvent NeedCriteriaForRepositoryItem(Sender, e)
    End Sub
    ''' <summary>
    ''' Nothing is enforced here: Criteria stays Nothing if no handler sets it, and callers must
    ''' allow for that.
    ''' </summary>
    Public Shared Function OnNeedCriteriaForRepositoryItem(ByVal Sender As Object, ByVal XpoObjType As Type) As NeedCriteriaForRepositoryItemEventArgs
        Return OnNeedCriteriaForRepositoryItem(Sender, XpoObjType, "")
    End Function
    Public Shared Function OnNeedCriteriaForRepositoryItem(ByVal Sender As Object, ByVal XpoObjType As Type, ByVal Tag As String) As NeedCriteriaForRepositoryItemEventArgs
        Dim e As New NeedCriteriaForRepositoryItemEventArgs(XpoObjType) With {.Tag = Tag}
        OnNeedCriteriaForRepositoryItem(Sender, e)
        Return e
    End Function

    Public Class NeedCriteriaForRepositoryItemEventArgs
        Inherits EventArgs

        Public Property Tag As String = ""
        ''' <summary>
        ''' XpoObjType for the Criteria
        ''' </summary>
        Public ReadOnly Property XpoObjType As Type
        Public Property Criteria As DevExpress.Data.Filtering.CriteriaOperator
        Public Sub New(ByVal XpoObjType As Type)
            Session = Nothing
            _XpoObjType = XpoObjType
        End Sub
        Public Property Session As Session = Nothing
    End Class

#End Region

#Region "Event ValueSetting"
    ''' <summary>
    ''' The args derive from CancelEventArgs, so a handler sets Cancel to True to veto the new
    ''' value, and the returned args carry that flag back to the caller.
    ''' </summary>
    Public Shared Event ValueSetting As EventHandler(Of ValueSettingEventArgs)
    Public Shared Sub OnValueSetting(Sender As Object, e As ValueSettingEventArgs)
        RaiseEvent ValueSetting(Sender, e)
    End Sub
    Public Shared Function OnValueSetting(Sender As Object, XPObject As RsXPObject, PropertyName As String, NewValue As Object) As ValueSettingEventArgs
        Dim e As New ValueSettingEventArgs(XPObject, PropertyName, NewValue)
        OnValueSetting(Sender, e)
        Return e
    End Function
    Public Class ValueSettingEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public ReadOnly Property XPObject As RsXPObject
        Public ReadOnly Property PropertyName As String
        Public ReadOnly Property NewValue As Object
        Public Sub New(XPObject As RsXPObject, PropertyName As String, NewValue As Object)
            _XPObject = XPObject
            _PropertyName = PropertyName
            _NewValue = NewValue
        End Sub
    End Class
#End Region

#Region "Event SaveXPObject"
    ''' <summary>
    ''' This event has only a raising Sub and no overload that builds args, so callers must create
    ''' the RsXPObject.SavedEventArgs themselves.
    ''' </summary>
    Public Shared Event SavedXpObject As EventHandler(Of RsXPObject.SavedEventArgs)
    Public Shared Sub OnSavedXpObject(Sender As Object, e As RsXPObject.SavedEventArgs)
        RaiseEvent SavedXpObject(Sender, e)
    End Sub
#End Region
End Class
End Namespace
