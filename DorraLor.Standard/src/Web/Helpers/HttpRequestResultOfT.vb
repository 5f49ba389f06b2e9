' Adds a typed payload to the HTTP result. On success, SetResultObjectFromContent unpacks the
' WebServiceResult envelope into ResultObject, ResultException and Infos. On 401 it builds an
' exception from the status code and reason phrase. For other failures it tries to read the body
' as an exception envelope. Any failure is swallowed and leaves the fields as they were.
Namespace Web.Helpers

    Public Class HttpRequestResult(Of T)
        Inherits HttpRequestResult

#Region "Constructors"

        Public Sub New()
        End Sub

#End Region 'Constructors

#Region "Properties"

        ''' <summary>
        ''' Content From Result
        ''' </summary>
        ''' <returns></returns>
        Public Property ResultObject As T

#End Region 'Properties

#Region "Methods"

        Public Sub SetResultObjectFromContent()
            Try
                If IsSuccessStatusCode Then
                    Dim WebServiceResult = FktJson.DeserializeJson(Of WebServiceResult(Of T))(Content)
                    ResultObject = WebServiceResult.Result
                    ResultException = WebServiceResult.Exception
                    ' Replaces the list created by the base class with the envelope's list.
                    Infos = WebServiceResult.Infos
                Else
                    If StatusCode = 401 Then
                        ResultException = New WebException With {.StatusCode = Me.StatusCode, .Message = Me.ReasonPhrase}
                    Else
                        SetExceptionObjectFromContent()
                    End If
                End If
            Catch ex As Exception
            End Try
        End Sub

#End Region 'Methods

    End Class

End Namespace
