' Holds one keyed database connection for XPO and lazily creates its data layer and a default
' session from the connection string. Other code asks for new sessions or units of work, which all
' share that data layer and receive the configured locking option, possibly overridden by a
' "tbConnections" tag. Changing ConnectionString discards the default session and then the data
' layer, so both are rebuilt on next access. Close and Dispose release the same two objects.
Imports DorraLor.Helpers
Imports DorraLor.Extensions
Imports DevExpress.Xpo.DB
Imports DevExpress.Xpo
Imports System.ComponentModel
Imports System.Reflection
Imports System.Data.Common

Namespace Xpo.Model
  ''' <summary>
  ''' ExpandableObjectConverter lets a property grid expand this object. Setting
  ''' AutoCreateDatalayerAndSession to False turns off all lazy creation, so DataLayer and
  ''' DefaultSession stay Nothing until they are assigned.
  ''' </summary>
  <TypeConverter(GetType(ExpandableObjectConverter))>
  Public Class XpoModelConnection
    Inherits KeyConnectionString
      Implements IDisposable

    Public WithEvents GlobalTables As Helpers.XPCollectionLst
    Public Property AutoCreateDatalayerAndSession As Boolean
    Public Property AutoCreateOption As AutoCreateOption
    Public Property AssemblyForSchemaUpdate As Assembly
    Public Property NamespaceForSchemaUpdate As String
    Public Property LockingOption As LockingOption

    Private _Info As String
    ''' <summary>
    ''' An unset value also falls back to Key, because in VB Nothing compares equal to "".
    ''' </summary>
    Public Property Info As String
      Get
        If _Info = "" Then Return Key
        Return _Info
      End Get
      Set(value As String)
        _Info = value
      End Set
    End Property

    ''' <summary>
    ''' Reads the field, so unlike the DataLayer property this never triggers lazy creation. Close
    ''' relies on that.
    ''' </summary>
    Public ReadOnly Property HasDataLayer As Boolean
      Get
        Return _DataLayer IsNot Nothing
      End Get
    End Property
    Private _DataLayer As IDataLayer
    ''' <summary>
    ''' The getter creates the layer on first access only when auto-creation is on and
    ''' ConnectionString is not empty. Otherwise it returns the current field, which may be Nothing.
    ''' </summary>
    Public Property DataLayer As IDataLayer
      Get
        If _DataLayer Is Nothing Then
          If AutoCreateDatalayerAndSession Then
            If ConnectionString <> "" Then
              _DataLayer = FktDataLayer.GetDataLayer(ConnectionString, AutoCreateOption, True)
            End If
          End If
        End If
        Return _DataLayer
      End Get
      Set(value As IDataLayer)
        ' The same-instance check keeps the setter from disposing the object that is being
        ' assigned again. Any other assignment, including Nothing, disposes the previous layer
        ' first.
        If _DataLayer Is value Then Return
        _DataLayer.DoDispose
        _DataLayer = value
      End Set
    End Property

    Public ReadOnly Property HasDefaultSession As Boolean
      Get
        Return _DefaultSession IsNot Nothing
      End Get
    End Property
    Private _DefaultSession As Session
    Public Property DefaultSession As Session
      Get
        If _DefaultSession Is Nothing Then
          If AutoCreateDatalayerAndSession Then
            _DefaultSession = GetNewSession
          End If
        End If
        Return _DefaultSession
      End Get
      Set(value As Session)
        ' Like DataLayer, assigning a different session, including Nothing, disposes the previous
        ' one. The lazy getter stores a session from GetNewSession, which in turn forces the data
        ' layer to be created.
        If _DefaultSession Is value Then Return
        _DefaultSession.DoDispose
        _DefaultSession = value
      End Set
    End Property

    Sub New()
      MyBase.New
      GlobalTables = New Helpers.XPCollectionLst
      AutoCreateDatalayerAndSession = True
      AutoCreateOption = AutoCreateOption.SchemaOnly
      AssemblyForSchemaUpdate = Nothing
      NamespaceForSchemaUpdate = ""
      LockingOption = LockingOption.Optimistic
      _DataLayer = Nothing
      _DefaultSession = Nothing
    End Sub
    Sub New(Key As String, ConnectionString As String)
      MyBase.New(Key, ConnectionString)
      GlobalTables = New Helpers.XPCollectionLst
      AutoCreateDatalayerAndSession = True
      AutoCreateOption = AutoCreateOption.SchemaOnly
      AssemblyForSchemaUpdate = Nothing
      NamespaceForSchemaUpdate = ""
      LockingOption = LockingOption.Optimistic
      _DataLayer = Nothing
      _DefaultSession = Nothing
    End Sub
    ''' <summary>
    ''' The parameter is applied last, so it replaces the SchemaOnly default that was set a few
    ''' lines earlier.
    ''' </summary>
    Sub New(Key As String, ConnectionString As String, AutoCreateOption As AutoCreateOption)
      MyBase.New(Key, ConnectionString)
      GlobalTables = New Helpers.XPCollectionLst
      AutoCreateDatalayerAndSession = True
      Me.AutoCreateOption = DevExpress.Xpo.DB.AutoCreateOption.SchemaOnly
      AssemblyForSchemaUpdate = Nothing
      NamespaceForSchemaUpdate = ""
      LockingOption = LockingOption.Optimistic
      _DataLayer = Nothing
      _DefaultSession = Nothing
      Me.AutoCreateOption = AutoCreateOption
    End Sub
    ''' <summary>
    ''' DataLayer and its Connection must not be Nothing, because the connection string is read from
    ''' them before anything else. The layer is assigned through the property after the fields are
    ''' reset.
    ''' </summary>
    Sub New(Key As String, DataLayer As IDataLayer)
      MyBase.New(Key, DataLayer.Connection.ConnectionString)
      GlobalTables = New Helpers.XPCollectionLst
      AutoCreateDatalayerAndSession = True
      AutoCreateOption = AutoCreateOption.SchemaOnly
      AssemblyForSchemaUpdate = Nothing
      NamespaceForSchemaUpdate = ""
      LockingOption = LockingOption.Optimistic
      _DataLayer = Nothing
      _DefaultSession = Nothing
      Me.DataLayer = DataLayer
    End Sub
    ''' <summary>
    ''' The session is cleared before the data layer because it was built on that layer. Both
    ''' setters dispose the old objects, and lazy creation then uses the new string.
    ''' </summary>
    Private Sub Me_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles Me.PropertyChanged
      If e.PropertyName = "ConnectionString" Then
        DefaultSession = Nothing
        DataLayer = Nothing
      End If
    End Sub
    ''' <summary>
    ''' These two return the current fields without any lazy creation, unlike the DataLayer and
    ''' DefaultSession properties.
    ''' </summary>
    Public Function GetDataLayer() As IDataLayer
      Return _DataLayer
    End Function
    Public Function GetSession() As Session
      Return _DefaultSession
    End Function
    ''' <summary>
    ''' Returns a new session that is not stored here, so the caller owns it. Locking comes from
    ''' LockingOption unless a "tbConnections" tag with LockingOptionUse set supplies its own. The
    ''' session is then announced through GlobalEvents.
    ''' </summary>
    Public Function GetNewSession() As Session
      Dim ss As New Session(DataLayer)
      ss.LockingOption = LockingOption

      If Tags.ContainsKey("tbConnections") Then
        Dim tbConnection = CType(Tags("tbConnections"), Daten.tbConnections)

        If tbConnection.LockingOptionUse Then
          ss.LockingOption = tbConnection.LockingOption
        End If
      End If

      If GlobalSettings.CreateDataBaseAccessEventHelperForEveryNewSession Then ' tolog performace
        ss.AddDataBaseAccessEventHelper(Key)
      End If

      GlobalEvents.OnSessionCreated(Nothing, ss)

      Return ss
    End Function
    ''' <summary>
    ''' Uses the same steps as GetNewSession, but returns a UnitOfWork on the shared data layer.
    ''' </summary>
    Public Function GetNewUnitOfWork() As UnitOfWork
      Dim uow As New UnitOfWork(DataLayer)
      uow.LockingOption = LockingOption

      If Tags.ContainsKey("tbConnections") Then
        Dim tbConnection = CType(Tags("tbConnections"), Daten.tbConnections)

        If tbConnection.LockingOptionUse Then
          uow.LockingOption = tbConnection.LockingOption
        End If
      End If

      If GlobalSettings.CreateDataBaseAccessEventHelperForEveryNewSession Then ' tolog performace
        uow.AddDataBaseAccessEventHelper(Key)
      End If

      GlobalEvents.OnSessionCreated(Nothing, uow)

      Return uow
    End Function
    ''' <summary>
    ''' Reading DataLayer may create it. The result is Nothing when no layer exists.
    ''' </summary>
    Public Function GetDbConnection() As DbConnection
      Return CType(DataLayer?.Connection, DbConnection)
    End Function
    ''' <summary>
    ''' Does nothing without a data layer. Otherwise it disconnects the default session, then clears
    ''' it and the data layer through their setters, which dispose them.
    ''' </summary>
    Public Sub Close()
      If Not HasDataLayer Then Return
      If HasDefaultSession Then
        DefaultSession?.Disconnect
        DefaultSession = Nothing
      End If
      DataLayer = Nothing
    End Sub
    Private disposedValue As Boolean
    ''' <summary>
    ''' disposedValue makes repeated calls do nothing. The fields are disposed directly instead of
    ''' through the property setters.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
      If Not disposedValue Then
        If disposing Then
          _DefaultSession.DoDispose
          _DataLayer.DoDispose
        End If

        disposedValue = True
      End If
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
      Dispose(True)
    End Sub

    Public Overrides Function ToString() As String
      Return $"Key={Key}, {Me.GetType().Name}"
    End Function

  End Class

End Namespace
