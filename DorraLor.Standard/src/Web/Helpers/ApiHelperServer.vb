Namespace Web.Helpers

    ''' <summary>
    ''' Helper-Klasse für Server 
    ''' </summary>
    <Serializable>
    Public Class ApiHelperServer
        Inherits ApiHelperBase

#Region "Constructors"

        ''' <summary>
        ''' Uri is set from the incoming request. The signature only matches when it equals the
        ''' client's GetUri string exactly.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Uri = ""
            SignString = ""
        End Sub

#End Region 'Constructors

#Region "Methods"

        ''' <summary>
        ''' Liefert die Uri vom Request
        ''' </summary>
        ''' <returns></returns>
        Public Overrides Function GetUri() As String
            Return Uri
        End Function

#End Region 'Methods

#Region "Properties"

        ''' <summary>
        ''' Uri vom Request
        ''' </summary>
        ''' <returns></returns>
        Public Property Uri As String

        ''' <summary>
        ''' SignString vom Request
        ''' </summary>
        ''' <returns></returns>
        Public Property SignString As String

#End Region 'Properties

    End Class

End Namespace
