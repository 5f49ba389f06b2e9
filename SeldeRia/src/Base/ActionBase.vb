' Wraps one typed web call. The constructors set the HTTP method, sub-URI and payload on a lazily
' created ApiHelperClient, and DoActionAsync sends the request and unwraps the reply. Before
' sending, SubCustomize is invoked with the action, the client is stamped with a timestamp, and
' the request goes out with SecretKey. Failures surface as exceptions tagged with the payload's
' IgnoreErrors flag.
Imports System.Threading
Imports DorraLor.Web.Helpers
Imports DorraLor.Extensions

Namespace Base
Public MustInherit Class ActionBase(Of tSource As SourceWithAccount, Tresult As WebResultBase)
    Inherits ActionBase

    ''' <summary>
    ''' A payload implies POST with a JSON body, while the overload without one below uses GET with
    ''' a query string and leaves PostObject as Nothing.
    ''' </summary>
    Public Sub New(SubCustomize As Action(Of ActionBase), SubUri As String, PostObject As tSource)
        Me.New(SubCustomize, DorraLor.En.WebMethod.PostWithJson, SubUri, PostObject)
    End Sub

    Public Sub New(SubCustomize As Action(Of ActionBase), SubUri As String)
        Me.New(SubCustomize, DorraLor.En.WebMethod.GetWithQueryString, SubUri, Nothing)
    End Sub

    Public Sub New(SubCustomize As Action(Of ActionBase), WebMethod As DorraLor.En.WebMethod, SubUri As String, PostObject As tSource)
        MyBase.New(SubCustomize)
        ApiHelperClient.Method = WebMethod
        ApiHelperClient.SubUri = SubUri
        Me.PostObject = PostObject
    End Sub

    Public ReadOnly Property Parameters As Specialized.NameValueCollection
        Get
            Return ApiHelperClient.Parameters
        End Get
    End Property

#Region "implemented Properties"

    Public ReadOnly Property ApiHelperClient As ApiHelperClient(Of tSource, Tresult)
        Get
            ' The client is created on first access, which already happens in the constructor, so
            ' every later read returns the same instance held by the base class.
            If MyBase.ApiHelperClient Is Nothing Then MyBase.ApiHelperClient = New ApiHelperClient(Of tSource, Tresult)
            Return CType(MyBase.ApiHelperClient, ApiHelperClient(Of tSource, Tresult))
        End Get
    End Property

    ''' <summary>
    ''' object to post
    ''' </summary>
    ''' <returns></returns>
    Public Property PostObject As tSource

#End Region

#Region "Methods"

    Public Async Function DoActionAsync(CancellationToken As CancellationToken) As Task(Of Tresult)
        SubCustomize(Me)
        Try
            OnWebActivity(True)
            ApiHelperClient.Timestamp = Date.UtcNow.ToOADate.ToString
            Dim Result = Await ApiHelperClient.SendRequestAsync(CancellationToken, PostObject, SecretKey)
            ' A missing reply becomes an error naming the expected result type, and a reply
            ' carrying ResultException is rethrown as that error.
            If Result Is Nothing Then Throw New Exception($"Cant execute 'DoActionAsync' for Type '{GetType(Tresult)}'")
            If Result.ResultException IsNot Nothing Then Throw Result.ResultException.ToException
            Return Result.ResultObject
        Catch ex As Exception
            ' For GET actions PostObject is Nothing, so the tag value is Nothing; the bare Throw
            ' keeps the original stack.
            ex.AddErrorType("ErrorIgnore", PostObject?.IgnoreErrors.ToString)
            Throw
        Finally
            ' This runs even on failure, pairing with every OnWebActivity(True); an exception from
            ' SubCustomize occurs before the Try and triggers neither call.
            OnWebActivity(False)
        End Try
    End Function

#End Region

End Class
End Namespace
