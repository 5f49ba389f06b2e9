' Holds application-wide shared events through which library code asks subscribers for values such
' as user names, crypters, clones, database connections or flag lists, or tells them about
' exceptions, database access, messages and dialogs. Each topic pairs an event with its own
' argument class and a raising Sub, and most topics add a Function that builds the arguments,
' raises the event and returns the same object so the caller can read what handlers filled in or
' changed. Because the events are Shared, subscriptions hold for the whole application domain
' rather than for one instance. Handlers must be attached before the matching function is called,
' since with no subscriber RaiseEvent does nothing and the caller gets the arguments' initial
' values back. All handlers receive the same arguments object in subscription order, so a later
' handler can overwrite a value set by an earlier one.
Imports System.Data.Common
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Actions
Imports DorraLor.En
Imports DorraLor.Interfaces

''' <summary>
''' Events, die sprachenübergreifend Verwendung finden.
''' </summary>  
Public Class GlobalEvents

#Region "Events, die vorbereiten auswerfen"

#Region "UserNameDbSave"
  ''' <summary>
  ''' Raised by GetUsernameDbSave with fresh arguments; a handler supplies either a user object or a
  ''' plain name, and the arguments decide which one wins.
  ''' </summary>
  Public Shared Event NeedUserNameDbSave(ByVal Sender As Object, e As NeedUserNameDbSaveEventArgs)
  Public Class NeedUserNameDbSaveEventArgs
    Inherits System.EventArgs
    ''' <summary>
    ''' Wenn gesetzt, dann wird UserName daraus ermittelt
    ''' </summary>
    Public Property User As IUser
    ''' <summary>
    ''' Wenn gesetzt, dann wird UserName als echter UserName verwendet.
    ''' </summary>
    Public Property UserName As String

    ''' <summary>
    ''' Resolves the name in priority order: an explicit UserName first, then the name of User, then
    ''' the literal "none". In Visual Basic, = "" is also True for Nothing, so an unset UserName
    ''' falls through just like an empty one.
    ''' </summary>
    Public Function GetUsername() As String
      If UserName = "" Then
        If User Is Nothing Then
          Return "none"
        Else
          Return User.Username
        End If
      Else
        Return UserName
      End If
    End Function

    Public Sub New()
    End Sub

    Public Sub New(ByVal UserName As String)
      Me.UserName = UserName
    End Sub
  End Class

  Public Shared Sub OnNeedUserNameDbSave(ByVal Sender As Object, e As NeedUserNameDbSaveEventArgs)
    RaiseEvent NeedUserNameDbSave(Sender, e)
  End Sub

  ''' <summary>
  ''' Returns StandardUserName only when the resolved name is empty. Traced: with no handler,
  ''' GetUsername gives "none", so "sys" is not used; if a handler sets User whose Username is "" or
  ''' Nothing, GetUsername yields that empty value and the result becomes "sys".
  ''' </summary>
  Public Shared Function GetUsernameDbSave(Optional ByVal Sender As Object = Nothing, Optional ByVal StandardUserName As String = "sys") As String
    Dim e As New NeedUserNameDbSaveEventArgs
    OnNeedUserNameDbSave(Sender, e)
    Dim UserName As String = e.GetUsername
    If UserName = "" Then UserName = StandardUserName
    Return UserName
  End Function

#End Region
#Region "NeedCrypter"
  Public Shared Event NeedCrypter(ByVal Sender As Object, e As NeedCrypterEventArgs)
  Public Class NeedCrypterEventArgs
    Inherits System.EventArgs
    Public Property Crypter As ICrypt
  End Class

  Public Shared Sub OnNeedCrypter(ByVal Sender As Object, e As NeedCrypterEventArgs)
    RaiseEvent NeedCrypter(Sender, e)
  End Sub
  ''' <summary>
  ''' With no handler or a handler that leaves Crypter unset, this throws a plain Exception when
  ''' ThrowIfNotSet is True and returns Nothing otherwise, so callers passing False must check for
  ''' Nothing.
  ''' </summary>
  Public Shared Function GetCrypter(ByVal Sender As Object, ByVal ThrowIfNotSet As Boolean) As ICrypt
    Dim e As New NeedCrypterEventArgs
    OnNeedCrypter(Sender, e)
    If e.Crypter Is Nothing AndAlso ThrowIfNotSet Then Throw New Exception("Crypter kann nicht ermittelt werden in Event 'NeedCrypter'.")
    Return e.Crypter
  End Function
#End Region

#Region "Clone"
  Public Shared Event NeedCloneObject(ByVal Sender As Object, e As NeedCloneObjectEventArgs)
  Public Class NeedCloneObjectEventArgs
    Inherits System.EventArgs
    ''' <summary>
    ''' Set only through the constructor so handlers see the source object but cannot swap it; the
    ''' copy goes into ObjectCloned.
    ''' </summary>
    Public ReadOnly Property ObjectOriginal As Object
    Public Sub New(ByVal ObjectOriginal As Object)
      Me._ObjectOriginal = ObjectOriginal
    End Sub

    Public Property ObjectCloned As Object
  End Class

  Public Shared Sub OnNeedCloneObject(ByVal Sender As Object, e As NeedCloneObjectEventArgs)
    RaiseEvent NeedCloneObject(Sender, e)
  End Sub
  ''' <summary>
  ''' The cloning itself happens entirely in a handler; this only passes ObjectOriginal along. A
  ''' clone left as Nothing throws a plain Exception when ThrowIfNotSet is True and returns Nothing
  ''' otherwise.
  ''' </summary>
  Public Shared Function GetCloneObject(ByVal Sender As Object, ByVal ObjectOriginal As Object, ByVal ThrowIfNotSet As Boolean) As Object
    Dim e As New NeedCloneObjectEventArgs(ObjectOriginal)
    OnNeedCloneObject(Sender, e)
    If e.ObjectCloned Is Nothing AndAlso ThrowIfNotSet Then Throw New Exception("CloneObject wurde nicht gsetzt in Event 'NeedCloneObject'.")
    Return e.ObjectCloned
  End Function

#End Region
#Region "Owner"
  Public Shared Event NeedOwner(ByVal Sender As Object, e As NeedOwnerEventArgs)
  Public Class NeedOwnerEventArgs
    Inherits System.EventArgs
    Public Property Owner As Object
  End Class

  ''' <summary>
  ''' Convenience overload that always raises with Nothing as sender; Owner stays Nothing if no
  ''' handler sets it.
  ''' </summary>
  Public Shared Function OnNeedOwner() As NeedOwnerEventArgs
    Dim e As New NeedOwnerEventArgs
    OnNeedOwner(Nothing, e)
    Return e
  End Function

  Public Shared Sub OnNeedOwner(ByVal Sender As Object, e As NeedOwnerEventArgs)
    RaiseEvent NeedOwner(Sender, e)
  End Sub
#End Region

#Region "ConnectionString"
  Public Shared Event UsingConnectionString(ByVal Sender As Object, e As UsingConnectionStringEventArgs)
  Public Class UsingConnectionStringEventArgs
    Inherits System.EventArgs
    ''' <summary>
    ''' Keeps the value passed in, so a handler can compare it against ConnectionString after
    ''' earlier handlers have replaced it.
    ''' </summary>
    Public ReadOnly Property ConnectionStringOriginal As String
    Public Property ConnectionString As String
    Public ReadOnly Property Mode As ModeReadSave
    Public ReadOnly Property Tag As Object = Nothing
    Public Sub New(ByVal ConnectionStringOriginal As String, ByVal Mode As ModeReadSave, ByVal Tag As Object)
      Me._ConnectionStringOriginal = ConnectionStringOriginal
      ' Starts equal to the original, so with no handler or no change the caller reads back
      ' exactly the string it passed in.
      Me.ConnectionString = ConnectionStringOriginal
      Me._Mode = Mode
      Me._Tag = Tag
    End Sub
  End Class

  ''' <summary>
  ''' Callers take the resulting connection string from the returned arguments; Mode and Tag are
  ''' passed through only so handlers can decide whether and how to replace it.
  ''' </summary>
  Public Shared Function OnUsingConnectionString(ByVal Sender As Object, ByVal ConnectionStringOriginal As String, ByVal Mode As ModeReadSave, ByVal Tag As Object) As UsingConnectionStringEventArgs
    Dim e As New UsingConnectionStringEventArgs(ConnectionStringOriginal, Mode, Tag)
    OnUsingConnectionString(Sender, e)
    Return e
  End Function
  Public Shared Sub OnUsingConnectionString(ByVal Sender As Object, e As UsingConnectionStringEventArgs)
    RaiseEvent UsingConnectionString(Sender, e)
  End Sub
#End Region

#Region "ComponentCreated"
  Public Shared Event ComponentCreated(ByVal Sender As Object, e As ComponentCreatedEventArgs)
  Public Class ComponentCreatedEventArgs
    Inherits System.EventArgs
    Public ReadOnly Property Component As Component
    Public Sub New(ByVal Component As Component)
      Me._Component = Component
    End Sub
  End Class

  ''' <summary>
  ''' Notifies subscribers of a new Component; the returned arguments carry nothing a handler can
  ''' change.
  ''' </summary>
  Public Shared Function OnComponentCreated(ByVal Sender As Object, ByVal Component As Component) As ComponentCreatedEventArgs
    Dim e As New ComponentCreatedEventArgs(Component)
    OnComponentCreated(Sender, e)
    Return e
  End Function
  Public Shared Sub OnComponentCreated(ByVal Sender As Object, e As ComponentCreatedEventArgs)
    RaiseEvent ComponentCreated(Sender, e)
  End Sub
#End Region

#Region "ShowingException"
  Public Shared Event ShowingException(ByVal Sender As Object, e As ShowingExceptionEventArgs)
  Public Class ShowingExceptionEventArgs
    Inherits System.EventArgs
    Public ReadOnly Property Exception As Exception
    ''' <summary>
    ''' Starts False; a handler sets it to signal that it has shown or otherwise dealt with the
    ''' exception, and the caller reads it from the returned arguments.
    ''' </summary>
    Public Property Handled As Boolean = False
    Public Sub New(ByVal Exception As Exception)
      Me._Exception = Exception
    End Sub
  End Class

  Public Shared Function OnShowingException(ByVal Sender As Object, ByVal Exception As Exception) As ShowingExceptionEventArgs
    Dim e As New ShowingExceptionEventArgs(Exception)
    OnShowingException(Sender, e)
    Return e
  End Function

  Public Shared Sub OnShowingException(ByVal Sender As Object, e As ShowingExceptionEventArgs)
    RaiseEvent ShowingException(Sender, e)
  End Sub
#End Region

#Region "CustomAction"
  Public Shared Event CustomAction(ByVal Sender As Object, ByVal e As CustomActionEventArgs)
  ''' <summary>
  ''' Inherits CancelEventArgs, so a handler can set Cancel alongside adding entries to Tags.
  ''' </summary>
  Public Class CustomActionEventArgs
    Inherits CancelEventArgs
    Public ReadOnly Property ActionKey As String
    Public Property Tags As New List(Of Object)
    Public Sub New(ByVal ActionKey As String)
      Me._ActionKey = ActionKey
    End Sub
  End Class

  ''' <summary>
  ''' Copies the ParamArray into a new list; called with no extra arguments the array is empty, so
  ''' Tags becomes an empty list rather than Nothing.
  ''' </summary>
  Public Shared Function OnCustomAction(ByVal Sender As Object, ByVal ActionKey As String, ByVal ParamArray Tags() As Object) As CustomActionEventArgs
    Return OnCustomAction(Sender, ActionKey, New List(Of Object)(Tags))
  End Function
  Public Shared Function OnCustomAction(ByVal Sender As Object, ByVal ActionKey As String, Optional ByVal Tags As List(Of Object) = Nothing) As CustomActionEventArgs
    ' Replaces Nothing with an empty list so handlers can always add to Tags without a null check.
    If Tags Is Nothing Then Tags = New List(Of Object)
    Dim e As New CustomActionEventArgs(ActionKey)
    ' Assigns the caller's list itself, not a copy, so entries a handler adds or removes also show
    ' up in the list the caller passed in.
    e.Tags = Tags
    OnCustomAction(Sender, e)
    Return e
  End Function
  Public Shared Sub OnCustomAction(ByVal Sender As Object, ByVal e As CustomActionEventArgs)
    RaiseEvent CustomAction(Sender, e)
  End Sub
#End Region
#End Region

#Region "Events, die lesend aufgerufen werden"

#Region "ActionStarting"
  Public Shared Event ActionStarting(ByVal Sender As Object, e As StartingEventArgs)
  Public Shared Sub OnActionStarting(ByVal Sender As Object, ByVal e As StartingEventArgs)
    RaiseEvent ActionStarting(Sender, e)
  End Sub
#End Region
#Region "NeedDbConnection"
  Public Shared Event NeedDbConnection(ByVal Sender As Object, e As NeedDbConnectionEventArgs)
  Public Class NeedDbConnectionEventArgs
    Inherits System.EventArgs
    Public ReadOnly Property Key As String
    Public Property DbConnection As DbConnection = Nothing
    Public Sub New(ByVal Key As String)
      Me._Key = Key
    End Sub
  End Class
  Public Shared Sub OnNeedDbConnection(ByVal Sender As Object, e As NeedDbConnectionEventArgs)
    RaiseEvent NeedDbConnection(Sender, e)
  End Sub

  ''' <summary>
  ''' Uses the enum member's name as the key, so this overload reaches the same handlers as a string
  ''' key spelled the same way.
  ''' </summary>
  Public Shared Function GetDbConnection(ByVal Sender As Object, ByVal TypConnectionStandards As TypConnectionStandards) As DbConnection
    Return GetDbConnection(Sender, TypConnectionStandards.ToString)
  End Function
  ''' <summary>
  ''' Returns whatever the last handler assigned, or Nothing when no handler supplied a connection
  ''' for this key; the connection is created by the handler and not opened or checked here.
  ''' </summary>
  Public Shared Function GetDbConnection(ByVal Sender As Object, ByVal Key As String) As DbConnection
    Dim e As New NeedDbConnectionEventArgs(Key)
    OnNeedDbConnection(Sender, e)
    Return e.DbConnection
  End Function
#End Region

#Region "DbAction"
  Public Shared Event DbAction(ByVal Sender As Object, e As DbActionEventArgs)
  ''' <summary>
  ''' Property values are fixed at construction; handlers observe the access but cannot change it
  ''' through these arguments.
  ''' </summary>
  Public Class DbActionEventArgs
    Inherits EventArgs
    Public ReadOnly Property DbConnection As DbConnection
    Public ReadOnly Property Wann As Wann
    Public ReadOnly Property TypDbAction As TypDbAction
    Public ReadOnly Property DbObject As Object
    ''' <summary>
    ''' Das Event dient passiver oder aktiver Mitprotokollierung von Datenbankzugriffen.
    ''' </summary>
    ''' <param name="DbConnection"></param>
    ''' <param name="TypDbAction"></param>
    ''' <param name="Wann"></param>
    Public Sub New(ByVal DbConnection As DbConnection, ByVal TypDbAction As TypDbAction, ByVal Wann As Wann, ByVal DbObject As Object)
      Me._DbConnection = DbConnection
      Me._TypDbAction = TypDbAction
      Me._Wann = Wann
      Me._DbObject = DbObject
    End Sub
    ''' <summary>
    ''' Takes connection and object from the command and always marks the action as a command;
    ''' DbCommand must not be Nothing, or reading its Connection throws a NullReferenceException.
    ''' </summary>
    Public Sub New(ByVal DbCommand As DbCommand, ByVal Wann As Wann)
      Me._DbConnection = DbCommand.Connection
      Me._TypDbAction = TypDbAction.Command
      Me._Wann = Wann
      Me._DbObject = DbCommand
    End Sub
  End Class
  Public Shared Sub OnDbAction(ByVal Sender As Object, e As DbActionEventArgs)
    RaiseEvent DbAction(Sender, e)
  End Sub
#End Region

#Region "NeedConnectionKeys"
  Public Shared Event NeedConnectionKeys(ByVal Sender As Object, e As NeedConnectionKeysEventArgs)
  Public Class NeedConnectionKeysEventArgs
    Inherits EventArgs
    Private mKeys As IEnumerable(Of String)
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Starts as Nothing, not an empty sequence, so callers of OnNeedConnectionKeys must handle
    ''' Nothing when no handler answered.
    ''' </summary>
    Public Property ConnectionKeys As IEnumerable(Of String)
      Get
        Return mKeys
      End Get
      Set(value As IEnumerable(Of String))
        mKeys = value
      End Set
    End Property
  End Class

  Public Shared Function OnNeedConnectionKeys(ByVal Sender As Object) As NeedConnectionKeysEventArgs
    Dim e As New NeedConnectionKeysEventArgs
    OnNeedConnectionKeys(Sender, e)
    Return e
  End Function

  Public Shared Sub OnNeedConnectionKeys(ByVal Sender As Object, e As NeedConnectionKeysEventArgs)
    RaiseEvent NeedConnectionKeys(Sender, e)
  End Sub
#End Region

#Region "NeedFlagList"
  Public Shared Event NeedFlagList(ByVal Sender As Object, e As NeedFlagListEventArgs)
  Public Class NeedFlagListEventArgs
    Inherits EventArgs
    Public Enum StandardKeyEnum
      Connection
    End Enum
    ''' <summary>
    ''' Starts as an empty list, so handlers add flags directly and the caller gets an empty list,
    ''' never Nothing, when no handler responds.
    ''' </summary>
    Public Property Flags As New List(Of String)
    Public ReadOnly Property Type As Type
    Public ReadOnly Property Key As String
    Public Sub New(ByVal Type As Type, ByVal Key As String)
      Me._Type = Type
      Me._Key = Key
    End Sub
  End Class

  ''' <summary>
  ''' Turns the enum into its name; for example StandardKeyEnum.Connection becomes the key
  ''' "Connection".
  ''' </summary>
  Public Shared Function OnNeedFlagList(ByVal Sender As Object, ByVal Type As Type, ByVal StandardKeyEnum As NeedFlagListEventArgs.StandardKeyEnum) As NeedFlagListEventArgs
    Return OnNeedFlagList(Sender, Type, StandardKeyEnum.ToString)
  End Function
  Public Shared Function OnNeedFlagList(ByVal Sender As Object, ByVal Type As Type, ByVal Key As String) As NeedFlagListEventArgs
    Dim e As New NeedFlagListEventArgs(Type, Key)
    OnNeedFlagList(Sender, e)
    Return e
  End Function

  Public Shared Sub OnNeedFlagList(ByVal Sender As Object, e As NeedFlagListEventArgs)
    RaiseEvent NeedFlagList(Sender, e)
  End Sub
#End Region

#End Region

#Region "Events, die aktiv aufgerufen werden und auf die man reagieren kann (oder muss)"
  Public Shared Event Exception(ByVal Sender As Object, ByVal e As ExceptionEventArgs)
  Public Class ExceptionEventArgs
    Inherits System.EventArgs
    Public ReadOnly Property Exception As Exception
    ''' <summary>
    ''' Starts False; a handler sets it to tell the raising code that the exception needs no further
    ''' treatment, which the caller reads from the returned arguments.
    ''' </summary>
    Public Property Handled As Boolean = False
    Public Sub New(ByVal Exception As Exception)
      Me._Exception = Exception
    End Sub
  End Class
  Public Shared Sub OnException(ByVal Sender As Object, ByVal e As ExceptionEventArgs)
    RaiseEvent Exception(Sender, e)
  End Sub

  Public Shared Function OnException(ByVal Sender As Object, ByVal Ex As Exception) As ExceptionEventArgs
    Dim e As New ExceptionEventArgs(Ex)
    OnException(Sender, e)
    Return e
  End Function

  Public Shared Event DataBaseAccess(ByVal Sender As Object, e As DataBaseAccessEventArgs)
  Public Class DataBaseAccessEventArgs
    Inherits EventArgs
    Public ReadOnly Property Key As String
    Public ReadOnly Property ConnectionObject As Object
    Public ReadOnly Property Wann As Wann
    Public ReadOnly Property ModeDataBaseAction As ModeDataBaseAction
    ''' <summary>
    ''' The only writable member, so a handler can pass a value back to the code that raised the
    ''' access notification.
    ''' </summary>
    Public Property Tag As Object
    Public Sub New(ByVal Key As String, ByVal ConnectionObject As Object, ByVal Wann As Wann, ByVal ModeDataBaseAction As ModeDataBaseAction, ByVal Tag As Object)
      Me._ConnectionObject = ConnectionObject
      Me._ModeDataBaseAction = ModeDataBaseAction
      Me._Wann = Wann
      Me._Key = Key
      Me.Tag = Tag
    End Sub
  End Class
  ''' <summary>
  ''' Raises the event directly rather than through the Sub overload; the effect for subscribers is
  ''' the same.
  ''' </summary>
  Public Shared Function OnDataBaseAccess(ByVal Sender As Object, ByVal Key As String, ByVal ConnectionObject As Object, ByVal Wann As Wann, ByVal ModeDataBaseAction As ModeDataBaseAction, ByVal Tag As Object) As DataBaseAccessEventArgs
    Dim e As New DataBaseAccessEventArgs(Key, ConnectionObject, Wann, ModeDataBaseAction, Tag)
    RaiseEvent DataBaseAccess(Sender, e)
    Return e
  End Function
  Public Shared Sub OnDataBaseAccess(ByVal Sender As Object, e As DataBaseAccessEventArgs)
    RaiseEvent DataBaseAccess(Sender, e)
  End Sub
#Region "Message"
  Public Shared Event Message As EventHandler(Of MessageEventArgs)
  Public Class MessageEventArgs
    Inherits System.EventArgs
    Public Property Messages As New List(Of String)

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Copies the given strings into the initialised list; passing Nothing makes AddRange throw an
    ''' ArgumentNullException.
    ''' </summary>
    Public Sub New(ByVal Messages As IEnumerable(Of String))
      Me.Messages.AddRange(Messages)
    End Sub
  End Class
  ''' <summary>
  ''' Wraps the single text in a one-element array so both overloads share one path; Sender is
  ''' always Nothing on this path.
  ''' </summary>
  Public Shared Function OnMessage(ByVal Message As String) As MessageEventArgs
    Return OnMessage(New String() {Message})
  End Function
  Public Shared Function OnMessage(ByVal Messages As IEnumerable(Of String)) As MessageEventArgs
    Dim e As New MessageEventArgs(Messages)
    OnMessage(Nothing, e)
    Return e
  End Function
  Public Shared Sub OnMessage(ByVal Sender As Object, ByVal e As MessageEventArgs)
    RaiseEvent Message(Sender, e)
  End Sub
#End Region

#Region "SendText"
  Public Shared Event SendText As EventHandler(Of SendTextEventArgs)
  ''' <summary>
  ''' Text and IsCrypted are writable, so a handler can replace the text or change its flag, and the
  ''' caller sees the result in the returned object.
  ''' </summary>
  Public Class SendTextEventArgs
    Public Property Tag As String
    Public Property Text As String
    Public Property IsCrypted As Boolean
    Public Sub New(ByVal Text As String, ByVal IsCrypted As Boolean, ByVal Tag As String)
      Me.IsCrypted = IsCrypted
      Me.Text = Text
      Me.Tag = Tag
    End Sub
    Public Sub New(ByVal Text As String, ByVal IsCrypted As Boolean)
      Me.New(Text, IsCrypted, String.Empty)
    End Sub
  End Class
  ''' <summary>
  ''' Defaults to not crypted and an empty tag, the same values the two-argument constructor uses.
  ''' </summary>
  Public Shared Function OnSendText(ByVal Sender As Object, ByVal Text As String) As SendTextEventArgs
    Return OnSendText(Sender, Text, False, "")
  End Function
  Public Shared Function OnSendText(ByVal Sender As Object, ByVal Text As String, ByVal IsCrypted As Boolean) As SendTextEventArgs
    Return OnSendText(Sender, Text, IsCrypted, "")
  End Function
  Public Shared Function OnSendText(ByVal Sender As Object, ByVal Text As String, ByVal IsCrypted As Boolean, ByVal Tag As String) As SendTextEventArgs
    Dim e As New SendTextEventArgs(Text, IsCrypted, Tag)
    OnSendText(Sender, e)
    Return e
  End Function
  Public Shared Sub OnSendText(ByVal Sender As Object, ByVal e As SendTextEventArgs)
    RaiseEvent SendText(Sender, e)
  End Sub
#End Region

  Public Shared Event AssignedColumnInfoToObject As EventHandler(Of AssignedColumnInfoToObjectEventArgs)
  Public Class AssignedColumnInfoToObjectEventArgs
    ''' <summary>
    ''' Tells handlers what kind of object received the column information, so they can treat Object
    ''' accordingly.
    ''' </summary>
    Public Enum enTypObject
      Column
      Editor
      RepositoryItem
      LayoutItem
      DataGridViewColumn
      BaseEdit
    End Enum
    Public ReadOnly Property ColumnInfo As DorraLor.Helpers.ColumnInfo
    Public ReadOnly Property [Object] As Object
    Public ReadOnly Property TypObject As enTypObject
    Public Sub New(ByVal ColumnInfo As DorraLor.Helpers.ColumnInfo, ByVal [Object] As Object, ByVal TypObject As enTypObject)
      Me._ColumnInfo = ColumnInfo
      Me._Object = [Object]
      Me._TypObject = TypObject
    End Sub
  End Class
  Public Shared Function OnAssignedColumnInfoToObject(ByVal Sender As Object, ByVal ColumnInfo As DorraLor.Helpers.ColumnInfo, ByVal [Object] As Object, ByVal TypObject As AssignedColumnInfoToObjectEventArgs.enTypObject) As AssignedColumnInfoToObjectEventArgs
    Dim e As New AssignedColumnInfoToObjectEventArgs(ColumnInfo, [Object], TypObject)
    OnAssignedColumnInfoToObject(Sender, e)
    Return e
  End Function
  Public Shared Sub OnAssignedColumnInfoToObject(ByVal Sender As Object, ByVal e As AssignedColumnInfoToObjectEventArgs)
    RaiseEvent AssignedColumnInfoToObject(Sender, e)
  End Sub
  Public Shared Event ShowingPassword As EventHandler(Of CancelEventArgs)
  ''' <summary>
  ''' Passes a fresh CancelEventArgs with Cancel False; the caller checks Cancel on the result to
  ''' learn whether a handler objected.
  ''' </summary>
  Public Shared Function OnShowingPassword(ByVal Sender As Object) As CancelEventArgs
    Dim e As New CancelEventArgs()
    OnShowingPassword(Sender, e)
    Return e
  End Function
  Public Shared Sub OnShowingPassword(ByVal Sender As Object, ByVal e As CancelEventArgs)
    RaiseEvent ShowingPassword(Sender, e)
  End Sub

  Public Shared Event PwdInputCheckBefore As EventHandler(Of PwdInputCheckBeforeEventArgs)
  Public Class PwdInputCheckBeforeEventArgs
    Inherits CancelEventArgs
    ''' <summary>
    ''' A read-only field rather than a property, assigned once in the constructor.
    ''' </summary>
    Public ReadOnly Key As String
    Public ReadOnly Property PwdOld As String
    ''' <summary>
    ''' Writable so a handler can replace the entered new password before the caller uses it;
    ''' setting Cancel rejects the input instead.
    ''' </summary>
    Public Property PwdNew As String
    Public Sub New(ByVal Key As String, ByVal PwdOld As String, ByVal PwdNew As String)
      Me.Key = Key
      Me._PwdOld = PwdOld
      Me.PwdNew = PwdNew
    End Sub
  End Class
  Public Shared Function OnPwdInputCheckBefore(ByVal Sender As Object, ByVal Key As String, ByVal PwdOld As String, ByVal PwdNew As String) As PwdInputCheckBeforeEventArgs
    Dim e As New PwdInputCheckBeforeEventArgs(Key, PwdOld, PwdNew)
    OnPwdInputCheckBefore(Sender, e)
    Return e
  End Function
  Public Shared Sub OnPwdInputCheckBefore(ByVal Sender As Object, ByVal e As PwdInputCheckBeforeEventArgs)
    RaiseEvent PwdInputCheckBefore(Sender, e)
  End Sub
  Public Shared Event PwdChangeCheckBefore As EventHandler(Of PwdChangeCheckBeforeEventArgs)
  Public Class PwdChangeCheckBeforeEventArgs
    Inherits EventArgs
    Public ReadOnly Key As String
    Public Property ErrorMessage As String
    Public Property PwdNew As String
    Public ReadOnly Property ValidationAttribute As IEnumerable(Of ValidationAttribute)
    ''' <summary>
    ''' Derived from ErrorMessage only: Nothing or "" counts as valid. For example, a handler
    ''' setting ErrorMessage to "too short" makes IsValid False, and clearing it back to "" makes it
    ''' True again.
    ''' </summary>
    Public ReadOnly Property IsValid As Boolean
      Get
        Return ErrorMessage = ""
      End Get
    End Property
    ''' <summary>
    ''' ValidationAttribute is handed through for handlers to apply; nothing in this class evaluates
    ''' it.
    ''' </summary>
    Public Sub New(ByVal Key As String, ByVal PwdNew As String, ByVal ValidationAttribute As IEnumerable(Of ValidationAttribute))
      Me.Key = Key
      Me.PwdNew = PwdNew
      Me._ValidationAttribute = ValidationAttribute
    End Sub
  End Class
  Public Shared Function OnPwdChangeCheckBefore(ByVal Sender As Object, ByVal Key As String, ByVal PwdNew As String, ByVal ValidationAttribute As IEnumerable(Of ValidationAttribute)) As PwdChangeCheckBeforeEventArgs
    Dim e As New PwdChangeCheckBeforeEventArgs(Key, PwdNew, ValidationAttribute)
    OnPwdChangeCheckBefore(Sender, e)
    Return e
  End Function
  Public Shared Sub OnPwdChangeCheckBefore(ByVal Sender As Object, ByVal e As PwdChangeCheckBeforeEventArgs)
    RaiseEvent PwdChangeCheckBefore(Sender, e)
  End Sub

  Public Shared Event ShowingDialog As EventHandler(Of ShowingDialogEventArgs)
  Public Class ShowingDialogEventArgs
    Inherits CancelEventArgs
    Public ReadOnly Property Key As String
    ''' <summary>
    ''' Writable so a handler can swap in another dialog object, and setting Cancel lets it stop the
    ''' dialog from being shown; the caller reads both from the returned arguments.
    ''' </summary>
    Public Property Dialog As Object
    Public Property Tag As Object
    Public Sub New(ByVal Key As String, ByVal Dialog As Object, ByVal Tag As Object)
      Me._Key = Key
      Me.Dialog = Dialog
      Me.Tag = Tag
    End Sub
  End Class
  Public Shared Function OnShowingDialog(ByVal Sender As Object, ByVal Key As String, ByVal Dialog As Object, ByVal Tag As Object) As ShowingDialogEventArgs
    Dim e As New ShowingDialogEventArgs(Key, Dialog, Tag)
    OnShowingDialog(Sender, e)
    Return e
  End Function
  Public Shared Sub OnShowingDialog(ByVal Sender As Object, ByVal e As ShowingDialogEventArgs)
    RaiseEvent ShowingDialog(Sender, e)
  End Sub
#End Region
End Class
