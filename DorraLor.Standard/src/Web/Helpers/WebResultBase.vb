' Empty serializable base used as ApiHelperClient's result type constraint.
Namespace Web.Helpers

    <Serializable>
    Public Class WebResultBase

#Region "Constructors"

        Public Sub New()
        End Sub

#End Region 'Constructors

    End Class

End Namespace
