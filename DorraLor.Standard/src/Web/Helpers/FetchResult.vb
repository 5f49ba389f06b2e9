' Abstract base for results carrying an error message and a success message. Both start as empty
' strings rather than Nothing.
Namespace Web.Helpers

    Public MustInherit Class FetchResult

#Region "Constructors"

        Protected Sub New()
            ErrorMessage = ""
            SuccessMessage = ""
        End Sub

#End Region 'Constructors

#Region "Properties"

        ''' <summary>
        ''' Fehlermeldung
        ''' </summary>
        Public Property ErrorMessage As String

        ''' <summary>
        ''' Erfolgsmeldung
        ''' </summary>
        Public Property SuccessMessage As String

#End Region 'Properties

    End Class

End Namespace
