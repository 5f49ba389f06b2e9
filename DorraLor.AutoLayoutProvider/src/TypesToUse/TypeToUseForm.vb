Imports DorraLor.AutoLayoutProvider.Helpers

Namespace TypesToUse
    ''' <summary>
    ''' Handles Form and every derived form, with PropsToSaveForm holding the settings.
    ''' </summary>
    Public Class TypeToUseForm
        Inherits TypeToUse

        ''' <summary>
        ''' Each call builds a new instance, so nothing is cached or shared between calls.
        ''' </summary>
        Public Overrides Function GetUseComponent() As cUseComponent
            Return New cUseComponentForm
        End Function

        ''' <summary>
        ''' TypesToUse.GetTypesList reports this value for each registered handler, in list order.
        ''' </summary>
        Public Overrides ReadOnly Property TypeComponente() As Type
            Get
                Return GetType(Windows.Forms.Form)
            End Get
        End Property

        ''' <summary>
        ''' Must stay paired with TypeComponente, because PropsToSaveForm casts the component to
        ''' Form with DirectCast.
        ''' </summary>
        Public Overrides ReadOnly Property TypePropsToSave() As Type
            Get
                Return GetType(Infos.PropsToSaveForm)
            End Get
        End Property

    End Class
End Namespace
