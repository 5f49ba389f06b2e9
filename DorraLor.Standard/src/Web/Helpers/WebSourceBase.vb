' Empty serializable base used as ApiHelperClient's request-body constraint.
Namespace Web.Helpers

    <Serializable>
    Public Class WebSourceBase

#Region "Constructors"

        Public Sub New()
        End Sub

#End Region 'Constructors

    End Class

End Namespace
