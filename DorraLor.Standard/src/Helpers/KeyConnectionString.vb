Namespace Helpers
<Serializable>
Public Class KeyConnectionString
    Inherits PropertyChangedBase

#Region "Properties"
    ''' <summary>
    ''' Starts as an empty string instead of Nothing, so a default-constructed instance gives ", "
    ''' from ToString.
    ''' </summary>
    Private _Key As String = ""
    Public Property Key As String
        Get
            Return _Key
        End Get
        Set(value As String)
            ' The property name is passed as literal text, so renaming the property needs this
            ' string changed too.
            SetValue(_Key, value, "Key")
        End Set
    End Property

    Private _ConnectionString As String = ""
    Public Property ConnectionString As String
        Get
            Return _ConnectionString
        End Get
        Set(value As String)
            SetValue(_ConnectionString, value, "ConnectionString")
        End Set
    End Property

    ''' <summary>
    ''' NonSerialized: Tags is not written. After binary deserialization it is Nothing, because
    ''' field initializers do not run.
    ''' </summary>
    <NonSerialized>
    Public Tags As New SortedDictionary(Of String, Object)

#End Region

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Both values go through the property setters, so construction takes the same SetValue path as
    ''' any later change.
    ''' </summary>
    Public Sub New(Key As String, ConnectionString As String)
        Me.ConnectionString = ConnectionString
        Me.Key = Key
    End Sub

    Public Overrides Function ToString() As String
        ' Example: key "Main" with connection string "X" gives "Main, X".
        Return $"{Key}, {ConnectionString}"
    End Function

End Class
End Namespace
