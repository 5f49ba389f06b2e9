Imports DorraLor.Web.Helpers

Namespace Models
<Serializable>
Public Class GetErrorCodesResult
    Inherits WebResultBase

#Region "parameters"

    ''' <summary>
    ''' Holds the returned error codes; with no initializer it stays Nothing until a caller assigns
    ''' it.
    ''' </summary>
    Public Property ErrorCodes As IEnumerable(Of ErrorCode)
    ''' <summary>
    ''' Nested type, so outside code names it as GetErrorCodesResult.ErrorCode.
    ''' </summary>
    Public Class ErrorCode
        Public Property Number As Integer
        Public Property Name As String
        Public Property Description As String

        Public Overrides Function ToString() As String
            ' Number 5, Name "X" gives "5: X". Description is left out.
            Return $"{Number}: {Name}"
        End Function
    End Class
#End Region


End Class
End Namespace
