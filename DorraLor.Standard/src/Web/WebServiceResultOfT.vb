' Typed view of WebServiceResult: the shadowing Result reads and writes the base Object property,
' so both names hold the same value. Each constructor forwards to the matching base constructor.
Imports DorraLor.Web.Helpers

Namespace Web
<Serializable> Public Class WebServiceResult(Of T) : Inherits WebServiceResult

        Public Shadows Property Result As T
            Get
                ' Returning the Object as T is a runtime conversion, so a non-T value set through
                ' a base reference fails here.
                Return MyBase.Result
            End Get
            Set(value As T)
                MyBase.Result = value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(StatusCode As Integer)
            MyBase.New(StatusCode)
        End Sub
        Public Sub New(StatusCode As Integer, Result As T)
            MyBase.New(StatusCode, Result)
        End Sub
        Public Sub New(Result As T)
            MyBase.New(Result)
        End Sub
    End Class
End Namespace
