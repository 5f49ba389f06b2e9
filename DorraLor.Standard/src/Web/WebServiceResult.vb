' Wraps a service reply: a result object, a status code that defaults to 200, optional info lines
' and an optional WebException. Assigning a WebException with a nonzero StatusCode copies that
' code; for example, a new WebException with its default 500 makes the result 500. Nothing or a
' code of 0 leaves the status as it was.
Imports DorraLor.Web.Helpers

Namespace Web
<Serializable> Public Class WebServiceResult
#Region "Properties"
  Private _Exception As WebException
  Public Property Exception As WebException
   Get
      Return _Exception
    End Get
    Set(value As WebException)
      _Exception = value
      If (Not _Exception Is Nothing) Then
        If (Not _Exception.StatusCode = 0) Then
          StatusCode = _Exception.StatusCode
        End If
      End If
    End Set
  End Property
  Public Property Infos As Lists.StringList
  Public Property StatusCode As Integer = 200

  Public Property Result As Object

#End Region

#Region "Konstruktor"
    Public Sub New()
    End Sub
    Public Sub New(StatusCode As Integer)
        Me.StatusCode = StatusCode
    End Sub
    Public Sub New(StatusCode As Integer, Result As Object)
        Me.New(StatusCode)
        Me.Result = Result
    End Sub
    Public Sub New(Result As Object)
        Me.Result = Result
    End Sub

    Public Sub AddInfo(Info As String)
        ' Infos stays Nothing until the first info line is added.
        If (Infos Is Nothing) Then Infos = New Lists.StringList()
        Infos.Add(Info)
    End Sub
#End Region


End Class
End Namespace
