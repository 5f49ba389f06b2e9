Imports DorraLor.AutoLayoutProvider.Helpers

Namespace TypesToUse
    ''' <summary>
    ''' Handles SplitContainer and derived types, with PropsToSaveSplitContainer holding the
    ''' settings.
    ''' </summary>
    Public Class TypeToUseSplitContainer
        Inherits TypeToUse

        ''' <summary>
        ''' Each call returns a fresh instance, as in TypeToUseForm.
        ''' </summary>
        Public Overrides Function GetUseComponent() As cUseComponent
            Return New cUseComponentSplitContainer
        End Function

        ''' <summary>
        ''' InitStandard registers this handler after TypeToUseForm, and ItemByTypeComponente takes
        ''' the first registered handler that accepts a type.
        ''' </summary>
        Public Overrides ReadOnly Property TypeComponente() As Type
            Get
                Return GetType(Windows.Forms.SplitContainer)
            End Get
        End Property

        ''' <summary>
        ''' Must stay paired with TypeComponente, because PropsToSaveSplitContainer casts the
        ''' component to SplitContainer with DirectCast.
        ''' </summary>
        Public Overrides ReadOnly Property TypePropsToSave() As Type
            Get
                Return GetType(Infos.PropsToSaveSplitContainer)
            End Get
        End Property

    End Class
End Namespace
