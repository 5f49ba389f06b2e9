' Client side of a signed request exchange. The non-generic class holds the endpoint, path, query
' parameters, method, timeout and the last result and exception. The generic class builds the URI,
' signs it through the base GetSignRequest, writes the authentication headers and sends a GET or
' POST. It then parses the reply into HttpRequestResult(Of tResult). Order matters in
' SendRequestAsync: for POST, ContentString is serialized before the headers are written, because
' the signature covers URI, content and timestamp. Timestamp, ContentString, HttpRequestResult and
' Exception persist on the instance between calls.
Imports System.Net.Http
Imports System.Text
Imports System.Text.Json
Imports System.Threading
Imports DorraLor.En
Imports DorraLor.Extensions

Namespace Web.Helpers

    ''' <summary>
    ''' Helper-Klasse für Client 
    ''' </summary>
    <Serializable>
    Public MustInherit Class ApiHelperClient
        Inherits ApiHelperBase

#Region "Constructors"

        Protected Sub New()
            MyBase.New()
            SubUri = ""
            Method = WebMethod.NotSet
            Parameters = New Specialized.NameValueCollection
            ' Five seconds, applied to each request's HttpClient in SendRequestAsync.
            TimeoutInSek = 5
        End Sub

#End Region 'Constructors

#Region "Properties"

        Public Property EndPointBase As String
        Public Property SubUri As String
        Public Property Method As WebMethod
        Public Property Parameters As Specialized.NameValueCollection

        ''' <summary>
        ''' Last failure from SendRequestAsync. It is cleared at the start of each call and set just
        ''' before the exception is rethrown.
        ''' </summary>
        Public Property Exception As Exception

        ''' <summary>
        ''' Timeout in Sekunden
        ''' </summary>
        ''' <returns></returns>
        Public Property TimeoutInSek As Integer

        ''' <summary>
        ''' Ergebnis Objekt des Http-Requests
        ''' </summary>
        Public Property HttpRequestResult As HttpRequestResult

#End Region 'Properties

    End Class

    ''' <summary>
    ''' Helper-Klasse für Client 
    ''' </summary>
    ''' <typeparam name="tSource"></typeparam>
    ''' <typeparam name="tResult"></typeparam>
    <Serializable>
    Public Class ApiHelperClient(Of tSource As WebSourceBase,
                                     tResult As WebResultBase)
        Inherits ApiHelperClient

#Region "Constructors"

        Public Sub New()
        End Sub

#End Region 'Constructors

#Region "Methods"

        ''' <summary>
        ''' Liefert die Uri die versendet werden soll
        ''' </summary>
        ''' <returns></returns>
        Public Overrides Function GetUri() As String
            ' The same string is both the request target and the first line of the signed text, so
            ' any change here changes the signature.
            Return FktUri.BuildUrl({EndPointBase, SubUri}, Parameters)
        End Function

        ''' <summary>
        ''' Fügt den client die header zu, die benötigt werden
        ''' </summary>
        ''' <param name="client"></param>
        ''' <param name="SecretKey"></param>
        Public Sub SetToHttpClientHeaders(client As HttpClient, SecretKey As String)
            ' Clearing first keeps repeated calls on one client from appending duplicate header
            ' values.
            client.DefaultRequestHeaders.Clear()
            ' A timestamp already present is kept. Later sends from the same instance therefore
            ' reuse the first value, in Unix seconds.
            If Timestamp = "" Then
                Timestamp = New DateTimeOffset(DateTime.UtcNow).ToUnixTimeSeconds().ToString()
            End If
            ' Computed only after Timestamp is fixed; it hashes the URI, ContentString and
            ' Timestamp joined by line feeds.
            Dim Sign = GetSignRequest(SecretKey)
            ' GET asks for text/plain, and every other method asks for JSON.
            If Method = WebMethod.Get Then
                client.DefaultRequestHeaders.Add("Accept", "text/plain")
            Else
                client.DefaultRequestHeaders.Add("Accept", "application/json")
            End If
            ' Header names are the enum member names produced by ToString.
            client.DefaultRequestHeaders.Add(HttpHeaderNameEnum.ClientKey.ToString(), ClientKey)
            client.DefaultRequestHeaders.Add(HttpHeaderNameEnum.UserKey.ToString(), UserKey)
            client.DefaultRequestHeaders.Add(HttpHeaderNameEnum.Timestamp.ToString(), Timestamp.ToString())
            client.DefaultRequestHeaders.Add(HttpHeaderNameEnum.Signature.ToString(), Sign)
            client.DefaultRequestHeaders.Add(HttpHeaderNameEnum.UserAgent.ToString(), UserAgent)
            client.DefaultRequestHeaders.Add(HttpHeaderNameEnum.UserInfo.ToString(), UserInfo)
        End Sub

        Public Async Function SendRequestAsync(CancellationToken As CancellationToken,
                                               PostObject As tSource,
                                               SecretKey As String) As Task(Of HttpRequestResult(Of tResult))

            Exception = Nothing

            Using Client = New HttpClient

                ' Each call creates and disposes its own HttpClient, so the timeout applies to
                ' this request only.
                Client.Timeout = TimeSpan.FromSeconds(TimeoutInSek)
                'Init
                Dim RequestString As String = GetUri()

                Try
                    Dim Response As HttpResponseMessage = Nothing

                    Select Case Method
                        ' Thrown inside the Try, so it also passes through the catch, is recorded
                        ' in Exception and is rethrown.
                        Case WebMethod.NotSet
                            Throw New Exception("Method is not set")
                        Case WebMethod.Get
                            SetToHttpClientHeaders(Client, SecretKey)
                            Response = Await Client.GetAsync(RequestString, CancellationToken)
                        Case WebMethod.Post
                            ' Serialized with PostObject's runtime type, so properties of derived
                            ' classes such as WebSourceWithAccount.Account are included. For GET,
                            ' ContentString keeps its current value, initially empty, and still
                            ' enters the signature.
                            ContentString = JsonSerializer.Serialize(PostObject, PostObject.GetType, Nothing)
                            SetToHttpClientHeaders(Client, SecretKey)
                            Dim content = New StringContent(ContentString, Encoding.UTF8, "application/json")
                            Response = Await Client.PostAsync(RequestString, content, CancellationToken)
                    End Select

                    Dim Result As New HttpRequestResult(Of tResult) With {
                        .IsSuccessStatusCode = Response.IsSuccessStatusCode,
                        .StatusCode = CInt(Response.StatusCode),
                        .ReasonPhrase = Response.ReasonPhrase
                    }

                    ' The body is read whatever the status, so error payloads can be parsed too.
                    Result.Content = Await Response.Content.ReadAsStringAsync()
                    ' Parse failures are swallowed inside this call, so it never throws.
                    Result.SetResultObjectFromContent()

                    ' Stored before the status check, so the caller can inspect it even when an
                    ' exception follows.
                    HttpRequestResult = Result

                    ' Throws only when the status is not a success status and nothing usable was parsed. A
                    ' non-200 with a parsed ResultException is returned for the caller to inspect.
                    If Not Result.IsSuccessStatusCode AndAlso Result.ResultObject Is Nothing AndAlso Result.ResultException Is Nothing Then
                        ' For example, a 500 with an unparsed body throws "500: Internal Server
                        ' Error".
                        If Result.StatusCode > 0 Then Throw New Exception(String.Format("{0}: {1}", Result.StatusCode, Result.ReasonPhrase))
                        Throw New Exception("unbekannter Fehler")
                    End If

                    Return Result
                Catch ex As Exception
                    ' Passes the concrete class name and request URI to AddApiError before
                    ' recording the exception. A bare Throw keeps the original stack trace.
                    ex.AddApiError(Me.GetType.Name, RequestString)
                    Exception = ex
                    Throw
                End Try

            End Using
        End Function

#End Region 'Methods

    End Class

End Namespace
