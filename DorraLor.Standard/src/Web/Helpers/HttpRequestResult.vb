Imports DorraLor.Extensions

Namespace Web.Helpers

    Public Class HttpRequestResult

#Region "Constructors"

        Public Sub New()
            ResultException = Nothing
        End Sub

#End Region 'Constructors

#Region "Properties"

        ''' <summary>
        ''' ReasonPhrase
        ''' </summary>
        ''' <returns></returns>
        Public Property ReasonPhrase As String

        ''' <summary>
        ''' StatusCode
        ''' </summary>
        ''' <returns></returns>
        Public Property StatusCode As Integer

        ''' <summary>
        ''' IsSuccessStatusCode
        ''' </summary>
        ''' <returns></returns>
        Public Property IsSuccessStatusCode As Boolean

        ''' <summary>
        ''' Informations Stringlist
        ''' </summary>
        ''' <returns></returns>
        Public Property Infos As New Lists.StringList

        ''' <summary>
        ''' Content From Result
        ''' </summary>
        ''' <returns></returns>
        Public Property Content As String

        ''' <summary>
        ''' Ergebnis Exception
        ''' </summary>
        ''' <returns></returns>
        Public Property ResultException As WebException

#End Region 'Properties

#Region "Methods"

        ''' <summary>
        ''' Liefert die gesamte Information
        ''' </summary>
        ''' <returns></returns>
        Public Function GetInfo() As String
            ' StatusCode 404 with ReasonPhrase "Not Found" starts the text as "404-Not Found".
            Dim I As String = String.Format("{0}-{1}", Me.StatusCode, Me.ReasonPhrase)
            I.ThRef(Content, vbNewLine)
            Return I
        End Function

        ''' <summary>
        ''' Setzt das Exception aus dem Result
        ''' </summary>
        Public Sub SetExceptionObjectFromContent()
            Try
                ' Error bodies are expected as a WebServiceResult envelope. If the body cannot be
                ' read, ResultException keeps its previous value.
                Dim WebServiceResult = FktJson.DeserializeJson(Of WebServiceResult(Of WebException))(Content)
                ResultException = WebServiceResult.Exception
            Catch ex As Exception
            End Try
        End Sub

#End Region 'Methods

    End Class

End Namespace
