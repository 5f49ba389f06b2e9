' Extends the DevExpress SqlDataSource so that connection parameters are supplied at runtime by
' application code through a shared event, keyed by KeyRuntimeTypConnection. When the component is
' sited in a designer, the Site setter records the designer's root form or user control as
' ContainerControl. At runtime, EndInit resets the connection, checks the key and, in
' HandleCreated mode, subscribes so that Fill runs once the container's handle exists. Fill makes
' the base class raise ConfigureDataConnection. That handler raises the shared
' ConfigureDataConnectionApplicationGlobal event first and throws if still no parameters were
' provided.
Imports DevExpress.DataAccess
Imports DevExpress.DataAccess.ConnectionParameters
Imports DevExpress.DataAccess.Sql
Imports System.ComponentModel
Imports DorraLor.WinFormsFw.frmBase
Imports System.ComponentModel.Design
Imports DorraLor.Extensions
Imports DorraLor.Ex

Namespace Components



Public Class ApplicationSqlDataSource
    Inherits SqlDataSource
    Implements ISupportInitialize


    ''' <summary>
    ''' Set from the designer root in the Site setter and serialized through ContainerControl; its
    ''' setter never stores Nothing.
    ''' </summary>
    Private mContainerControl As Control
    Private _Key As String

    ''' <summary>
    ''' Nothing to prepare here; all initialization logic runs in EndInit, after the
    ''' designer-generated code has assigned ContainerControl, AutoFillMode and the key.
    ''' </summary>
    Public Sub BeginInit() Implements ISupportInitialize.BeginInit

    End Sub


    Public Sub EndInit() Implements ISupportInitialize.EndInit
        ' Without a ContainerControl, EndInit does nothing: no reset, no key check and no
        ' automatic Fill.
        If Me.ContainerControl IsNot Nothing Then
            ' Returns before any connection work while ContainerControl.IsDesignerHosted is true.
            If Me.ContainerControl.IsDesignerHosted Then Exit Sub

            ' Runs before the key check, so even with an invalid key the connection is closed and
            ' the name becomes "Conn" plus the key, e.g. key "Main" gives "ConnMain".
            ResetParameter()
            ' VB string equality treats Nothing as equal to "", so both an unset and an empty key
            ' show the message and skip the automatic Fill setup.
            If True = (Me.KeyRuntimeTypConnection = "") Then
                mFktDirekt.MsgDxEx(ContainerControl, $"Fehler in {Me.ContainerControl.Name}.{Me.Name}{vbNewLine}KeyRuntimeTypConnection '{KeyRuntimeTypConnection}' ist ungültig.")
                Exit Sub
            End If

            Select Case Me.AutoFillMode
                Case FillMode.Manual
                Case FillMode.HandleCreated
                    ' Fill is deferred until the container's window handle exists; with Manual the
                    ' caller must call Fill itself.
                    AddHandler Me.ContainerControl.HandleCreated, AddressOf EH_ContainerHandleCreated
            End Select
        End If
    End Sub

    Private Sub EH_ContainerHandleCreated(sender As Object, e As EventArgs)
        Me.Fill()
    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property ContainerControl As Control
        Get
            Return mContainerControl
        End Get
        Set(value As Control)
            ' Because Nothing is ignored, an assigned container cannot be cleared through this
            ' property.
            If mContainerControl Is value Then Exit Property
            If value Is Nothing Then Exit Property
            mContainerControl = value
        End Set
    End Property

    Public Overrides Property Site As ISite
        Get
            Return MyBase.Site
        End Get
        Set(value As ISite)
            MyBase.Site = value
            If value IsNot Nothing Then
                ' When sited, the designer host's root component becomes ContainerControl, but
                ' only if it is a System.Windows.Forms.ContainerControl such as a Form or
                ' UserControl.
                Dim _DesignerHost As IDesignerHost = DirectCast(value.GetService(GetType(IDesignerHost)), IDesignerHost)
                Dim _Root As IComponent = If(_DesignerHost IsNot Nothing, _DesignerHost.RootComponent, Nothing)
                If TypeOf _Root Is System.Windows.Forms.ContainerControl Then
                    Me.ContainerControl = CType(_Root, Control)
                End If
            End If
        End Set
    End Property

    <Description("gibt an, wann der Fill-Befehl ausgeführt wird - bezieht sich auf ContainerControl (dieser bringt dann den Event 'ConfigureDataConnectionApplicationGlobal')")>
    <DefaultValue(FillMode.HandleCreated)>
    Public Property AutoFillMode As FillMode

    <Description("wenn True wird vor dem Fill der globale Event 'trBase.Components.ApplicationSqlDataSource.ConfigureDataConnectionApplicationGlobal' gefeuert")>
    <DefaultValue(True)>
    Public Property UseEventGlobal As Boolean

    <Description("Der Name der Verbindung, die über die Application bereitgestellt wird." & vbNewLine &
                 "Die Verbindungsparameter werden im 'ConfigureDataConnection'-Event oder im 'ConfigureDataConnectionApplicationGlobal'-Event gesetzt")>
    Public Overridable Property KeyRuntimeTypConnection As String
        Get
            Return _Key
        End Get
        Set(value As String)
            If _Key = value Then Exit Property
            _Key = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        Me.AutoFillMode = FillMode.HandleCreated
        Me.UseEventGlobal = True
    End Sub

    Public Sub New(container As IContainer)
        MyBase.New(container)

        Me.AutoFillMode = FillMode.HandleCreated
        Me.UseEventGlobal = True
    End Sub

    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Sub New(connectionName As String, connectionParameters As DataConnectionParametersBase)
        MyBase.New(connectionName, connectionParameters)

        Me.AutoFillMode = FillMode.HandleCreated
        Me.UseEventGlobal = True
    End Sub

    Public Sub New(connectionParameters As DataConnectionParametersBase)
        MyBase.New(connectionParameters)

        Me.AutoFillMode = FillMode.HandleCreated
        Me.UseEventGlobal = True
    End Sub

    Public Sub New(connectionName As String)
        MyBase.New(connectionName)

        Me.AutoFillMode = FillMode.HandleCreated
        Me.UseEventGlobal = True
    End Sub

    ''' <summary>
    ''' Reached during Fill; the global event gets the same event args, so an application handler
    ''' can set e.ConnectionParameters before the check below.
    ''' </summary>
    Private Sub ApplicationSqlDataSource_ConfigureDataConnection(sender As Object, e As ConfigureDataConnectionEventArgs) Handles MyBase.ConfigureDataConnection
        If Me.UseEventGlobal Then
            'zu Beginn der globale Event, kann dort Connectionparameter gestzt werden
            OnConfigureDataConnectionApplication(sender, e)
        End If

        ' If no handler has supplied parameters by this point, including when UseEventGlobal is
        ' False, Fill fails with an RsException naming the key.
        If e.ConnectionParameters Is Nothing Then   'wenn niemand es gesetzt hat
            Throw New RsException(GetExMessage,,)
        End If
    End Sub


    Public Enum FillMode
        Manual
        HandleCreated
    End Enum

    Private Sub DoCloseConnection()
        If Me.Connection IsNot Nothing Then Me.Connection.Close()
    End Sub

    Private Sub ResetParameter()
        Me.ConnectionParameters = New Access97ConnectionParameters
        DoCloseConnection()
        Me.ConnectionName = $"Conn{KeyRuntimeTypConnection}"
    End Sub

    ''' <summary>
    ''' Raises the global event with fresh args named by the key and returns a new
    ''' Access97ConnectionParameters when no handler set any parameters.
    ''' </summary>
    Private Function HoleParameterLautKey() As DataConnectionParametersBase
        Dim _Args As New ConfigureDataConnectionEventArgs(KeyRuntimeTypConnection, Nothing)
        Me.OnConfigureDataConnectionApplication(Me, _Args)
        If _Args.ConnectionParameters Is Nothing Then
            Return New Access97ConnectionParameters
        Else
            Return _Args.ConnectionParameters
        End If
    End Function

    Private Function GetExMessage() As String
        Return $"Es konnte keine Datasource für den Key '{KeyRuntimeTypConnection}' ermittelt werden."
    End Function

#Region "Globaler Event"

    ''' <summary>
    ''' Shared, so one application-level subscription serves every instance; handlers can tell
    ''' instances apart through sender and the event args.
    ''' </summary>
    Public Shared Event ConfigureDataConnectionApplicationGlobal(Sender As Object, e As ConfigureDataConnectionEventArgs)
    Private Sub OnConfigureDataConnectionApplication(sender As Object, e As ConfigureDataConnectionEventArgs)
        RaiseEvent ConfigureDataConnectionApplicationGlobal(sender, e)
    End Sub
#End Region
End Class

End Namespace
