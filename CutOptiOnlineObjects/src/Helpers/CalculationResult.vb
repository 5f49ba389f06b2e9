' Pairs the web source sent for calculation with the project calculated from it, so both can be
' serialized and passed back together.
Namespace Helpers
    ''' <summary>
    ''' das Ergebnis von Serversite an Localsite
    ''' </summary>
    <Serializable>
    Public Class CalculationResult
        Public Property ResultProject As RensaBex.OptiObjects.Project
        Public Property Source As OptiOnlineWebSource

        ''' <summary>
        ''' Leaves both properties Nothing; the other constructor fills them in one step.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal Source As OptiOnlineWebSource, ByVal ResultProject As RensaBex.OptiObjects.Project)
            Me.Source = Source
            Me.ResultProject = ResultProject
        End Sub

    End Class
End Namespace
