Imports IOptiObjects

Namespace Intern.Helpers

    ''' <summary>
    ''' A sub-project with the material its source key names.
    ''' </summary>
    Friend Class SubProjektInfo
        Public Property Material As IMaterial
        Public Property SubProject As ISubProject
    End Class

End Namespace
