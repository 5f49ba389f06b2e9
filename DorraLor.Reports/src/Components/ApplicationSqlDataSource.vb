' Lets a report use a SQL connection that the host application supplies at run time, chosen by a
' key. On construction and on each change of Key, the data source is given a placeholder
' connection: Access 97 parameters with the fixed name "Dummi". When the base SqlDataSource raises
' ConfigureDataConnection, the event arguments are wrapped and passed on through the shared event
' ConfigureApplicationDataConnectionGlobal. A host handler must set Handled and fill in the
' connection parameters, or an RsException is thrown. ConnectionName and ConnectionParameters are
' shadowed only to hide them from the property grid.
Imports DevExpress.DataAccess.ConnectionParameters
Imports DevExpress.DataAccess.Sql
Imports DevExpress.Utils.Serializing
Imports DorraLor.Attr
Imports DorraLor.Ex
Imports DorraLor.Reports.TypeConverters
Imports System.ComponentModel
Imports System.Drawing

Namespace Components
  <RsInfo(Name:="Application SqlDataSource", Description:="DorraLor - Datenquelle für SQL-Abfragen (wird über den anzugebeneden 'Key' vom aufrufendem Programm bereitgestellt)")>
  <ToolboxBitmapAttribute("D:\Projekte\Net\Base\_Dx18.1\Tools\trReports\Resources\database_32x32.png")>
  Public Class ApplicationSqlDataSource
    Inherits SqlDataSource

    Const Info = "Der Name der Verbindung, die über die Application bereitgestellt wird."
    Const ConnectionNameStd = "Dummi"

    Dim _Key As String

    <Description(Info), Category("Daten"), TypeConverterAttribute(GetType(ApplicationDataKeysConverter)), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), XtraSerializableProperty(XtraSerializationVisibility.Visible), RefreshProperties(RefreshProperties.Repaint), NotifyParentProperty(True)>
    Public Property Key As String
      Get
        Return _Key
      End Get
      Set(value As String)
        ' VB string comparison treats Nothing and "" as equal, so changing one to the other exits
        ' here and keeps the current placeholder.
        If _Key = value Then Exit Property
        _Key = value
        ' Each real change of key puts the placeholder connection back, overwriting any parameters
        ' set before.
        DoSetDummiParameter()
      End Set
    End Property

    <Browsable(False)>
    Public Shadows Property ConnectionName As String
      Get
        Return MyBase.ConnectionName
      End Get
      Set(value As String)
        MyBase.ConnectionName = value
      End Set
    End Property

    <Browsable(False)>
    Public Shadows Property ConnectionParameters As DataConnectionParametersBase
      Get
        Return MyBase.ConnectionParameters
      End Get
      Set(value As DataConnectionParametersBase)
        MyBase.ConnectionParameters = value
      End Set
    End Property

    Public Sub New()
      DoSetDummiParameter()
    End Sub

    Public Sub New(container As IContainer)
      MyBase.New(container)
      DoSetDummiParameter()
    End Sub

    <EditorBrowsableAttribute(EditorBrowsableState.Never)>
    Public Sub New(connectionName As String, connectionParameters As DataConnectionParametersBase)
      ' The connectionName argument is not passed on; the base always gets the fixed placeholder
      ' name.
      MyBase.New(ConnectionNameStd, connectionParameters)
      DoSetDummiParameter()
    End Sub

    Public Sub New(connectionParameters As DataConnectionParametersBase)
      MyBase.New(connectionParameters)
    End Sub

    Public Sub New(connectionName As String)
      MyBase.New(ConnectionNameStd)
    End Sub

    Private Sub DoSetDummiParameter()
      ' Assigning through the shadowed property still ends up in MyBase.ConnectionParameters.
      ConnectionParameters = New Access97ConnectionParameters
      MyBase.ConnectionName = ConnectionNameStd
    End Sub

    Private Sub ApplicationSqlDataSource_ConfigureDataConnection(ByVal sender As Object, ByVal e As ConfigureDataConnectionEventArgs) Handles MyBase.ConfigureDataConnection
      Dim ea = OnConfigureApplicationDataConnection(e)
      ' Handled is checked first, so a handler that did not respond gets this message even if it
      ' left parameters set.
      If Not ea.Handled Then Throw New RsException(String.Format("Die Host-App hat im Event 'ConfigureApplicationDataConnection' für den Key '{0}' nicht 'Handled=True' gesetzt.", Key))
      ' The handler fills the parameters through ea.ConfigureDataConnectionEventArgs, which is the
      ' same object as e, so the result is checked here.
      If e.ConnectionParameters Is Nothing Then Throw New RsException(String.Format("Die Host-App hat keine Datasource für den Key '{0}' ermittelt.", Key))
    End Sub

    ''' <summary>
    ''' Being Shared, one subscription serves every instance; sender is the data source, so the
    ''' handler can read its Key.
    ''' </summary>
    Public Shared Event ConfigureApplicationDataConnectionGlobal(Sender As Object, e As ConfigureApplicationDataConnectionEventArgs)
    Private Sub OnConfigureApplicationDataConnection(e As ConfigureApplicationDataConnectionEventArgs)
      RaiseEvent ConfigureApplicationDataConnectionGlobal(Me, e)
    End Sub
    ''' <summary>
    ''' Wraps the base arguments, calls the Sub overload to raise the shared event, and returns the
    ''' wrapper so the caller can read Handled.
    ''' </summary>
    Private Function OnConfigureApplicationDataConnection(e As ConfigureDataConnectionEventArgs) As ConfigureApplicationDataConnectionEventArgs
      Dim ea As New ConfigureApplicationDataConnectionEventArgs(e)
      OnConfigureApplicationDataConnection(ea)
      Return ea
    End Function
    ''' <summary>
    ''' The constructor is Friend, so only this assembly creates these arguments; handlers reach the
    ''' original arguments through the read-only property.
    ''' </summary>
    Public Class ConfigureApplicationDataConnectionEventArgs
      Public ReadOnly Property ConfigureDataConnectionEventArgs As ConfigureDataConnectionEventArgs
      Public Property Handled As Boolean
      Friend Sub New(ConfigureDataConnectionEventArgs As ConfigureDataConnectionEventArgs)
        _ConfigureDataConnectionEventArgs = ConfigureDataConnectionEventArgs
      End Sub
    End Class
  End Class
End Namespace
