' Combines a connection-building child control and a query-building child control into one control
' that exposes their connection and query strings and relays their change notifications. Setting
' ConnectionString pushes the value into both children, so the query builder works against the
' same connection; QueryString goes to the query child only. Every PropertyChanged from either
' child is re-raised from this control and sets IsChanged to True.
Imports System.ComponentModel

Namespace Controls
Public Class UcQueryDesigner
    Inherits Dx.Controls.Base.ucBaseDx
    Implements INotifyPropertyChanged
    Private IsInited As Boolean = False

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Private Sub OnPropertyChanged(ByVal PropertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(PropertyName))
    End Sub

    Private _IsChanged As Boolean
    Public Property IsChanged As Boolean
        Get
            Return _IsChanged
        End Get
        Set(value As Boolean)
            ' The equality guard means the handlers below, which set True on every child change,
            ' raise the IsChanged notification only on the first change.
            If _IsChanged = value Then Return
            _IsChanged = value
            OnPropertyChanged(NameOf(IsChanged))
        End Set
    End Property
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ConnectionString As String
        Get
            Return UcBuildConnection1.ConnectionString
        End Get
        Set(value As String)
            UcBuildConnection1.ConnectionString = value
            ' The query builder needs the connection too, so both children get the value.
            UcBuildQuery1.ConnectionString = value
        End Set
    End Property

    Public ReadOnly Property ConnectionStringClone As String
        Get
            Return UcBuildConnection1.ConnectionStringClone
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property QueryString As String
        Get
            Return UcBuildQuery1.QueryString
        End Get
        Set(value As String)
            UcBuildQuery1.QueryString = value
        End Set
    End Property
    Public ReadOnly Property QueryStringClone As String
        Get
            Return UcBuildQuery1.QueryStringClone
        End Get
    End Property

    Private Sub UcBuildConnection1_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles UcBuildConnection1.PropertyChanged
        ' The child's event args are forwarded unchanged, so listeners see this control as sender
        ' but the child's property name.
        RaiseEvent PropertyChanged(Me, e)
        If e.PropertyName = NameOf(ConnectionString) Then
            ' Reassigning through the setter copies the connection builder's new value into the
            ' query builder, which would otherwise keep the old connection.
            Me.ConnectionString = Me.ConnectionString
        End If
        IsChanged = True
    End Sub

    Private Sub UcBuildQuery1_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles UcBuildQuery1.PropertyChanged
        RaiseEvent PropertyChanged(Me, e)
        IsChanged = True
    End Sub

End Class
End Namespace
